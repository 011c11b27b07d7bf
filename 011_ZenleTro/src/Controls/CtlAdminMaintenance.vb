' Backs an admin maintenance panel in which each button runs one repair or cleanup task. Three of
' the tasks (links map repair, library cleaning and site cleaning) run through
' Tools.Frm.Wait.RunAction, so they execute behind a wait screen with a caption. CleanLibrary is
' shared: ActCleanLibrary uses its -1 result to skip the count message, and ActCleanSite calls it
' as one stage after emptying the garbage folder and updating the links maps. On load, the lock
' repair row is shown or hidden according to the configured work type.
Imports zenleTro.Tools
Imports zenleTro.WebSite
Imports zenleTro.WebSite.Translate
Imports zenleTro.WebElement
Imports zenleTro.Database
Imports zenleTro.Cef
Imports DevExpress.XtraTab
Imports zenleTro.Forms

Namespace Controls
Friend NotInheritable Class CtlAdminMaintenance
#Region "Load"
    Private Sub CtlAdminMaintenance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If (GlobalConfiguration Is Nothing) = False Then

            ' Outside team work (no locks), this hides the lock repair row and its help icon; without a
            ' configuration, the designer state is kept.
            If GlobalConfiguration.WorkType <> WebSite.Config.WorkType.TeamWork Then
                LayoutControlItemLockRepair.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItemLockRepairInfo.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            Else
                LayoutControlItemLockRepair.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                LayoutControlItemLockRepairInfo.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            End If
        End If
    End Sub
#End Region
#Region "Repair links maps"
    Private Sub LinksMapRepair()

        ' The info message appears only when UpdateAllPage returns True; on False the user sees
        ' nothing here.
        If zenleTro.WebSite.Upgrade.UpdateAllPage(False, False) = True Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0101, Modules.ModMsgBox.MsgBoxType.Info, "")
        End If
    End Sub
    Private Sub BTN_LinksMapRepair_Click(sender As Object, e As EventArgs) Handles BTN_LinksMapRepair.Click

        ' Pages must not stay open in editors during the repair, so the user is asked to close
        ' them all; answering No, or CloseAll returning False, aborts before any repair starts.
        If Tools.Frm.GetAllOpenPageEdit().Count > 0 Then
            If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0213, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.No Then
                Exit Sub
            End If
            If zenleTro.WebSite.UIAction.PageEdit.CloseAll() = False Then
                Exit Sub
            End If
        End If

        ' RunAction runs LinksMapRepair behind the wait screen with the loading icon.
        Tools.Frm.Wait.RunAction(AddressOf LinksMapRepair, My.Resources.Text.Wait._0068, "", Wait.WaitIconType.Loading)
    End Sub

#End Region
#Region "Lock repair"
    Private Sub Btn_LockRepair_Click(sender As Object, e As EventArgs) Handles Btn_LockRepair.Click

        ' Unlocking is delegated to FrmAdmin, so the button only acts when that form reference is
        ' set; otherwise a critical message is shown and nothing is unlocked.
        If FrmAdmin Is Nothing = False Then
            FrmAdmin.UnLockAll()

        Else
            Modules.ModMsgBox.OEMsgBox("Attention ce control ne fonctionne que sur le frmadmin", Modules.ModMsgBox.MsgBoxType.Critique, "")
        End If
    End Sub
#End Region
#Region "Clean Library"
    ''' <summary>
    ''' Resolves the Files structure path and passes it, with the working connection, to
    ''' CleanRessources, returning that call's result. Without a global configuration it returns -1,
    ''' which callers treat as "nothing done".
    ''' </summary>
    Private Function CleanLibrary() As Integer
        If GlobalConfiguration Is Nothing = False Then
            Dim LibraryPath As String = Tools.Path.GetStructurePath(Enu.StructureType.Files, "", "")
            Return zenleTro.WebSite.Cleaning.CleanRessources(LibraryPath, GlobalConfiguration.WorkingSystem.WorkConnection, False)

        End If
        Return -1
    End Function
    Private Sub BtnCleanLibrary_Click(sender As Object, e As EventArgs) Handles BtnCleanLibrary.Click
        Tools.Frm.Wait.RunAction(AddressOf ActCleanLibrary, My.Resources.Text.Wait._0075, "", Wait.WaitIconType.Loading)
    End Sub
#End Region
#Region "Clean site"

    Private Sub ActCleanLibrary()
        Dim cResult As Integer

        cResult = CleanLibrary()

        ' The -1 sentinel suppresses the message; any other value, including 0, is formatted into
        ' the result text.
        If cResult <> -1 Then
            Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0092, cResult), Modules.ModMsgBox.MsgBoxType.Info, "")
        End If
    End Sub
    ''' <summary>
    ''' Cleans the site in stages and updates the wait screen's second line before each one. The
    ''' garbage configuration is read once at the start, and that Garbage object still holds the old
    ''' entry list after the empty configuration is saved, so the loop below works on the entries
    ''' that existed before cleaning.
    ''' </summary>
    Private Sub ActCleanSite()

        Dim LGarbageFile As List(Of String)
        Dim LGarbageDir As List(Of String)
        Dim LGarbageList As List(Of WebElement.LinksManager.LinkAction)
        Dim cGarbagePath As String
        Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0165, True)
        Dim GarbageConfig As WebSite.Config.Garbage.GarbageConfigConn = New WebSite.Config.Garbage.GarbageConfigConn(GlobalConfiguration.LocalRootPath)
        Dim Garbage As WebSite.Config.Garbage.Garbage = GarbageConfig.Open()

        ' The folder is reset only when garbage entries exist. A failed delete or create shows a
        ' user error but does not stop the remaining steps.
        If Garbage.FilesCollection.Count <> 0 Then

            cGarbagePath = Tools.Path.GetStructurePath(Enu.StructureType.Garbage, "", "")

            If GlobalConfiguration.WorkingSystem.WorkConnection.Delete(cGarbagePath) <> OESuccess.Yes Then
                OError.ShowUserError("01 4 0 13", "", "", "")
            End If

            If GlobalConfiguration.WorkingSystem.WorkConnection.Create(cGarbagePath) Is Nothing Then
                OError.ShowUserError("01 5 2 01", "", "", "")
            End If

            ' Saving a fresh, empty Garbage makes the stored configuration match the emptied
            ' folder.
            Dim InitGC As New WebSite.Config.Garbage.GarbageConfigConn(GlobalConfiguration.LocalRootPath, New WebSite.Config.Garbage.Garbage())
            InitGC.Save()

        End If

        Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0166, True)

        Dim TestValide As String = Tools.Path.GetStructurePath(Enu.StructureType.Garbage, "", "")

        LGarbageFile = New List(Of String)
        LGarbageDir = New List(Of String)

        ' Each recorded entry is joined to the garbage folder path with '/' and sorted into the
        ' directory or file list. The test is IsDirectory on the entry name alone, not on the
        ' joined path.
        For Each item In Garbage.FilesCollection
            Dim cPath As String = Tools.Path.CombinePath(TestValide, item.FullName, "/"c)
            If Tools.Path.IsDirectory(item.FullName) = True Then
                LGarbageDir.Add(cPath)
            Else
                LGarbageFile.Add(cPath)
            End If
        Next

        ' The two empty dictionaries mean no renames are passed, only the garbage paths. The
        ' returned link actions are executed only when there is at least one.
        LGarbageList = WebSite.UIAction.LinksMap.UpdateAllLinksMap(New Dictionary(Of String, String), New Dictionary(Of String, String), LGarbageDir, LGarbageFile)

        If LGarbageList.Count <> 0 Then
            GlobalConfiguration.WorkingSystem.ExecuteListAction(LGarbageList)
        End If

        Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0167, True)
        ' The count returned here is discarded, so unlike the library button no result message
        ' appears.
        CleanLibrary()
        Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0168, True)

        ApplicationConfig.CleanAppConfig()

    End Sub

    Private Sub BtnCleanSite_Click(sender As Object, e As EventArgs) Handles BtnCleanSite.Click

        ' The wait title includes the current site name, which is formatted into the caption text.
        Tools.Frm.Wait.RunAction(AddressOf ActCleanSite, String.Format(My.Resources.Text.Wait._0163, GlobalConfiguration.SiteName), My.Resources.Text.Wait._0164, Wait.WaitIconType.Loading)
    End Sub

#End Region

    Private Sub Btn_HostClean_Click(sender As Object, e As EventArgs) Handles Btn_HostClean.Click

        GlobalConfiguration.WorkingSystem.CleanServerListing()

    End Sub


    Private Sub BtnOpenLinksMapViewer_Click(sender As Object, e As EventArgs) Handles BtnOpenLinksMapViewer.Click

        ' The viewer is attached as an MDI child of the main form and shown before its tree list
        ' is built.
        FrmLinksMapViewer.MdiParent = BaseForm.CurrentFrmMain
        FrmLinksMapViewer.Show()
        FrmLinksMapViewer.CreateUpdateTreeList()

    End Sub

    Private Sub BtnDefaultDockManager_Click(sender As Object, e As EventArgs) Handles BtnDefaultDockManager.Click
        ' Deleting the user tools box file and reloading the elements rebuilds the tool box
        ' without the user's saved layout. The dock layout is restored from the default file only
        ' if that file exists; otherwise an error message is shown.
        OEIO.File.Delete(Tools.Path.GetStructurePath(Enu.StructureType.XmlUserToolsBox, "", ""), True, True)
        BaseForm.CurrentFrmMain.CtlToolsBox.LoadElements()
        If OEIO.File.Exists(Tools.Path.GetStructurePath(Enu.StructureType.XmlDefaultUserDockManager, "", ""), True, True) = OESuccess.Yes Then
            BaseForm.CurrentFrmMain.DockManager.RestoreLayoutFromXml(Tools.Path.GetStructurePath(Enu.StructureType.XmlDefaultUserDockManager, "", ""))
        Else
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0226, Modules.ModMsgBox.MsgBoxType.Err, "")
        End If
    End Sub

    Private Sub BtnOptimise_Click(sender As Object, e As EventArgs) Handles BtnOptimise.Click
        Dim InputDir As New OEIO.DirectoryInfo(Tools.Common.GlobalConfiguration.LocalRootPath, True, True)
        Dim Files As String()
        Dim cImageExt() As String = {".jpg", ".jpeg", ".png", ".gif"}
        Dim cLen As Integer
        If InputDir.IsValide = OESuccess.Yes Then
            If InputDir.Exists(True, True) Then
                For Each fI As OEIO.FileInfo In InputDir.GetFiles("*.*", System.IO.SearchOption.AllDirectories, True, True)
                    ' The extension is lowercased, so ".JPG" matches too. Each match grows the
                    ' array by one with ReDim Preserve, and cLen is both the next index and the
                    ' count; for example, three images give indices 0 to 2 and cLen = 3.
                    If Array.IndexOf(cImageExt, fI.Extension(True, True).ToLower) > -1 Then
                        ReDim Preserve Files(cLen)
                        Files(cLen) = fI.FullName(True, True)
                        cLen += 1
                    End If
                Next
                ' Files stays Nothing when no image matched, so the dialog is skipped; it also
                ' opens only when EditFiles accepts the list.
                If Files Is Nothing = False Then
                    If FrmOptimizeImage.EditFiles(Files) = True Then
                        FrmOptimizeImage.ShowDialog()
                    End If
                End If

            End If
        End If
    End Sub
End Class
End Namespace
