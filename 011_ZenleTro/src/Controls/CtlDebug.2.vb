' Debug toolbar handlers for the main window. Most buttons open a viewer form, reset the site's
' WEFiles folder from the sync copy, toggle each selected element's delete lock, or resize the
' main window. The JS log check box and the load handler share the same collapsed height for the
' main window's debug dock panel. The memory test cycles selection through the open page's
' elements and reports process and GC memory before and after. The Chromium check box closes every
' page editor before it stores the new flag.
Imports ZenleTro.Tools
Imports ZenleTro.Framework.CSJS
Imports DevExpress.XtraBars

Namespace Controls
Friend NotInheritable Class CtlDebug
    Private Sub BBIClear_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIClear.ItemClick
        ' Clears the JS log memo only; logging stays on or off as it was.
        MemoEditJsLog.Text = ""
    End Sub

    Private Sub BBIDataEditViewer_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDataEditViewer.ItemClick
        FrmDataEditViewer.Show()
    End Sub

    Private Sub BBILinkMapViewer_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBILinkMapViewer.ItemClick
        ' Setting the MDI parent before Show opens the viewer inside the main window instead of as
        ' a separate top-level window.
        FrmLinksMapViewer.MdiParent = FrmMain
        FrmLinksMapViewer.Show()
    End Sub

    Private Sub BBI_updateSS_server_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_updateSS_server.ItemClick
    End Sub

    Private Sub BBI_updateSS_Site_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_updateSS_Site.ItemClick

        ' With no open site there is no local root path to build the target from, so the handler
        ' warns and stops before touching the disk.
        If Tools.Common.GlobalConfiguration Is Nothing Then
            Modules.ModMsgBox.OEMsgBox("Pas de site ouvert donc pas de mise à jour du site (qui n'est pas ouvert)", Modules.ModMsgBox.MsgBoxType.Info, "c'est stupide ce que tu viens de faire")
            Exit Sub
        End If

        Dim FullPathTarget As String, TargetDir As IO.DirectoryInfo
        FullPathTarget = Tools.Path.GetStructurePath(Enu.StructureType.WEFiles, GlobalConfiguration.LocalRootPath, "")
        TargetDir = New System.IO.DirectoryInfo(FullPathTarget)
        ' The target folder is deleted recursively before the import, so files that are no longer
        ' in the sync source do not remain in WEFiles.
        If TargetDir.Exists = True Then TargetDir.Delete(True)
        ' The source is the SiteSync structure path joined to WEFiles with a forward slash, and
        ' the destination is the same WEFiles path that was just deleted.
        WebSite.Connection.LocalConnection.ImportFolder(Path.CombinePath(Path.GetStructurePath(Enu.StructureType.SiteSync, "", ""), "WEFiles", "/"c), Path.GetStructurePath(Enu.StructureType.WEFiles, GlobalConfiguration.LocalRootPath, ""))
    End Sub

    Private Sub BBIScreenTest1024_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIScreenTest1024.ItemClick
        FrmMain.Width = 1024
        FrmMain.Height = 745
        FrmMain.WindowState = FormWindowState.Normal
    End Sub

    Private Sub BBIAllowDeleteElem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIAllowDeleteElem.ItemClick
        ' Each selected element gets its own yes/no prompt, so a selection of three elements shows
        ' three dialogs.
        For Each ElemItem As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
            Dim SapMsg As String
            If ElemItem.LockDelete = True Then
                SapMsg = "Souhaitez vous desactiver le blocage de suppression ?" & vbNewLine & "Sur : " & ElemItem.Name
            Else
                SapMsg = "Souhaitez vous activer le blocage de suppression ?" & vbNewLine & "Sur : " & ElemItem.Name
            End If
            ' Answering No leaves that element's LockDelete unchanged and moves on to the next
            ' element.
            Dim MsgBoxResult As MsgBoxResult = Modules.ModMsgBox.OEMsgBox(SapMsg, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "")
            If MsgBoxResult = Microsoft.VisualBasic.MsgBoxResult.Yes Then
                If ElemItem.LockDelete = True Then
                    ElemItem.LockDelete = False
                Else
                    ElemItem.LockDelete = True
                End If
            End If
        Next
    End Sub

    Private Sub BBIBitmap_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIBitmap.ItemClick
        FrmBitmapInstance.Show()
    End Sub


    Private Sub BarCheckActive_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarCheckActive.CheckedChanged
        ' Checked shows the log memo and opens the dock panel to 200 pixels.
        If BarCheckActive.Checked Then
            BarCheckActive.Caption = "Désactivation log JS"
            MemoEditJsLog.Visible = True
            FrmMain.DockPanelDebugJS.Height = 200
        Else
            BarCheckActive.Caption = "Activer log JS"
            MemoEditJsLog.Visible = False
            ' Unchecked keeps only the toolbar visible: the bar height plus a 32 pixel margin, the
            ' same collapsed height the load handler sets.
            FrmMain.DockPanelDebugJS.Height = Bar.Size.Height + 32
        End If
    End Sub

    Private Sub CtlDebug_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The control starts with logging hidden, which matches the unchecked state of the log
        ' check box.
        MemoEditJsLog.Visible = False
        FrmMain.DockPanelDebugJS.Height = Bar.Size.Height + 32
    End Sub

    Private Sub CtlDebug_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint

    End Sub

    Private Sub CtlDebug_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
    End Sub

    Private Sub BBIMemorySelectElement_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIMemorySelectElement.ItemClick
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub
        'Test mémoire des données
        Dim ClassProcess As System.Diagnostics.Process

        Dim SizeWorkingSet As Long = 0
        Dim NewSizeWorkingSet As Long = 0

        Dim VirtualMemorySize As Long = 0
        Dim NewVirtualMemorySize As Long = 0

        Dim GCTotalMemory As Long = 0
        Dim NewGCTotalMemory As Long = 0

        ' Counts selections rather than elements: on a page with 40 elements, the loop goes
        ' through the list twice and then 20 more, for 100 selections in all.
        Dim Compteur As Integer = 100

        ClassProcess = System.Diagnostics.Process.GetCurrentProcess
        With ClassProcess
            SizeWorkingSet = .WorkingSet
            VirtualMemorySize = .PagedMemorySize
            ' Passing True lets a collection run before the managed heap size is read, so the
            ' baseline leaves out garbage that is already collectable.
            GCTotalMemory = System.GC.GetTotalMemory(True)
        End With

        While Compteur > 0
            For Each ElemItem As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.PageConnection.Page.AllElementsCache(False)
                ' Jumping to the label leaves the For Each as soon as the count is used up; the
                ' While test then fails and the loop ends.
                If Compteur = 0 Then GoTo fin
                BaseForm.CurrentFrmPageEdit.SelectElements(ElemItem.ID, "")
                ' Each selection waits 200 ms on the UI thread, so 100 selections hold the window
                ' for about 20 seconds.
                Sleep(200)
                Compteur -= 1
            Next
fin:
        End While

        ClassProcess = System.Diagnostics.Process.GetCurrentProcess
        With ClassProcess
            NewSizeWorkingSet = .WorkingSet
            NewVirtualMemorySize = .PagedMemorySize
            NewGCTotalMemory = System.GC.GetTotalMemory(True)
        End With

        MessageBox.Show("- Avant ------------" & vbNewLine &
                        "Working Set : " & SizeWriting(SizeWorkingSet) & vbNewLine &
                        "VM Private Bytes : " & SizeWriting(VirtualMemorySize) & vbNewLine &
                        "GC Total : " & SizeWriting(GCTotalMemory) & vbNewLine &
                        vbNewLine &
                        "- Après ------------" & vbNewLine &
                        "Working Set : " & SizeWriting(NewSizeWorkingSet) & vbNewLine &
                        "VM Private Bytes : " & SizeWriting(NewVirtualMemorySize) & vbNewLine &
                        "GC Total : " & SizeWriting(NewGCTotalMemory) & vbNewLine &
                        vbNewLine &
                        "- Diff ------------" & vbNewLine &
                        "Working Set : " & SizeWriting(NewSizeWorkingSet - SizeWorkingSet) & vbNewLine &
                        "VM Private Bytes : " & SizeWriting(NewVirtualMemorySize - VirtualMemorySize) & vbNewLine &
                        "GC Total : " & SizeWriting(NewGCTotalMemory - GCTotalMemory), "Résultat du test")
    End Sub

    Private Sub BCIWebKitActive_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles BCIChromiumActive.CheckedChanged
        'Fermeture et Arret de toutes les pages
        WebSite.UIAction.PageEdit.CloseAll()
        ' The flag is stored only after every page editor is closed, so no page stays open while
        ' the setting changes.
        ActiveChromium = BCIChromiumActive.Checked
    End Sub
End Class
End Namespace
