' Downloads a URL to a local file while a wait form is shown. Start passes StartWait to
' Frm.Wait.RunFunction, and StartWait starts an asynchronous WebClient download and polls until
' the completion handler clears the shared busy flag. The progress handler forwards percentages to
' the wait form. StylesSkinModel uses Start to fetch a styles model into a temp file and then
' import it.
Namespace Tools
Public Class Download

	Private Shared _ShowUserMsg As Boolean
	Private Shared _DownloadIsBusy As Boolean
	Friend Shared DownloadCompletedError As Boolean

	Public Shared Function Start(ByVal url As String, ByVal destPath As String, Optional ByVal showUserMsg As Boolean = True) As Boolean
		Return Frm.Wait.RunFunction(Of Boolean)(AddressOf StartWait, New Wait.ActionArg(Of String, String, Boolean)(url, destPath, showUserMsg), My.Resources.Text.Wait._0207, "", Wait.WaitIconType.Loading)
	End Function

	''' <summary>
	''' Returns True only when the completion handler reports no error. A user stop, a completion
	''' error or any exception returns False; the Catch blocks fall through to the default value.
	''' </summary>
	Private Shared Function StartWait(ByVal actionArg As Wait.ActionArg(Of String, String, Boolean)) As Boolean
		Dim url As String = actionArg.Argument1, destPath As String = actionArg.Argument2
		_ShowUserMsg = actionArg.Argument3

		Dim WC As System.Net.WebClient = New System.Net.WebClient
		AddHandler WC.DownloadProgressChanged, AddressOf WebClient_ProgressChanged
		AddHandler WC.DownloadFileCompleted, AddressOf Webclient_DownloadCompleted

		Try
			DownloadCompletedError = False
			_DownloadIsBusy = True
			WC.DownloadFileAsync(New Uri(url), destPath)
			' Each pass sleeps 100 ms and pumps pending messages, so the wait form stays
			' responsive while the handlers change the flags.
			While _DownloadIsBusy
				If Frm.Wait.UserStop Then Return False
				Threading.Thread.Sleep(100)
				System.Windows.Forms.Application.DoEvents()
			End While
			If DownloadCompletedError Then Return False
			Return True

		Catch ex As Net.WebException
			If _ShowUserMsg Then OError.ShowUserError("01 5 0 04", "", "", "")

		Catch ex As Exception
			If _ShowUserMsg Then OError.ShowUserError("01 5 0 05", "", "", "")

		Finally
			WC.Dispose()
		End Try

	End Function

	Private Shared Sub WebClient_ProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)
		Frm.Wait.SetProgessBarFileValue(e.ProgressPercentage, False)
	End Sub

	Private Shared Sub Webclient_DownloadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
		' The flag is cleared before the error check, so the polling loop ends whether the
		' download succeeded or failed.
		_DownloadIsBusy = False
		If e.Error IsNot Nothing Then
			If _ShowUserMsg Then OError.ShowUserError("01 5 0 04", "", "", "")
			DownloadCompletedError = True
		End If
	End Sub

	Friend Shared Sub StylesSkinModel(ByVal url As String, Optional ByVal showUserMsg As Boolean = True)
		Dim TempFile As String = OEIO.Path.GetTempFileName(True, True)
		' Downloads with messages turned off, so a failed download ends silently and only a
		' successful download reaches the import.
		If Start(url, TempFile, False) Then
			Dim Result As OESuccess = WebElement.StylesManager.StylesUtils.ImportModel(TempFile, True)(TempFile)
			OEIO.File.Delete(TempFile, False, False)
			If showUserMsg AndAlso Result = OESuccess.Yes Then Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0260, Modules.ModMsgBox.MsgBoxType.Info, "")
		End If
	End Sub

End Class
End Namespace
