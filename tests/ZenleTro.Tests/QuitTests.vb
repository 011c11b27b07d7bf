Imports ZenleTro

''' <summary>
''' Quit: the main window's close (its only quit) with a project open runs FrmMain_FormClosing, which closes the
''' project and runs OEApplication.Shutdown. The form's handle is not destroyed here (FrmMain_HandleDestroyed
''' ends the process), so the test stops at the closing steps.
''' </summary>
<Collection("Program")>
Public Class QuitTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    <Fact>
    Public Sub OneCloseOfTheMainWindowClosesTheProjectAndSavesTheSettings()
        Assert.True(Fx.OpenProject(), String.Join(vbLf, Fx.Messages))
        Dim config As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ApplicationConfigFile, "", "")
        File.Delete(config)
        Dim before As Integer = Fx.Messages.Count
        Dim e As New FormClosingEventArgs(CloseReason.UserClosing, False)
        Fx.Drive(Sub() GetType(Form).GetMethod("OnFormClosing", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Fx.Main, {e}))
        Dim shown As String = String.Join(vbLf, Fx.Messages.Skip(before))
        Assert.False(e.Cancel, shown)
        Assert.Equal("", shown)
        Assert.Null(Tools.Common.GlobalConfiguration)
        Assert.True(File.Exists(config))
    End Sub
End Class
