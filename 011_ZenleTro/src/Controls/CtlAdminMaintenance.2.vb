' Maintenance panel handlers for the admin form, where each button runs one repair or cleanup job,
' mostly behind a wait dialog. On load, the lock-repair row is hidden when the configuration works
' solo and shown otherwise. Site cleanup runs its steps in a fixed order: recreate the garbage
' folder and reset its saved list, report the removed items to the links map, clean the file
' library, then clean the application config. Links repair first asks the user to close every open
' page editor and only then updates all pages.
Imports ZenleTro.Tools
Imports ZenleTro.Modules
Imports ZenleTro.WebSite
Imports ZenleTro.WebElement.LinksManager
Imports ZenleTro.Tools.Frm
Imports ZenleTro.WebSite.SiteMap
Imports ZenleTro.WebSite.Config.Garbage
Imports ZenleTro.WebSite.UIAction

Namespace Controls
Friend NotInheritable Class CtlAdminMaintenance
    Dim _FileList As FilesMap

    Private Sub CtlAdminMaintenance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Without a loaded configuration the layout rows keep their designer visibility.
        If Tools.Common.GlobalConfiguration Is Nothing Then Exit Sub
        If Tools.Common.GlobalConfiguration.WorkType = Config.WorkType.SoloWork Then
            LayoutControlItemLockRepair.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlItemLockRepairInfo.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Else
            LayoutControlItemLockRepair.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            LayoutControlItemLockRepairInfo.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End If
    End Sub

    Private Sub BTN_LinksMapRepair_Click(sender As System.Object, e As System.EventArgs) Handles BTN_LinksMapRepair.Click
        ' Open page editors must be closed before every page is updated, and a No answer or a
        ' failed CloseAll aborts with nothing changed.
        If Tools.Frm.GetAllOpenPageEdit.Count <> 0 Then
            If ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0213, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.No Then Exit Sub
            If Not PageEdit.CloseAll Then Exit Sub
        End If
        WaitOpen(My.Resources.Text.Wait._0068, WaitIconType.Loading, True)
        ' The success message appears only when UpdateAllPage returns True.
        If WebSiteUpgrade.UpdateAllPage Then
            ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0101, ModMsgBox.MsgBoxType.Info, "")
        End If
    End Sub

    Private Sub Btn_LockRepair_Click(sender As System.Object, e As System.EventArgs) Handles Btn_LockRepair.Click
        ' UnLockAll is only reachable through FrmAdmin, so when it is Nothing a critical message
        ' is shown instead.
        If _
            FrmAdmin IsNot Nothing Then
            FrmAdmin.UnLockAll()
        Else
            OEMsgBox("Attention ce control ne fonctionne que sur le frmadmin", ModMsgBox.MsgBoxType.Critique, "")
        End If
    End Sub

    ''' <summary>
    ''' Returns the count from CleanRessources for the Files structure folder, or -1 when no
    ''' configuration is loaded, and the click handler treats -1 as the sign to show no result.
    ''' </summary>
    Private Function CleanLibrary() As Integer
        If Tools.Common.GlobalConfiguration Is Nothing Then _
            Return -1
        Dim structurePath As String = Tools.Path.GetStructurePath(Enu.StructureType.Files, "", "")
        Return SiteCleaning.CleanRessources(structurePath, Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection, False)
    End Function

    Private Sub BtnCleanLibrary_Click(sender As System.Object, e As System.EventArgs) Handles BtnCleanLibrary.Click
        WaitOpen(My.Resources.Text.Wait._0075, WaitIconType.Loading, True)
        Dim res As Integer = CleanLibrary()
        WaitClose()
        ' A result of 3, for example, is formatted into the message, while -1 shows nothing.
        If res <> -1 Then OEMsgBox(String.Format(My.Resources.Text.MsgBox._0092, res), ModMsgBox.MsgBoxType.Info, "")
    End Sub

    Private Sub BtnCleanSite_Click(sender As System.Object, e As System.EventArgs) Handles BtnCleanSite.Click
        WaitOpen(String.Format(My.Resources.Text.Wait._0163, Tools.Common.GlobalConfiguration.SiteName), WaitIconType.Loading, False)
        WaitSetText2(My.Resources.Text.Wait._0164)
        WaitSetText2(My.Resources.Text.Wait._0165)
        Dim garbageConn As New GarbageConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath)
        ' garbageData keeps the list read before the reset, so the loop further down still sees
        ' the entries even after the saved list is replaced by an empty Garbage.
        Dim garbageData As Garbage = garbageConn.Open()
        If garbageData.FilesCollection.Count <> 0 Then
            'supprimer not ok
            Dim pathGarbage As String = Tools.Path.GetStructurePath(Enu.StructureType.Garbage, "", "")
            ' Delete followed by Create leaves an empty garbage folder, and each failure shows its
            ' own error code while the remaining steps still run.
            If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Delete(pathGarbage) <> OESuccess.Yes Then 'supprimer plutôt que vider ?
                OError.ShowUserError("01 4 0 13", "", "", "")
            End If
            If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Create(pathGarbage) Is Nothing _
                Then OError.ShowUserError("01 5 2 01", "", "", "")
            'vider corbeille
            garbageConn = New GarbageConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath, New Garbage)
            garbageConn.Save()
        End If
        WaitSetText2(My.Resources.Text.Wait._0166)
        Dim garbagePath As String = Tools.Path.GetStructurePath(Enu.StructureType.Garbage, "", "")
        Dim listFolder As New List(Of String)
        Dim listFile As New List(Of String)
        For Each element As GarbageElement In garbageData.FilesCollection
            Dim elementPath As String = Tools.Path.CombinePath(garbagePath, element.FullName, "/"c)

            ' Each entry becomes a full path under the garbage folder and goes into the folder or
            ' file list according to its name, since the links map update takes the two
            ' separately.
            If Tools.Path.IsDirectory(element.FullName) Then
                listFolder.Add(elementPath)
            Else
                listFile.Add(elementPath)
            End If
        Next

        ' The two empty dictionaries pass no renames, so only the removed folders and files are
        ' reported, and the returned actions run only when there are any.
        Dim listLinkAction As List(Of LinkAction) = LinksMap.UpdateAllLinksMap( _
            New Dictionary(Of String, String), New Dictionary(Of String, String), listFolder, listFile)
        If listLinkAction.Count <> 0 Then Tools.Common.GlobalConfiguration.WorkingSystem.ExecuteListAction(listLinkAction)
        WaitSetText2(My.Resources.Text.Wait._0167)
        ' The count is not shown here, unlike the library-only button.
        CleanLibrary()
        WaitSetText2(My.Resources.Text.Wait._0168)
        Tools.Common.ApplicationConfig.CleanAppConfig()
        WaitClose()
    End Sub

    Private Sub Btn_HostClean_Click(sender As System.Object, e As System.EventArgs) Handles Btn_HostClean.Click
        Dim list As List(Of InfoFile) = Tools.Common.GlobalConfiguration.WorkingSystem.CleanServerListing()
    End Sub

    Private Sub BtnOpenLinksMapViewer_Click(sender As System.Object, e As System.EventArgs) Handles BtnOpenLinksMapViewer.Click
        ' The viewer opens as an MDI child of the main form, and its tree is built after Show.
        FrmLinksMapViewer.MdiParent = FrmMain
        FrmLinksMapViewer.Show()
        FrmLinksMapViewer.CreateUpdateTreeList()
    End Sub
End Class
End Namespace
