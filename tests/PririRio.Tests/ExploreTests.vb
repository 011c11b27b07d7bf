Public Class ExploreTests
    <Fact>
    Public Sub Explore()
        GetType(Global.PririRio.Console).GetField("_OutputToSysConsole", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, True)
        Global.PririRio.Console.ActivateLogX = True
        Global.PririRio.Console.InternalDebug = True
        Dim site As New TestSite(New Dictionary(Of String, String) From {
            {"index", "<html><head><title>Fresh bread</title></head><body><h1>Bread</h1><p>Hello bread world</p></body></html>"}})
        site.Open()
        System.Console.WriteLine("OPENED")
        Using db As New zenleTro.PririRio.DBResults(site.Path)
            db.OpenConn()
            System.Console.WriteLine("SCORE " & db.TPageScore(site.PageSerial("index"), "ALL"))
            For Each kv In db.TPage_AllSerials()
                System.Console.WriteLine("TPAGE " & kv.Key & " " & kv.Value)
            Next
        End Using
        For Each i In site.Items("index")
            System.Console.WriteLine(i.Serial & " | " & i.Score & " | " & i.Description)
        Next
    End Sub
End Class
