' Hosts a web app control on the home panel and intercepts its completed downloads. When a
' download's MIME type is "application/zenletro.elem", the user picks a destination, the temporary
' file is moved there, and a deferred prompt then offers to open it as a DLL. The main form's data
' is reloaded only if that open succeeds.
Imports ElementGeneric
Imports zenleTro.WebApp


Public Class CtlHome
    Private WithEvents _CtlWebApp As CtlWebApp

    Sub New()
        InitializeComponent()
        ' The web app control is created in code, opened on its Home page, and set to fill this
        ' control, which in turn fills its own parent.
        _CtlWebApp = New CtlWebApp(CtlWebApp.AppPage.Home)

        _CtlWebApp.Dock = DockStyle.Fill
        Me.Controls.Add(_CtlWebApp)
        Me.Dock = DockStyle.Fill
    End Sub

    Private Sub CtlHome_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub SaveDownloadElement(ByVal fileName As String, ByVal tempFile As String)
        Dim frmSave = New SaveFileDialog()
        frmSave.CreatePrompt = True
        frmSave.FileName = fileName
        frmSave.DefaultExt = ".dll"
        frmSave.OverwritePrompt = True
        frmSave.CreatePrompt = False
        frmSave.Filter = FileProcess.Filter
        frmSave.InitialDirectory = PathCommon.InitialDirectory
        frmSave.RestoreDirectory = True

        If frmSave.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' An existing target is deleted first because File.Move does not overwrite; if that
            ' delete fails, the error is shown and the temporary file stays where it is.
            If IO.File.Exists(frmSave.FileName) Then
                Try
                    IO.File.Delete(frmSave.FileName)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                    Exit Sub
                End Try
            End If
            IO.File.Move(tempFile, frmSave.FileName)
            ' BeginInvoke queues the open prompt on the UI thread, so it runs only after this
            ' handler and the download event have returned.
            Me.BeginInvoke(New System.Action(Of String)(AddressOf DownloadCompletedOpenDll), frmSave.FileName)
        End If
    End Sub

    Private Sub DownloadCompletedOpenDll(ByVal filePath As String)
        If MsgBox(My.Resources.MsgBox._0023, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            If FileProcess.OpenDll(filePath) Then
                My.Forms.Main.LoadData()
            End If
        End If
    End Sub

    Private Sub _CtlWebApp_DownloadCompleted(ByVal typeMime As String, ByVal fileName As String, ByVal tempFile As String, ByRef override As Boolean) Handles _CtlWebApp.DownloadCompleted
        ' Override is set before the Select, so every download is marked as handled here,
        ' including MIME types this handler then ignores.
        override = True
        Select Case typeMime
            Case "application/zenletro.elem"
                Me.SaveDownloadElement(fileName, tempFile)
        End Select
    End Sub
End Class
