' Drives the main ribbon window's lifecycle and keeps the user's toolbox and dock layout between
' sessions. On load, the form sets up the ribbon and skin colour, calls RestaureUserUIConfig and
' then Start; StartProject later reveals the project ribbon groups once a project is open. The
' dock layout is kept as text in the shared field _CurrentPageEditDockPanelConfig.
' CaptureDockManagerState fills it, SaveUserUIConfigDockManager writes it to a file, and
' RestaureDockManagerState applies it to the DockManager again. The flag Frm.FrmMainClosing blocks
' a second close request and stops the dock panels from being hidden or restored while the form
' closes.
Imports System.IO
Imports System.Text
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraNavBar
Imports zenleTro.Tools.Enu
Imports zenleTro.Tools
Imports zenleTro.Tools.Common
Imports zenleTro.Modules

Namespace Forms.Main
Partial Friend NotInheritable Class FrmMain
    Inherits RibbonForm

    Friend Property IsEditMode As Boolean

    ''' <summary>
    ''' Errors from the base message handling are swallowed in their own Try, so the message is
    ''' still passed to HookWinMessage even when the base call throws.
    ''' </summary>
    <DebuggerStepThrough()> Protected Overrides Sub WndProc(ByRef m As Message)
        Try
            MyBase.WndProc(m)
        Catch ex As Exception
        End Try

        Try
            'Call WndProc only if handle already created
            If Not IsHandleCreated Then Return

            HookWinMessage.HandleWndProcMainForm(m)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When a key message targets the main form's own handle while an edit page is open, focus
    ''' moves to its browser editor and the key is consumed by returning True, so the ribbon never
    ''' handles it. Keys aimed at child controls go through the base handling.
    ''' </summary>
    <DebuggerStepThrough()> Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If msg.HWnd = Handle AndAlso CurrentFrmPageEdit IsNot Nothing Then
            ' focus for browser
            CurrentFrmPageEdit.BrowserEditor.Focus()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The global reference is set before the DesignMode check, so it exists even in the
        ' designer.
        CurrentFrmMain = Me

        If DesignMode Then Exit Sub

        ' Detect ribbon for traduction
        AddHandler RibbonControl.Manager.HighlightedLinkChanged, AddressOf RibbonHighlightedLinkChanged

        Text = Various.FormatedOENameWithVersion()

        RibbonControl.Manager.UseAltKeyForMenu = False
        ' Disable F10 for menu
        RibbonControl.Manager.UseF10KeyForMenu = False

        AllowDisplayRibbon = True

        WindowState = FormWindowState.Maximized

        ' The order matters: the saved toolbox and dock configuration are loaded before Start
        ' builds the ribbon items and the element-map overlay.
        UpdateBBIAppLikeColor()

        RestaureUserUIConfig()

        Start()

    End Sub

    Friend Sub UpdateBBIAppLikeColor()
        ' Only these six skin names are matched; any other skin leaves the ForeColor set by a
        ' previous call unchanged.
        Select Case LookAndFeel.ActiveSkinName
            Case "Sharp"
                BBIAppLike.Appearance.ForeColor = ColorTranslator.FromHtml("#E6E8F2")
            Case "Seven"
                BBIAppLike.Appearance.ForeColor = ColorTranslator.FromHtml("#1E395B")
            Case "Seven Classic"
                BBIAppLike.Appearance.ForeColor = ColorTranslator.FromHtml("#323232")
            Case "Caramel"
                BBIAppLike.Appearance.ForeColor = Color.Black
            Case "Darkroom"
                BBIAppLike.Appearance.ForeColor = ColorTranslator.FromHtml("#B4B4B4")
            Case "Foggy"
                BBIAppLike.Appearance.ForeColor = ColorTranslator.FromHtml("#2A2C36")
        End Select
    End Sub

    Private Sub FrmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' close all wait form
            Frm.Wait.Terminate()

            ' Remove all global hooks
            HookWinMessage.RemoveHooks()

        Catch : End Try
    End Sub

    Private Sub FrmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Check if another wait form is already open
        If Frm.Wait.IsActivated() Or Frm.FrmMainClosing Then
            e.Cancel = True
            Exit Sub
        End If
        Frm.FrmMainClosing = True

        Try

            ' disable timer for error mode
            TimerError.Enabled = False

            ' Save UI config for tool box
            SaveUserUIConfigToolsBox()

            ' close all open page
            For Each page As FrmPageView In Frm.GetAllOpenPageView()
                ' Each open page view is closed before the site is closed; DoEvents then lets
                ' their close messages run.
                page.Close()
            Next

            ' let it close
            Application.DoEvents()

            ' close the site
            If WebSite.WebSite.Close(True) Then
                ' Whether the window really closes depends only on the result of WebSite.Close; on
                ' False, the close is cancelled and the error timer is turned back on.
                e.Cancel = False

                ' Save all in shutdown
                OEApplication.Shutdown()
            Else
                e.Cancel = True

                ' In error case : let continue
                TimerError.Enabled = True
            End If


        Catch ex As Exception
            OEBug.Show(ex, "FrmMain_FormClosing", "")
            TimerError.Enabled = True
        Finally
            ' The flag is cleared whether the close went ahead or was cancelled, so the user can
            ' try to close again.
            Frm.FrmMainClosing = False
        End Try

    End Sub

    Private Sub DockManager_EndDocking(sender As Object, e As EndDockingEventArgs) Handles DockManager.EndDocking
        ' A panel with no parent panel is not in a tab container, so nothing is reset or saved.
        If e.Panel.ParentPanel Is Nothing Then Exit Sub

        ' reinit to always detect the tab for edit panel when new element is open
        e.Panel.ParentPanel.TabsPosition = TabsPosition.Top
        e.Panel.TabsPosition = TabsPosition.Top

        ' Save in UI dock manager config
        If CurrentFrmPageEdit Is Nothing Then Exit Sub
        ' The layout is saved only while an edit page is open, because the dock panels belong to
        ' the edit page.
        SaveUserUIConfigDockManager()
    End Sub

    Private Sub DockManager_EndSizing(sender As Object, e As EndSizingEventArgs) Handles DockManager.EndSizing
        ' Save UI dock manager config
        If CurrentFrmPageEdit Is Nothing Then Exit Sub
        SaveUserUIConfigDockManager()
    End Sub


    ''' <summary>
    ''' Captures the live layout into the shared field and writes it to the user dock-manager file.
    ''' An empty capture is not written, and errors are captured rather than thrown.
    ''' </summary>
    Friend Sub SaveUserUIConfigDockManager()
        Try
            ' Capture dock manager state
            CaptureDockManagerState()

            ' Save if needed
            If Not String.IsNullOrEmpty(_CurrentPageEditDockPanelConfig) Then OEIO.StreamWriter.WriteText(Tools.Path.GetStructurePath(StructureType.XmlUserDockManager, "", ""), _CurrentPageEditDockPanelConfig, False, True, True)

        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try
    End Sub

    Friend Sub SaveUserUIConfigToolsBox()
        Try
            ' Add hide/show category
            CtlToolsBox.NavBarControl.SaveToXml(Tools.Path.GetStructurePath(StructureType.XmlUserToolsBox, "", ""))

        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try
    End Sub

    Friend Sub RestaureUserUIConfig()
        Try
            ' Add hide/show category
            If OEIO.File.Exists(Tools.Path.GetStructurePath(StructureType.XmlUserToolsBox, "", ""), True, True) = OESuccess.Yes Then
                ' The current captions are kept by group name before RestoreFromXml. The saved XML
                ' may hold older captions, and putting the current ones back keeps the displayed
                ' text. A duplicate group name would throw on Add and end in the Catch below.
                Dim dicCaptionUserTools As New Dictionary(Of String, String)
                For Each navBargroup As NavBarGroup In CtlToolsBox.NavBarControl.Groups
                    dicCaptionUserTools.Add(navBargroup.Name, navBargroup.Caption)
                Next
                CtlToolsBox.NavBarControl.RestoreFromXml(Tools.Path.GetStructurePath(StructureType.XmlUserToolsBox, "", ""))

                ' Reinjection des captions traduites en cheatcode (CAT)
                For Each capt As KeyValuePair(Of String, String) In dicCaptionUserTools
                    ' A group missing after the restore is skipped, not created.
                    Dim navBargroup As NavBarGroup = CtlToolsBox.NavBarControl.Groups(capt.Key)
                    If navBargroup Is Nothing Then
                        Continue For
                    Else
                        navBargroup.Caption = capt.Value
                    End If
                Next

            End If

            ' Add dockManager
            If OEIO.File.Exists(Tools.Path.GetStructurePath(StructureType.XmlUserDockManager, "", ""), True, True) = OESuccess.Yes Then
                ' Only the layout text is loaded here; it reaches the DockManager later in
                ' RestaureDockManagerState. Without a user file, the default layout file is used.
                _CurrentPageEditDockPanelConfig = OEIO.StreamReader.ReadText(Tools.Path.GetStructurePath(StructureType.XmlUserDockManager, "", ""), True, True)
            Else
                _CurrentPageEditDockPanelConfig = OEIO.StreamReader.ReadText(Tools.Path.GetStructurePath(StructureType.XmlDefaultUserDockManager, "", ""), True, True)
            End If

        Catch ex As Exception
            ' Any failure deletes the saved toolbox file, so the next start uses the built-in
            ' toolbox.
            OEIO.File.Delete(Tools.Path.GetStructurePath(StructureType.XmlUserToolsBox, "", ""), False, False)
        Finally
            ' Reinit tools because they are recreated after in RestaureDockManagerState
            CtlToolsBox.LoadElements()
        End Try
    End Sub

    ''' <summary>
    ''' Hide page edit and component dock panel if available
    ''' </summary>
    Friend Sub HidePageEditDockPanel()
        ' The panels are left alone while the main form is closing.
        If Frm.FrmMainClosing Then Exit Sub

        ' Hide page edit dock panel
        For Each dockpanel As DockPanel In {DockPanelStyles, DockPanelProperty, DockPaneElements, DockPanelPack, DockPanelElementMap}
            ' Only panels that are fully visible are hidden; panels in other visibility states
            ' keep their state.
            If dockpanel.Visibility = DockVisibility.Visible Then dockpanel.Visibility = DockVisibility.Hidden
        Next
    End Sub

    Friend Sub CaptureDockManagerState()
        Using fileStream = New MemoryStream()
            ' The layout is always read from CurrentFrmMain, not from Me.
            CurrentFrmMain.DockManager.SaveLayoutToStream(fileStream)
            ' The stream is rewound after writing, or ReadToEnd would return an empty string.
            fileStream.Position = 0
            Dim streamReader = New StreamReader(fileStream)
            _CurrentPageEditDockPanelConfig = streamReader.ReadToEnd()
        End Using
    End Sub

    Friend Sub RestaureDockManagerState()
        If Frm.FrmMainClosing Then Exit Sub

        Dim dockPanels As List(Of DockPanel)

        ' restore evolution
        Try
            If Not String.IsNullOrEmpty(_CurrentPageEditDockPanelConfig) AndAlso CurrentFrmMain IsNot Nothing Then
                ' The text is turned back into UTF-8 bytes, the same encoding StreamReader uses by
                ' default when capturing it.
                Dim bytes As Byte() = New UTF8Encoding().GetBytes(_CurrentPageEditDockPanelConfig)
                Using fileStream = New MemoryStream(bytes)
                    CurrentFrmMain.DockManager.RestoreLayoutFromStream(fileStream)
                End Using
            End If
        Catch ex As Exception
            ' error by restoring using old config structure
            _CurrentPageEditDockPanelConfig = Nothing
            ' A layout that fails to restore is cleared from memory and its user file is deleted,
            ' so the next load falls back to the default layout file; the user is then shown a
            ' critical message.
            If OEIO.File.Exists(Tools.Path.GetStructurePath(StructureType.XmlUserDockManager, "", ""), True, True) = OESuccess.Yes Then OEIO.File.Delete(Tools.Path.GetStructurePath(StructureType.XmlUserDockManager, "", ""), True, True)
            ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0350, ModMsgBox.MsgBoxType.Critique, "")
        End Try

        ' The panels are copied into a list so the loop below does not walk the live Panels
        ' collection while panels are shown or hidden.
        dockPanels = New List(Of DockPanel)
        For Each ctlDockpanel As DockPanel In CurrentFrmMain.DockManager.Panels
            dockPanels.Add(ctlDockpanel)
        Next

        ' desactive debug console
        For Each ctlDockpanel As DockPanel In dockPanels
            Try
                ' The branch order decides each panel. The JS debug panel is hidden once created.
                ' The pack panel is hidden when the configuration has DBEngine off. A panel not
                ' yet created is shown with Show(). Every other panel is made visible.
                If ctlDockpanel Is Nothing Then
                ElseIf Object.ReferenceEquals(ctlDockpanel, DockPanelDebugJS) Then
                    If ctlDockpanel.Created Then ctlDockpanel.Visibility = DockVisibility.Hidden
                ElseIf Common.ApplicationConfig IsNot Nothing AndAlso Not Common.ApplicationConfig.DBEngine AndAlso Object.ReferenceEquals(ctlDockpanel, DockPanelPack) Then
                    ' don't show dockpanel DockPanelPack
                    ctlDockpanel.Visibility = DockVisibility.Hidden
                ElseIf Not ctlDockpanel.Created Then
                    ctlDockpanel.Show()
                Else
                    ctlDockpanel.Visibility = DockVisibility.Visible
                End If
            Catch ex As Exception
                ' A failure on one panel is captured and the loop goes on with the rest.
                OEBug.Capture(ex, True, True, "")
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Start zenletro configuration
    ''' </summary>
    Friend Sub Start()
        ' Set update user interface
        Frm.SplashSetText(My.Resources.Text.Other._0025)

        ' Controle des langue
        CheckAppLanguages()

        ' Load form
        LoadRibbonItemCore()

        ' Va permettre de mettre en place un overlay sur les controls edit
        Dim controlEditorOverlay As New Label
        ' The label fills the element-map container and covers its content with the overlay text.
        With controlEditorOverlay
            .BackColor = Color.FromArgb(247, 242, 245)
            .Text = My.Resources.Text.Control._0184
            .Visible = True
            .Dock = DockStyle.Fill
            .TextAlign = ContentAlignment.MiddleCenter
            .AutoSize = False
            .Font = New System.Drawing.Font(controlEditorOverlay.Font, FontStyle.Italic)
        End With
        DockPanelElementMap.ControlContainer.Controls.Add(controlEditorOverlay)
        controlEditorOverlay.ForeColor = Color.Black

        ' Project button deactivate
        ProjectButtonsVisibility(False)
    End Sub

    Private Sub ProjectButtonsVisibility(visible As Boolean)
        Dim visibility As BarItemVisibility = BarItemVisibility.Never
        ' True maps to Always and False to Never for both project buttons.
        If visible Then visibility = BarItemVisibility.Always
        BBIProjectOperations.Visibility = visibility
        BBIProjectHomeClose.Visibility = visibility
    End Sub

    Private Sub LoadRibbonItemCore()
        ' Init ribbon main variable
        Main.RibbonCore.App.All.Init()
        Main.RibbonCore.RPProject.All.Init()
        Main.RibbonCore.RPPage.All.Init()
        Main.RibbonCore.RPSelection.All.Init()
        Main.RibbonCore.RPStyles.All.Init()
        Main.RibbonCore.App.All.BindEvents()
        Main.RibbonCore.RPProject.All.BindEvents()
        Main.RibbonCore.RPPage.All.BindEvents()
        Main.RibbonCore.RPSelection.All.BindEvents()
        Main.RibbonCore.RPStyles.All.BindEvents()
    End Sub

    ''' <summary>
    ''' Called once a project is open: it reloads the toolbox, shows or hides items by admin rights,
    ''' and shows the project ribbon groups. It then loads the site's languages, palette, fonts and
    ''' default media query, and the current selection.
    ''' </summary>
    Friend Sub StartProject()
        ' Load UI for element into tools box
        CtlToolsBox.LoadElements()

        ' The page preference and htaccess buttons are set explicitly in both branches, so
        ' switching to a project with different rights updates them.
        If Not GlobalConfiguration.IamADMIN() Then
            BBIProjectPagesPreference.Visibility = BarItemVisibility.Never
            BBIProjectPagesHtaccess.Visibility = BarItemVisibility.Never
        Else
            BBIProjectPagesPreference.Visibility = BarItemVisibility.Always
            BBIProjectPagesHtaccess.Visibility = BarItemVisibility.Always
        End If

        ' reinit library
        CurrentFrmLibrary = Nothing

        BBIAppPrevisu.Visibility = BarItemVisibility.Always
        BBIAppSaveAll.Visibility = BarItemVisibility.Always
        RPGProjectPages.Visible = True
        RPGProjectManagement.Visible = True
        RPGProjectPublication.Visible = True
        ' The translation group is only made visible in production mode; otherwise its previous
        ' visibility is kept.
        If Common.ModeProd Then
            RPGProjectTranslation.Visible = True
        End If

        ' Project button activate
        ProjectButtonsVisibility(True)

        ' Init des pages par défaut de la collection
        Main.RibbonCore.RPPage.PMLanguage.Reload(BBIPageManagementLanguage)
        Main.RibbonCore.RPStyles.GDDColor.LoadSitePalette()
        Main.RibbonCore.RPStyles.GDDFont.LoadSiteFonts()
        Main.RibbonCore.RPPage.PMMediaQueries.LoadMedia("DEFAULT")

        ' Init des élément de sélection par défaut
        LoadCurrentSelection()

        ' Settings for ctlStyleSkins
        CtlStyles.CtlStylesSkins.Reset()
    End Sub

End Class
End Namespace
