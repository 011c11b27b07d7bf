''' <summary>
''' Declares no members.
''' </summary>
Public Class OEStats

End Class
