Imports zenleTro.Modules

''' <summary>
''' Checks the version of zenleTro that made a downloaded model (CtlLibraryDownload), as the
''' project upgrade does for projects.
''' </summary>
Friend NotInheritable Class VersionChecking

    ''' <summary>
    ''' A model made with a newer zenleTro cannot be used: the user is told and False is returned.
    ''' A model without a readable version passes.
    ''' </summary>
    Friend Shared Function ModelVersionChecking(ByVal modelVersion As String) As Boolean
        Dim version As Version = Nothing
        If String.IsNullOrEmpty(modelVersion) OrElse Not Version.TryParse(modelVersion, version) Then Return True
        If Tools.Various.GetOEVersion.CompareTo(version) >= 0 Then Return True
        ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0118, version.ToString, Tools.Various.GetOEVersion.ToString), ModMsgBox.MsgBoxType.Err, "")
        Return False
    End Function

End Class
