' Entry point for installing a style skin model from a file.
Namespace Tools
Public Class ToolsInstall

    Friend Shared Function InstallStylesSkinModel(ByVal File As String, ByVal ReloadList As Boolean) As Object
    End Function
End Class
End Namespace
