' Downloads a URL to a file while a modal wait window shows its progress, and reports success as a
' Boolean. Start attaches two WebClient handlers, begins the asynchronous download and opens the
' wait window. The progress handler feeds the window's bar, and the completion handler records any
' error in the shared DownloadCompletedError flag and then closes the window. Start then checks
' that flag and whether the user stopped the wait. The message switch sits in a shared field
' because the completion handler, not Start, shows the download error. StylesSkinModel uses Start
' to fetch a skin model into a temporary file and import it.
Namespace Tools

    Public Class Download

        Private Shared _ShowUserMsg As Boolean
        Friend Shared DownloadCompletedError As Boolean

        ''' <summary>appel pour lancer le téléchargement</summary>
        ''' <param name="Url"></param>
        ''' <param name="DestPath"></param>
        ''' <returns></returns>
        Friend Shared Function Start(ByVal Url As String, ByVal DestPath As String, Optional ShowUserMsg As Boolean = True) As Boolean
            _ShowUserMsg = ShowUserMsg
            Dim Wc As System.Net.WebClient = New System.Net.WebClient
            AddHandler Wc.DownloadProgressChanged, AddressOf WebClient_ProgressChanged
            AddHandler Wc.DownloadFileCompleted, AddressOf Webclient_DownloadCompleted

            Try
                ' Cleared before each download, so a failure left over from an earlier call cannot
                ' make this one return False.
                DownloadCompletedError = False
                Wc.DownloadFileAsync(New Uri(Url), DestPath)
                'up fenêtre d'attente
                Call Frm.WaitOpenModal("Téléchargement", My.Resources.Text.Wait._0181, Frm.WaitIconType.Download, True) 'téléchargement en cour
                Wc.Dispose()

                ' A user stop returns False even if the file finished downloading.
                If Frm.WaitUserStop Then Return False

                ' When the flag is set, or after a caught exception, control falls to the end of
                ' the function, which returns the Boolean default False.
                If DownloadCompletedError = False Then
                    Return True
                End If

            Catch exweb As System.Net.WebException
                If _ShowUserMsg Then OError.ShowUserError("01 5 0 04", "", "", "") 'Impossible de télécharger le thème .
            Catch Ex As Exception
                If _ShowUserMsg Then OError.ShowUserError("01 5 0 05", "", "", "") ' Impossible de se connecter à internet. 
            Finally
                Wc.Dispose()
            End Try

        End Function

        Private Shared Sub WebClient_ProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)
            ' Forwards the 0 to 100 percentage to the file progress bar of the wait window.
            Frm.WaitSetProgessBarFileValue(e.ProgressPercentage)
        End Sub

        Private Shared Sub Webclient_DownloadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

            If e.Error IsNot Nothing Then
                If _ShowUserMsg Then OError.ShowUserError("01 5 0 04", "", "", "") 'Impossible de télécharger le thème .
                DownloadCompletedError = True
            End If

            Call Frm.WaitCloseModal()
        End Sub

        Friend Shared Sub StylesSkinModel(ByVal Url As String, Optional ShowUserMsg As Boolean = True)

            Dim Path As String = OEIO.Path.GetTempFileName(True, True)

            ' Passes False, so a failed download shows no message here. The ShowUserMsg argument
            ' only controls the final confirmation.
            If Start(Url, Path, False) Then
                Dim Success As OESuccess = WebElement.StylesManager.StylesUtils.ImportModel(Path, True)(Path)
                OEIO.File.Delete(Path, False, False)
                If Not ShowUserMsg Then Exit Sub
                If Success <> OESuccess.Yes Then Exit Sub
                Call Modules.ModMsgBox.OEMsgBox("Importation terminé", Modules.ModMsgBox.MsgBoxType.Info, "")
            End If

        End Sub

    End Class

End Namespace
