' Defines one shared string constant, a prefix, for integration code.
Namespace Integration
Public Class Constants
    Public Const HTMLPrefix As String = "oe-int-"

End Class
End Namespace
