Public Class ExploreTests
    <Fact>
    Public Sub Explore()
        Dim site As New TestSite(New Dictionary(Of String, String) From {
            {"index", "<html><head><title>Fresh bread</title></head><body><h1>Bread</h1><p>Hello bread world</p></body></html>"}})
        site.Open()
        For Each i In site.Items("index")
            System.Console.WriteLine(i.Serial & " | " & i.Score & " | " & i.Description)
        Next
        Using db As New zenleTro.PririRio.DBResults(site.Path)
            System.Console.WriteLine("SCORE " & db.TPageScore(site.PageSerial("index"), "ALL"))
        End Using
    End Sub
End Class
