' Translates a numeric action code into a ready-made javascript: URL that a link can use to close
' the window, move through history, print, reload, reset form fields or scroll. getScript compares
' the integer against the values of the nested EnuJavaScriptLink enum, so callers may pass either
' the enum or its stored number.
Imports zenleTro.WebElement.WebSite.Config

Namespace WebElement.DataType

    ''' <summary>
    ''' Class JavaScriptLink
    ''' </summary>
    <Serializable()> Public Class JavaScriptLink
        ''' <summary>
        ''' Get script By id
        ''' </summary>
        Public Shared Function getScript(ByVal typeScript As Integer) As String
            ' The argument is a plain Integer, so any value outside 0 to 7 reaches Case Else and
            ' yields an empty string.
            Select Case typeScript
                Case EnuJavaScriptLink.windowClose
                    Return "javascript:window.close()"
                Case EnuJavaScriptLink.historyBack
                    Return "javascript:history.back()"
                Case EnuJavaScriptLink.historyForward
                    Return "javascript:history.forward()"
                Case EnuJavaScriptLink.PrintPage
                    Return "javascript:window.print()"
                Case EnuJavaScriptLink.refresh
                    Return "javascript:location.reload(true)"
                Case EnuJavaScriptLink.resetForm
                    Return "javascript:$(':input').clearFields();"
                Case EnuJavaScriptLink.pageTop
                    Return "javascript:scrollTo(0,0)"
                Case EnuJavaScriptLink.pageBottom
                    ' Scrolls to the top offset of the first element with class OESZ_XBodyFooter,
                    ' so it relies on jQuery and on that element being on the page.
                    Return "javascript:scrollTo(0,$('.OESZ_XBodyFooter').offset().top);"
                Case Else
                    Return String.Empty
            End Select
        End Function
        ''' <summary>
        ''' Available script
        ''' </summary>
        Public Enum EnuJavaScriptLink
            windowClose = 0
            historyBack = 1
            historyForward = 2
            PrintPage = 3
            refresh = 4
            resetForm = 5
            pageTop = 6
            pageBottom = 7
        End Enum
    End Class

End Namespace
