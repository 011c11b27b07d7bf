Imports ZenleTro

''' <summary>
''' Preference > Maintenance > Optimise: the site's pictures through the optimiser's outside tools (app/Lib, the
''' stand-ins that hand on to Debian's), the originals replaced on OK (the question answered Yes).
''' </summary>
<Collection("Program")>
Public Class JobBOptimiseImageTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    <Fact>
    Public Sub JpegGetsNoLargerAndItsSavingIsShown()
        Dim root As String = JobBSite.Open(Fx)
        Dim jpg As String = Path.Combine(root, "Files", "photo.jpg")
        ' A picture saved at full quality: the optimiser's default quality (75) re-encodes it.
        Using bmp As New Drawing.Bitmap(320, 240)
            For x = 0 To 319
                For y = 0 To 239
                    bmp.SetPixel(x, y, Drawing.Color.FromArgb(x Mod 256, y, (x * y) Mod 256))
                Next
            Next
            Dim q As New Drawing.Imaging.EncoderParameters(1)
            q.Param(0) = New Drawing.Imaging.EncoderParameter(Drawing.Imaging.Encoder.Quality, 100L)
            bmp.Save(jpg, Drawing.Imaging.ImageCodecInfo.GetImageEncoders().First(Function(c) c.MimeType = "image/jpeg"), q)
        End Using
        Dim before As Long = New FileInfo(jpg).Length
        Dim shown As String = Nothing, clicked As Boolean
        ' The optimiser starts its tools from <startup folder>\Lib, the test host's folder here: for this run it is
        ' linked to the tools built beside the tests (as in app/Lib).
        Dim tools As String = Path.Combine(Application.StartupPath, "Lib")
        Dim linked As Boolean = Not Directory.Exists(tools)
        If linked Then Diagnostics.Process.Start("ln", "-s """ & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Lib") & """ """ & tools & """").WaitForExit()
        Try
            Fx.Drive(Sub() Fx.Main.BBIProjectPagesPreference.PerformClick(),
                     Sub()
                         Dim opt = ProgramFixture.Visible(Of FrmOptimizeImage)()
                         Dim adm = ProgramFixture.Visible(Of Forms.FrmAdmin)()
                         ' Its sizes show once its page has loaded.
                         If opt IsNot Nothing AndAlso opt.LabelSizeResult.Text.Contains("%") Then
                             shown = opt.LabelSizeResult.Text
                             opt.SBOK.PerformClick()
                         ElseIf opt Is Nothing AndAlso adm IsNot Nothing AndAlso Not clicked Then
                             clicked = True
                             adm.Tab.SelectedTabPage = adm.TabMaintenance
                             ' Posted: the optimiser runs its own loop after this tick.
                             adm.BeginInvoke(Sub() adm.CtlAdminMaintenance1.BtnOptimise.PerformClick())
                         ElseIf opt Is Nothing AndAlso adm IsNot Nothing AndAlso shown IsNot Nothing Then
                             adm.BtnCancel.PerformClick()
                         End If
                     End Sub)
        Finally
            If linked Then File.Delete(tools)
        End Try
        Assert.NotNull(shown)
        Assert.Matches("\(-[0-9]+%\)", shown)
        Assert.True(New FileInfo(jpg).Length < before, String.Join(vbLf, Fx.Messages))
    End Sub

    <Fact>
    Public Sub JpegExportedAsPngIsReplacedByThePng()
        Dim jpg As String = Path.Combine(JobBSite.Open(Fx), "Files", "export.jpg")
        Using bmp As New Drawing.Bitmap(64, 48)
            bmp.Save(jpg, Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Dim opt As FrmOptimizeImage = Tools.Frm.GetFrmOptimizeImage(), clicked As Boolean
        ' Opened on one picture as the page analyser's optimiser tool opens it; the toolbar's PNG, then OK (Yes).
        Fx.Drive(Sub() If opt.EditFile(jpg) Then opt.ShowDialog(),
                 Sub()
                     If Not opt.Visible Then Return
                     If clicked Then opt.SBCancel.PerformClick() : Return
                     clicked = True
                     opt.BBIPNG.PerformClick()
                     opt.SBOK.PerformClick()
                 End Sub)
        Dim head(3) As Byte
        Using s = File.OpenRead(jpg)
            s.Read(head, 0, 4)
        End Using
        Assert.True(head.SequenceEqual(New Byte() {&H89, &H50, &H4E, &H47}), String.Join(vbLf, Fx.Messages))
    End Sub
End Class
