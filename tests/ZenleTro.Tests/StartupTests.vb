Imports ZenleTro

Public Class StartupTests

    ''' <summary>
    ''' The program's own start (OEApplication.Startup), then its main form, shown as the
    ''' application framework shows it so that its Load runs.
    ''' </summary>
    <Fact>
    Public Sub StartupOpensTheMainWindowWithItsRibbonAndWritesTheSettings()
        Dim dataHome As String = Path.Combine(Path.GetTempPath(), "zenletro-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", dataHome)
        Try
            Assert.True(OEApplication.Startup())
            Dim frm As Forms.FrmMain = Global.ZenleTro.My.MyProject.Forms.FrmMain
            frm.Show()
            Assert.Same(frm, BaseForm.CurrentFrmMain)
            Assert.Equal({"RPSite", "RPPage", "RPSelection", "RPStyles"}, frm.Ribbon.Pages.Cast(Of DevExpress.XtraBars.Ribbon.RibbonPage).Select(Function(p) p.Name).ToArray())
            Dim settings As String = Path.Combine(dataHome, "zenleTro", "1-21-0")
            Assert.True(Directory.Exists(settings))
            Assert.True(File.Exists(Path.Combine(settings, "Config", "Config.cfg")))
            frm.Close()
        Finally
            Directory.Delete(dataHome, True)
        End Try
    End Sub

End Class
