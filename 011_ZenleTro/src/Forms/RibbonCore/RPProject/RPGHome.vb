' Wires the project ribbon's Home buttons and the PMPrOp menu items on the main form to shared
' handlers. BindEvents reads every button from BaseForm.CurrentFrmMain, so it can only run once
' that form exists; Init and StartSelect have empty bodies. The open, close and new-project
' actions hand off to WebSite.WebSite or open modal forms. The PMPrOp handlers work on the open
' project's LocalRootPath through Common.GlobalConfiguration and return quietly when that is
' Nothing. Any exception they raise goes to OEBug.Capture instead of propagating into the ribbon.
Imports zenleTro.WebSite.Config
Imports zenleTro.WebSite.Connection
Imports zenleTro.WebSite
Imports zenleTro.Tools
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraRichEdit
Imports zenleTro.Tools.HtmlDocument
Imports zenleTro.Forms.UserControls
Imports System.Text.RegularExpressions
Imports DevExpress.Utils.Menu
Imports ZenleTro.My.Resources
Imports ZenleTro.My.Resources.Text
Imports zenleTro.Modules
Imports zenleTro.WebElement.Common
Imports DrabeVia = ZenleTro.My.Resources.ImagesDark32
Imports ZendeNix = ZenleTro.My.Resources.ImagesLight32
Imports zenleTro.WebSite.Common

Imports zenleTro.WebElement.LinksManager

Namespace Forms.RibbonCore.RPProject
Public NotInheritable Class RPGHome

#Region "InitStartProgramEvent"
    Friend Shared Sub BindEvents()

        ' AddHandler does not check for an existing subscription, so a second call to BindEvents
        ' would run each handler twice per click.
        AddHandler BaseForm.CurrentFrmMain.BBIProjectHomeOpen.ItemClick, AddressOf BBIProjectHomeOpen_ItemClick
        AddHandler BaseForm.CurrentFrmMain.BBIProjectHomeNew.ItemClick, AddressOf BBIProjectHomeNew_ItemClick
        AddHandler BaseForm.CurrentFrmMain.BBIProjectHomeClose.ItemClick, AddressOf BBIProjectHomeClose_ItemClick
        AddHandler BaseForm.CurrentFrmMain.BBIProjectHomeImport.ItemClick, AddressOf BBIProjectHomeImport_ItemClick

        AddHandler BaseForm.CurrentFrmMain.PMPrOp_OpenFolder.ItemClick, AddressOf PMPrOp_OpenFolder_ItemClick
        AddHandler BaseForm.CurrentFrmMain.PMPrOp_SaveZIP.ItemClick, AddressOf PMPrOp_SaveZIP_ItemClick
        AddHandler BaseForm.CurrentFrmMain.PMPrOp_Notes.ItemClick, AddressOf PMPrOp_Notes_ItemClick

    End Sub

    Friend Shared Sub Init()

    End Sub

    Friend Shared Sub StartSelect()


    End Sub
#End Region

#Region "Home"
    Private Shared Sub BBIProjectHomeOpen_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        WebSite.WebSite.Open()

    End Sub
    Private Shared Sub BBIProjectHomeNew_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        ' An existing form is reused only while its window handle exists; otherwise a fresh
        ' FrmNewProject replaces the shared reference and is shown modally, owned by the main
        ' form.
        If BaseForm.CurrenFrmNewProject IsNot Nothing AndAlso BaseForm.CurrenFrmNewProject.IsHandleCreated = True Then
            BaseForm.CurrenFrmNewProject.Activate()
        Else
            BaseForm.CurrenFrmNewProject = New FrmNewProject
            BaseForm.CurrenFrmNewProject.ShowDialog(BaseForm.CurrentFrmMain)
        End If

    End Sub
    Private Shared Sub BBIProjectHomeClose_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        WebSite.WebSite.Close(False)

    End Sub
    Private Shared Sub BBIProjectHomeImport_ItemClick(sender As Object, e As ItemClickEventArgs)

        Dim ImportBackupWindow As New FrmGetBackup
        ImportBackupWindow.ShowDialog()

    End Sub
#End Region

#Region "PMProjectOpen"
    Private Shared Sub PMPrOp_OpenFolder_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        Try

            If Common.GlobalConfiguration Is Nothing Then Exit Sub

            Dim LocaRootPath As String = Common.GlobalConfiguration.LocalRootPath

            ' Process.Start on a folder path lets the shell open that folder in its default
            ' viewer.
            System.Diagnostics.Process.Start(Common.GlobalConfiguration.LocalRootPath)

        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try


    End Sub
    Private Shared Sub PMPrOp_SaveZIP_ItemClick(sender As Object, e As ItemClickEventArgs)

        Try

            If Common.GlobalConfiguration Is Nothing Then Exit Sub

            Dim LocalRootPath As String = Common.GlobalConfiguration.LocalRootPath

            ' BackupCopyCurrentProject returns the path of the backup it wrote, and a Nothing or
            ' empty result is treated as failure.
            Dim BackupNewPath As String = Upgrade.BackupCopyCurrentProject()


            If Not String.IsNullOrEmpty(BackupNewPath) Then

                Dim fi As New OEIO.FileInfo(BackupNewPath, True, True)

                ' The size text starts as the raw byte count with the _0298 suffix and switches to
                ' whole MiB with _0299 only above 1048576 (1024 × 1024). For example, 3,500,000
                ' bytes gives 3,500,000 \ 1048576 = 3, while exactly 1048576 keeps the byte form.
                Dim FileSysLenght As Integer = fi.Length(True, True)
                Dim CorrectSyzelenght As String = FileSysLenght.ToString & MsgBox._0298

                If FileSysLenght > 1048576 Then CorrectSyzelenght = (FileSysLenght \ 1048576).ToString & MsgBox._0299

                ModMsgBox.OEMsgBox(String.Format(MsgBox._0300, BackupNewPath, CorrectSyzelenght), ModMsgBox.MsgBoxType.Info, "")

            Else
                ModMsgBox.OEMsgBox(MsgBox._0111, ModMsgBox.MsgBoxType.Err, "")
            End If

        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try

    End Sub
    Private Shared Sub PMPrOp_Notes_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        Try

            If Common.GlobalConfiguration Is Nothing Then Exit Sub

            ' The notes file sits in the Common subfolder of the project root, with segments
            ' joined by "/".
            Dim NoteFile As String = Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, "Common\oe-notes.txt", "/"c)

            Dim fi As New OEIO.FileInfo(NoteFile, True, True)

            ' The created file is disposed straight away to release its handle, so the file exists
            ' and is not held open when Process.Start passes it to its default application.
            If fi.Exists(True, True) <> OESuccess.Yes Then System.IO.File.Create(NoteFile).Dispose()

            System.Diagnostics.Process.Start(NoteFile)

        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try

    End Sub
#End Region

End Class
End Namespace
