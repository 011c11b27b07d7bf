''' <summary>
''' The WebBrowser of the library download panel and of the hosted FTP connection panel. A page
''' that can't be loaded is replaced by a short page showing the caller's message; ExecJs runs a
''' script in the loaded page.
''' </summary>
Public Class WebBrowserEx
    Inherits WebBrowser

    Private _ErrorMessage As String

    ''' <summary>
    ''' Loads url; if it fails, errorMessage is shown instead.
    ''' </summary>
    Public Sub NavigateWithErrorPage(ByVal errorMessage As String, ByVal url As String)
        _ErrorMessage = errorMessage
        Try
            Navigate(url)
        Catch ex As Exception
            ShowErrorPage()
        End Try
    End Sub

    ''' <summary>
    ''' As NavigateWithErrorPage, returning once the page (or the error page) is loaded, or after
    ''' 30 seconds.
    ''' </summary>
    Public Sub NavigateWaitWithErrorPage(ByVal errorMessage As String, ByVal url As String)
        NavigateWithErrorPage(errorMessage, url)
        Dim limit As Date = Now.AddSeconds(30)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While ReadyState <> WebBrowserReadyState.Complete AndAlso Now < limit
    End Sub

    ''' <summary>
    ''' The value of the script in the loaded page, or Nothing when no page is loaded.
    ''' </summary>
    Public Function ExecJs(ByVal js As String) As Object
        If Document Is Nothing Then Return Nothing
        Return Document.InvokeScript("eval", New Object() {js})
    End Function

    ''' <summary>
    ''' The browser's own error pages (res: addresses) are replaced by the caller's message.
    ''' </summary>
    Protected Overrides Sub OnDocumentCompleted(e As WebBrowserDocumentCompletedEventArgs)
        If _ErrorMessage IsNot Nothing AndAlso e.Url IsNot Nothing AndAlso String.Equals(e.Url.Scheme, "res", StringComparison.OrdinalIgnoreCase) Then
            ShowErrorPage()
            Return
        End If
        MyBase.OnDocumentCompleted(e)
    End Sub

    Private Sub ShowErrorPage()
        DocumentText = "<html><body><p>" & Net.WebUtility.HtmlEncode(If(_ErrorMessage, "")) & "</p></body></html>"
    End Sub

End Class
