' Handles the Project tab's home group: opening, creating, closing and importing a site. It also
' handles a popup menu that opens the site folder, builds a zip backup and opens a notes file. The
' menu actions need Tools.Common.GlobalConfiguration and exit quietly without it. Their errors go
' to OEBug.Capture and are not rethrown. The only shared state kept is the new-project form, so a
' repeated click can reuse it instead of opening another.
Imports zenleTro.DB.Administration
Namespace Forms.Main.RibbonCore.RPProject
    Public NotInheritable Class RPGHome
        '=============================================================================================================================
        '= Gestion événement
        '=============================================================================================================================
        Friend Shared Sub BindEvents()
            AddHandler BaseForm.CurrentFrmMain.BBIProjectHomeOpen.ItemClick, AddressOf BBIProjectHomeOpen_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIProjectHomeNew.ItemClick, AddressOf BBIProjectHomeNew_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIProjectHomeClose.ItemClick, AddressOf BBIProjectHomeClose_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIProjectHomeImport.ItemClick, AddressOf BBIProjectHomeImport_ItemClick
            AddHandler BaseForm.CurrentFrmMain.PMPrOp_OpenFolder.ItemClick, AddressOf PMPrOp_OpenFolder_ItemClick
            AddHandler BaseForm.CurrentFrmMain.PMPrOp_SaveZIP.ItemClick, AddressOf PMPrOp_SaveZIP_ItemClick
            AddHandler BaseForm.CurrentFrmMain.PMPrOp_Notes.ItemClick, AddressOf PMPrOp_Notes_ItemClick

        End Sub

        '=============================================================================================================================
        '= Gestion 
        '=============================================================================================================================
        Friend Shared Sub Init()
        End Sub
        ''' <summary>
        ''' Init and StartSelect are empty because this group has no ribbon state to prepare or
        ''' refresh.
        ''' </summary>
        Friend Shared Sub StartSelect()
        End Sub

        '=============================================================================================================================
        '= Gestion
        '=============================================================================================================================
        Private Shared Sub BBIProjectHomeOpen_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            WebSite.WebSite.Open()
        End Sub
        Private Shared Sub BBIProjectHomeNew_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' If a new-project form already exists and has a window handle, it is brought to the
            ' front instead of a second one being created.
            If BaseForm.CurrenFrmNewProject IsNot Nothing AndAlso BaseForm.CurrenFrmNewProject.IsHandleCreated Then
                BaseForm.CurrenFrmNewProject.Activate()
                Exit Sub
            End If
            BaseForm.CurrenFrmNewProject = New FrmNewProject
            ' Shown modally with the main form as owner, so the main form cannot be used until it
            ' closes.
            BaseForm.CurrenFrmNewProject.ShowDialog(BaseForm.CurrentFrmMain)
        End Sub
        Private Shared Sub BBIProjectHomeClose_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            WebSite.WebSite.Close(False)
        End Sub
        Private Shared Sub BBIProjectHomeImport_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim frm As New FrmGetBackup
            frm.ShowDialog()
        End Sub

        Private Shared Sub PMPrOp_OpenFolder_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            Try
                If Tools.Common.GlobalConfiguration Is Nothing Then Exit Sub
                Dim SiteName As String = Tools.Common.GlobalConfiguration.LocalRootPath
                ' Starting a process on a folder path lets the shell open the folder. A missing
                ' folder makes Process.Start throw, and the Catch block reports it.
                Process.Start(Tools.Common.GlobalConfiguration.LocalRootPath)
            Catch ex As Exception
                OEBug.Capture(ex)
            End Try

        End Sub
        Private Shared Sub PMPrOp_SaveZIP_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            Try
                If Tools.Common.GlobalConfiguration Is Nothing Then Exit Sub
                Dim SiteName As String = Tools.Common.GlobalConfiguration.LocalRootPath

                ' A null or empty return means no backup file was produced, which takes the error
                ' branch.
                Dim FileZip As String = WebSite.Upgrade.BackupCopyCurrentProject

                If String.IsNullOrEmpty(FileZip) = False Then
                    Dim FI As New OEIO.FileInfo(FileZip, True, True)
                    ' The size text starts as the raw length with the _0298 suffix. Above 1048576
                    ' (1024 × 1024) it becomes the length divided by 1048576 with the _0299
                    ' suffix. Backslash is integer division, so 3,500,000 gives 3.
                    Dim LenFile As Integer = FI.Length(True, True)
                    Dim SSize As String = LenFile.ToString & My.Resources.Text.MsgBox._0298
                    If LenFile > 1048576 Then
                        SSize = (LenFile \ 1048576).ToString & My.Resources.Text.MsgBox._0299
                    End If
                    ' Format string _0300 receives the zip path as {0} and the size text as {1}.
                    Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0300, FileZip, SSize), Modules.ModMsgBox.MsgBoxType.Info)
                Else
                    Modules.ModMsgBox.OEMsgBox("", Modules.ModMsgBox.MsgBoxType.Err)
                End If

            Catch ex As Exception
                OEBug.Capture(ex)
            End Try

        End Sub

        Private Shared Sub PMPrOp_Notes_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            Try
                If Tools.Common.GlobalConfiguration Is Nothing Then Exit Sub
                Dim SiteName As String = Tools.Common.GlobalConfiguration.LocalRootPath

                ' The notes file sits at Common\oe-notes.txt under the local root, joined with "/"
                ' passed as the separator argument.
                Dim SNote As String = Tools.Path.CombinePath(SiteName, "Common\oe-notes.txt", "/")
                Dim FI As New OEIO.FileInfo(SNote, True, True)
                ' When Exists does not report OESuccess.Yes, an empty file is created and its
                ' stream disposed at once. This keeps the file from being held open when
                ' Process.Start passes it to the shell.
                If FI.Exists(True, True) <> OESuccess.Yes Then IO.File.Create(SNote).Dispose()

                Process.Start(SNote)
            Catch ex As Exception
                OEBug.Capture(ex)
            End Try
        End Sub
    End Class
End Namespace
