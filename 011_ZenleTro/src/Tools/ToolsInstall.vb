' Declares a shared skin-model install helper that returns Nothing for any file and flag.
Imports zenleTro.Modules
Namespace Tools
Public Class ToolsInstall

	Friend Shared Function InstallStylesSkinModel(ByVal file As String, ByVal reloadList As Boolean) As Object
		Return Nothing
	End Function


End Class
End Namespace
