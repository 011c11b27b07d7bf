''' <summary>
''' Création d'un nouveau projet
''' </summary>
''' <remarks></remarks>
Public Class NewWebSite

    ''' <summary>
    ''' Returns the downloaded page text, or the placeholder "&lt;OEBlock&gt;" when the download
    ''' throws, because the empty Catch swallows every exception.
    ''' </summary>
    Private Function DownloadOnlineTemplate() As String
        Dim html As String = "<OEBlock>"
        Try
            Using WC As New System.Net.WebClient()
                html = WC.DownloadString("http://vendor.example/headerForum.htm")
            End Using
        Catch ex As Exception
        End Try
        Return html
    End Function

    Private Function CreateHtml() As String
        Return ""
    End Function
End Class
