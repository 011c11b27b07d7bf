Imports zenleTro.WebElement.LinksManager

''' <summary>
''' A small site in a temporary folder, as zenleTro leaves it for the analyser: one .htm file (and
''' its .dat) a page and the links map (Common/Linkmap.cfg) written with zenleTro's serializer. Open
''' hands it to the analyser the way zenleTro's open-project message does and waits for the end.
''' </summary>
Friend NotInheritable Class TestSite

    Friend ReadOnly Path As String
    Friend ReadOnly Serial As String

    Friend Sub New(ByVal pages As Dictionary(Of String, String), Optional ByVal files As Dictionary(Of String, Byte()) = Nothing, Optional ByVal webSiteUrl As String = Nothing)
        Serial = "P" & Guid.NewGuid().ToString("N")
        Path = IO.Path.Combine(IO.Path.GetTempPath(), "PririRioTest_" & Serial)
        ' As a new site made from zenleTro's default model: its results database's schema script.
        Directory.CreateDirectory(IO.Path.Combine(Path, "Common", "GL"))
        File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Models", "Default", "Common", "GL", "Results.update"),
                  IO.Path.Combine(Path, "Common", "GL", "Results.update"))
        Dim lm As New LinksMap()
        Dim lp As Dictionary(Of String, LinksPage) = DirectCast(lm.LinksPages, Dictionary(Of String, LinksPage))
        For Each p In pages
            File.WriteAllText(IO.Path.Combine(Path, p.Key & ".htm"), p.Value)
            ' zenleTro's page data file: the analyser only looks whether it is there.
            File.WriteAllBytes(IO.Path.Combine(Path, p.Key & ".dat"), New Byte() {})
            lp.Add(p.Key & ".dat", New LinksPage(p.Key & ".dat", PageSerial(p.Key)))
        Next
        If files IsNot Nothing Then
            For Each f In files
                Dim full As String = IO.Path.Combine(Path, f.Key)
                Directory.CreateDirectory(IO.Path.GetDirectoryName(full))
                File.WriteAllBytes(full, f.Value)
            Next
        End If
        zenleTro.Serialization.SerializeFileEx(lm, IO.Path.Combine(Path, "Common", "Linkmap.cfg"), True)
        If webSiteUrl IsNot Nothing Then
            ' The address set in zenleTro's upload settings.
            Dim cnf As zenleTro.PririRio.Config = zenleTro.PririRio.Config.Load(Path)
            cnf.WebSiteUrl = webSiteUrl
            cnf.Save()
        End If
    End Sub

    Friend Function PageSerial(ByVal page As String) As String
        Return Serial & "_" & page
    End Function

    ''' <summary>
    ''' Does what zenleTro does when it opens a project (its results database made or brought up to
    ''' date, then the open-project request sent), and waits until the analysis has ended.
    ''' </summary>
    Friend Sub Open()
        Using db As New zenleTro.PririRio.DBResults(Path)
            db.OpenConn(False, True)
            GetType(zenleTro.PririRio.DBResults).GetMethod("CreateOrUpdate", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(db, Nothing)
        End Using
        Dim r As New zenleTro.OEWinDial.RData(zenleTro.OEWinDial.EnuActionType.GLProjectOpen)
        r.Param.Add("Serial", Serial)
        r.Param.Add("Path", Path)
        r.Param.Add("Cultures", "DEFAULT")
        r.Param.Add("CultureDefLang", "EN")
        Global.PririRio.OECOM.Execute(r)
        Dim proj As Global.PririRio.OEProject = Global.PririRio.OECOM.FindProjectBySerial(Serial)
        Assert.NotNull(proj)
        Dim limit As Date = Date.Now.AddMinutes(2)
        While Global.PririRio.OECOM.AnalyzeController(proj).IsBusy AndAlso Date.Now < limit
            Threading.Thread.Sleep(100)
        End While
        Assert.False(Global.PririRio.OECOM.AnalyzeController(proj).IsBusy, "analysis still running")
    End Sub

    ''' <summary>
    ''' The result items stored for the page (Nothing: for the whole project), as zenleTro reads them
    ''' for its results panel.
    ''' </summary>
    Friend Function Items(ByVal page As String) As List(Of zenleTro.PririRio.TResultItem)
        Using db As New zenleTro.PririRio.DBResults(Path)
            db.OpenConn()
            Dim tp As zenleTro.PririRio.TPage = db.TPageFindBySerialAndCulture(If(page Is Nothing, "ALL", PageSerial(page)), "ALL")
            Assert.NotNull(tp)
            Dim res As List(Of zenleTro.PririRio.TResult) = Nothing
            Dim itms As List(Of zenleTro.PririRio.TResultItem) = Nothing
            Assert.True(db.GetLastResultsForTPage(tp, res, itms))
            Return itms
        End Using
    End Function

End Class
