' Debug toolbar whose bar item handlers open diagnostic forms, reset the local site's WEFiles
' folder from the sync copy, resize the main window, toggle delete locks, run a memory test, open
' browser dev tools and exercise the wait dialog. Each handler works through shared module state:
' CurrentFrmMain, CurrentFrmPageEdit and CurrentFrmPageView. Several handlers act on the page
' editor or page view, so they do nothing useful unless one of those is open. The load handler
' sizes the debug dock panel to fit the bar.
Imports zenleTro.Modules
Imports System.IO
Imports System.Threading
Imports zenleTro.Forms

Namespace Controls
Friend NotInheritable Class CtlDebug
    Private LockStreams As FileStream

    Private Sub BBIDataEditViewer_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDataEditViewer.ItemClick
        FrmDataEditViewer.Show()
    End Sub

    Private Sub BBILinkMapViewer_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBILinkMapViewer.ItemClick
        ' Setting MdiParent before Show opens the viewer as a child window inside the main form.
        FrmLinksMapViewer.MdiParent = CurrentFrmMain
        FrmLinksMapViewer.Show()
    End Sub

    Private Sub BBI_updateSS_server_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_updateSS_server.ItemClick
    End Sub

    Private Sub BBI_updateSS_Site_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_updateSS_Site.ItemClick
        ' Without an open site there is no LocalRootPath, so the destination folder cannot be
        ' built.
        If Tools.Common.GlobalConfiguration Is Nothing Then
            ModMsgBox.OEMsgBox("Pas de site ouvert donc pas de mise à jour du site (qui n'est pas ouvert)", ModMsgBox.MsgBoxType.Info, "c'est stupide ce que tu viens de faire")
            Exit Sub
        End If
        ' The destination is the WEFiles structure path under the site's local root. The source is
        ' the WEFiles subfolder of the SiteSync structure path, joined with '/'.
        Dim DestinationPath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.WEFiles, Tools.Common.GlobalConfiguration.LocalRootPath, "")
        Dim DiDestination As New DirectoryInfo(DestinationPath)
        'On supprime le repertoire de fichier
        If DiDestination.Exists Then
            ' Recursive delete removes every old file, so only what the import copies remains. A
            ' non-recursive delete would throw on a non-empty folder.
            DiDestination.Delete(True)
        End If
        'Copie le dossier
        WebSite.Connection.LocalConnection.ImportFolder(Tools.Path.CombinePath(Tools.Path.GetStructurePath(Tools.Enu.StructureType.SiteSync, "", ""), "WEFiles", "/"c), Tools.Path.GetStructurePath(Tools.Enu.StructureType.WEFiles, Tools.Common.GlobalConfiguration.LocalRootPath, ""))
    End Sub

    Private Sub BBIScreenTest1024_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIScreenTest1024.ItemClick
        CurrentFrmMain.Width = 1024
        CurrentFrmMain.Height = 745
        ' Normal state takes the window out of maximized or minimized mode so the fixed 1024 x 745
        ' size shows.
        CurrentFrmMain.WindowState = FormWindowState.Normal
    End Sub

    Private Sub BBIAllowDeleteElem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIAllowDeleteElem.ItemClick
        ' Each selected element gets its own Yes/No question, so locks can be flipped on some
        ' elements and left on others.
        For Each EL As WebElement.Elements.ElementBase In CurrentFrmPageEdit.Selected.Elements
            'question
            Dim strMsg As String
            ' The wording follows the current lock state, so Yes always means invert it.
            If EL.LockDelete = True Then
                strMsg = "Souhaitez vous desactiver le blocage de suppression ?" & vbNewLine & "Sur : " & EL.Name
            Else
                strMsg = "Souhaitez vous activer le blocage de suppression ?" & vbNewLine & "Sur : " & EL.Name
            End If


            'Réponse
            If ModMsgBox.OEMsgBox(strMsg, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.Yes Then
                'Inverser le blocage
                If EL.LockDelete = True Then
                    EL.LockDelete = False
                Else
                    EL.LockDelete = True
                End If
            End If
        Next
    End Sub


    Private Sub BBIBitmap_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIBitmap.ItemClick
        FrmBitmapInstance.Show()
    End Sub


    Private Sub CtlDebug_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'desactivation de la fonctionalite
        If DB.DBElem.WEDynamic.DBFunctionalityActivated = True Then
            ' When the dynamic DB functionality is active, the check item starts unchecked.
            BarCheckItem1.Checked = False
        End If

        'La hauteur du dock
        CurrentFrmMain.DockPanelDebugJS.Height = (Me.Bar.Size.Height + 32)

    End Sub

    Private Sub CtlDebug_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub

    Private Sub CtlDebug_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    Private Sub BBIMemorySelectElement_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIMemorySelectElement.ItemClick
        If Not CurrentFrmPageEdit Is Nothing Then

            ' Makes 100 selections with a 200 ms pause each, so the test lasts at least about 20
            ' seconds.
            Dim Count As Integer = 100
            Dim p As Process = Process.GetCurrentProcess

            'avant
            Dim startMemory As Long = p.WorkingSet64
            Dim startVMM As Long = p.PagedMemorySize64
            ' Passing True forces a collection before reading, so the figure counts live managed
            ' objects rather than garbage waiting to be collected.
            Dim startGCTotal As Long = GC.GetTotalMemory(True)

            'selection en boucle
            Do While Count > 0
                ' The element cache is walked repeatedly until 100 selections are done. With 30
                ' elements that is three full passes plus 10 more.
                For Each EL As WebElement.Elements.ElementBase In CurrentFrmPageEdit.PageConnection.Page.GetElementsCache(False)
                    ' Exit Do leaves both loops at once when the count runs out in the middle of a
                    ' pass.
                    If Count = 0 Then Exit Do
                    CurrentFrmPageEdit.SelectElements(EL.ID, "")
                    Tools.Various.Sleep(200)
                    Count -= 1
                Next
            Loop

            'apres
            Dim pEnd As Process = Process.GetCurrentProcess
            Dim endMemory As Long = pEnd.WorkingSet64
            Dim endVMM As Long = pEnd.PagedMemorySize64
            Dim endEndGCTotal As Long = GC.GetTotalMemory(True)

            MessageBox.Show("- Avant ------------" & vbNewLine _
                                & "Working Set : " & Tools.Various.SizeWriting(startMemory) & vbNewLine _
                                & "VM Private Bytes : " & Tools.Various.SizeWriting(startVMM) & vbNewLine _
                                & "GC Total : " & Tools.Various.SizeWriting(startGCTotal) & vbNewLine _
                                & vbNewLine _
                                & "- Après ------------" & vbNewLine _
                                & "Working Set : " & Tools.Various.SizeWriting(endMemory) & vbNewLine _
                                & "VM Private Bytes : " & Tools.Various.SizeWriting(endVMM) & vbNewLine _
                                & "GC Total : " & Tools.Various.SizeWriting(endEndGCTotal) & vbNewLine _
                                & vbNewLine _
                                & "- Diff ------------" & vbNewLine _
                                & "Working Set : " & Tools.Various.SizeWriting(endMemory - startMemory) & vbNewLine _
                                & "VM Private Bytes : " & Tools.Various.SizeWriting(endVMM - startVMM) & vbNewLine _
                                & "GC Total : " & Tools.Various.SizeWriting(endEndGCTotal - startGCTotal) _
                            , "Résultat du test")

        End If
    End Sub


    Private Sub BCIChromiumDevTools_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BCIChromiumDevTools.ItemClick
        ' The page editor's browser takes priority. The page view's browser is used only when no
        ' editor is open, and nothing happens if neither exists.
        If Not CurrentFrmPageEdit Is Nothing Then
            CurrentFrmPageEdit.BrowserEditor.ShowDevTools()
        ElseIf Not CurrentFrmPageView Is Nothing Then
            CurrentFrmPageView.CtlBrowser.ShowDevTools()
        End If
    End Sub

    Private Sub BarButtonItem1_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
    End Sub

    Private Sub BarCheckItem1_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarCheckItem1.CheckedChanged
    End Sub

    Private Sub BBILoading_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBILoading.ItemClick
        ' The range 0 To 10 is inclusive, so 11 threads start. They are background threads, so
        ' they don't keep the process alive at exit. Each one is STA and uses the configured UI
        ' culture.
        For i As Integer = 0 To 10
            Dim WaitDoWorkTh As New System.Threading.Thread(AddressOf WaitDoWork) With {
                .CurrentUICulture = New System.Globalization.CultureInfo(Tools.Common.ApplicationConfig.Culture),
                .IsBackground = True
            }
            WaitDoWorkTh.SetApartmentState(ApartmentState.STA)
            WaitDoWorkTh.Start()
        Next

    End Sub

    Private Sub WaitDoWork()
    End Sub

    Private Sub BarButtonItem1_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick

    End Sub

    Private Sub BarButtonItem2_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        ' Two wait actions are run one after the other with the same texts.
        Tools.Frm.Wait.RunAction(AddressOf WaitTest1, "WaitTest1 Text1", "WaitTest1 Text2", Tools.Frm.Wait.WaitIconType.Loading)
        Tools.Frm.Wait.RunAction(AddressOf WaitTest1, "WaitTest1 Text1", "WaitTest1 Text2", Tools.Frm.Wait.WaitIconType.Loading)
    End Sub

    Private Sub WaitTest1()
        ' Loops 101 times at 50 ms, about 5 seconds. UserStop is checked each step, so a stop also
        ' skips the nested WaitTest2.
        For i As Integer = 0 To 100
            Tools.Frm.Wait.SetText1("WaitTest" & i, Tools.Frm.Wait.WaitIconType.Loading, True)
            If Tools.Frm.Wait.UserStop Then Exit Sub
            Threading.Thread.Sleep(50)
        Next
        ' Starts a wait action from inside a running one to exercise nesting.
        Tools.Frm.Wait.RunAction(AddressOf WaitTest2, "WaitTest2 Text1", "WaitTest2 Text2", Tools.Frm.Wait.WaitIconType.Loading)
    End Sub

    Private Sub WaitTest2()
        ' Loops 101 times at 20 ms, about 2 seconds, and stops early when the user asks.
        For i As Integer = 0 To 100
            Tools.Frm.Wait.SetText1("Recursive Wait" & i, Tools.Frm.Wait.WaitIconType.Loading, True)
            If Tools.Frm.Wait.UserStop Then Exit Sub
            Threading.Thread.Sleep(20)
        Next
    End Sub

    Private Sub BarButtonItem3_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem3.ItemClick
        ' Starts analytics tracking in Start mode with an empty second argument.
        Tools.Various.GanalyticsTracking(Tools.Various.EnuGTrackMode.Start, "")
    End Sub
End Class
End Namespace
