' Builds the JSON summary stored in a TPage's Xtra field. It puts the page's relative HTML path
' for its culture and the current timestamp into a string dictionary and serializes it with
' JSONFromObj. On any exception it logs the error and returns an empty string.
Imports zenleTro.Tools.Various
Imports zenleTro.PririRio
Imports zenleTro.DB
Imports zenleTro.DB.DBTools

Namespace DataItems
    Partial Public Class DBResultsBuffer
#Region " Page Summary "
        Private Function _CalcPageSummary(ByVal page As TPage) As String
            Try
                Dim xtra As String = ""
                Dim currInfo = New Dictionary(Of String, String)
                Dim culture = page.Culture
                ' A culture of ALL is looked up as DEFAULT in the current page's path map. The
                ' project-level serial ALL always gets an empty PagePath. A culture with no path
                ' leaves the key out, so only Time is serialized.
                If culture = "ALL" Then culture = "DEFAULT"
                Dim pagePath As String = ""
                If page.Serial = "ALL" Then
                    currInfo("PagePath") = ""
                Else
                    CurrPage.RelPathToHTMLFiles.TryGetValue(culture, pagePath)
                    If Not String.IsNullOrEmpty(pagePath) Then
                        currInfo("PagePath") = pagePath
                    End If
                End If
                Dim currTime As Long = CLng(TimestampFromDate(Date.Now).ToString)
                currInfo("Time") = currTime.ToString
                If currInfo.Count < 1 Then Return ""
                xtra = JSONFromObj(currInfo)
                Return xtra
            Catch ex As Exception
                Console.BugCapture(ex, "Critical error", True)
                Return ""
            End Try
        End Function
#End Region
    End Class

End Namespace
