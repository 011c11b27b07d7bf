Namespace WebElement.DataType

    <Serializable()> _
    Public Class JavaScriptLink

        Public Enum EnuJavaScriptLink As Integer
            windowClose = 0
            historyBack = 1
            historyForward = 2
            PrintPage = 3
            refresh = 4
            resetForm = 5
            pageTop = 6
            pageBottom = 7
        End Enum

        ''' <summary>
        ''' Takes an Integer so a stored enum value can be passed directly. Values outside 0 to 7
        ''' return String.Empty.
        ''' </summary>
        Public Shared Function getScript(ByVal typeScript As Integer) As String

            Select Case typeScript
                '  Script used to "close the window after submit form"
                Case EnuJavaScriptLink.windowClose
                    Return "javascript:window.close()"

                    'Script used to "Go to the previous page"
                Case EnuJavaScriptLink.historyBack
                    Return "javascript:history.back()"

                    'Script used to "Go to the next page"
                Case EnuJavaScriptLink.historyForward
                    Return "javascript:history.forward()"

                    'Script used to "Print Page"
                Case EnuJavaScriptLink.PrintPage
                    Return "javascript:window.print()"

                    'Script used to "Refresh Page"
                Case EnuJavaScriptLink.refresh
                    Return "javascript:location.reload(true)"

                    'Script used to "Reset Form"
                Case EnuJavaScriptLink.resetForm
                    ' Resets only the first form of the document.
                    Return "javascript:document.forms[0].reset()"

                    'Script used to "Scroll to the top of the page"
                Case EnuJavaScriptLink.pageTop
                    Return "javascript:scrollTo(0,0)"

                    'Script used to "Scroll to the bottom of the page"
                Case EnuJavaScriptLink.pageBottom
                    ' Needs jQuery ($) and an element with class OESZ_XBodyFooter on the published
                    ' page. Without both, the script raises an error instead of scrolling.
                    Return "javascript:scrollTo(0,$('.OESZ_XBodyFooter').offset().top);"

                Case Else
                    Return String.Empty

            End Select

        End Function


    End Class

End Namespace
