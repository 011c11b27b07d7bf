' Runs the main ribbon window's startup, shutdown and dock-panel layout. Load registers the form
' as BaseForm.CurrentFrmMain, reads the toolbox and dock layout from user files and calls Start;
' Shown then enables the timers whose first tick opens the welcome page and any project to open at
' start. The dock layout travels as XML text in _CurrentPageEditDockPanelConfig:
' CaptureDockManagerState fills it from the DockManager, SaveUserUIConfigDockManager writes it to
' the user file, LoadUserDockManagerXML reads it from the user or default file, and
' RestaureDockManagerState applies it and shows the panels again. Closing is guarded by
' Frm.FrmMainClosing and lets the form close only when the website closes.
#Region "Imports"
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraGrid
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraSpellChecker
Imports DevExpress.XtraTreeList.Nodes
Imports ICSharpCode.SharpZipLib
Imports System
Imports System.Data
Imports System.Drawing
Imports System.Text
Imports System.Windows.Forms

Imports zenleTro.Modules.ModMsgBox
Imports zenleTro.Controls
Imports zenleTro.Tools

#End Region

Namespace Forms
Partial Friend NotInheritable Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "Delegate"

#End Region
    Private _OldElementRP As DevExpress.XtraBars.Ribbon.RibbonPage = RPStyles

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Form Load/Close"
    ''' <summary>
    ''' Stops the wait form once the window has closed; any failure is ignored so the close still
    ''' completes.
    ''' </summary>
    Private Sub FrmMain_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            Frm.Wait.Terminate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ends the whole process as soon as the window handle is gone, so no other form or thread
    ''' keeps it running.
    ''' </summary>
    Private Sub FrmMain_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
        Process.GetCurrentProcess().Kill()
    End Sub

    ''' <summary>
    ''' A close request while the wait form is active, or while a close is already running, is
    ''' cancelled, so this body runs once at a time; the Finally resets the flag on every path so a
    ''' cancelled close can be tried again.
    ''' </summary>
    Private Sub FrmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Frm.Wait.IsActivated Or Frm.FrmMainClosing Then
            e.Cancel = True
            Exit Sub
        Else
            Frm.FrmMainClosing = True
        End If

        Try
            ' The error timer is paused while closing and turned back on by each path that keeps
            ' the form open.
            Me.TimerError.Enabled = False
            SaveUserUIConfigToolsBox()

            ' Page views close before the website does; DoEvents lets their closing messages run
            ' before WebSite.Close is asked.
            For Each PageView As Form In Frm.GetAllOpenPageView

                PageView.Close()

            Next
            Application.DoEvents()

            ' WebSite.Close(True) decides the outcome: True lets the form close and shuts the
            ' application down, False cancels and keeps the window open.
            If WebSite.WebSite.Close(True) = True Then
                e.Cancel = False
                OEApplication.Shutdown()
            Else
                e.Cancel = True
                Me.TimerError.Enabled = True
            End If
        Catch ex As Exception
            OEBug.Show(ex, "FrmMain_FormClosing", "")
            Me.TimerError.Enabled = True

        Finally
            Frm.FrmMainClosing = False

        End Try
    End Sub
    ''' <summary>
    ''' Hides the map and selection containers and the code panel; Load calls it before the saved
    ''' layout is read.
    ''' </summary>
    Private Sub HideAllDocks()
        Me.panelContainerMap.Visibility = DockVisibility.Hidden
        Me.PanelContainerSelect.Visibility = DockVisibility.Hidden
        Me.DockPanelCode.Visibility = DockVisibility.Hidden
    End Sub
#End Region

#Region "Dock manager"
    ''' <summary>
    ''' After a panel is dropped into a container, tabs are forced to the top on both container and
    ''' panel; the layout is saved only while a page editor is open.
    ''' </summary>
    Private Sub DockManager_EndDocking(sender As Object, e As EndDockingEventArgs) Handles DockManager.EndDocking
        If Not MyBase.DesignMode Then
            If (Not e.Panel.ParentPanel Is Nothing) Then
                e.Panel.ParentPanel.TabsPosition = TabsPosition.Top
                e.Panel.TabsPosition = TabsPosition.Top
                If Not (BaseForm.CurrentFrmPageEdit Is Nothing) Then
                    SaveUserUIConfigDockManager()
                End If
            End If
        End If
    End Sub

    Private Sub DockManager_EndSizing(sender As Object, e As EndSizingEventArgs) Handles DockManager.EndSizing
        If Not (BaseForm.CurrentFrmPageEdit Is Nothing) Then
            SaveUserUIConfigDockManager()
        End If
    End Sub

    ''' <summary>
    ''' Serialises the live layout into _CurrentPageEditDockPanelConfig and writes that text to the
    ''' user dock file; an empty capture writes nothing, and errors are captured instead of raised.
    ''' </summary>
    Friend Sub SaveUserUIConfigDockManager()
        Try
            If MyBase.DesignMode Then Exit Sub

            Me.CaptureDockManagerState()
            If Not String.IsNullOrEmpty(_CurrentPageEditDockPanelConfig) Then
                OEIO.StreamWriter.WriteText(Path.GetStructurePath(Tools.Enu.StructureType.XmlUserDockManager, "", ""), _CurrentPageEditDockPanelConfig, False, True, True)
            End If
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the toolbox navigation bar layout to the user toolbox XML file; errors are captured,
    ''' not raised.
    ''' </summary>
    Friend Sub SaveUserUIConfigToolsBox()
        Try
            If MyBase.DesignMode Then Exit Sub
            Me.CtlToolsBox.NavBarControl.SaveToXml(Path.GetStructurePath(Tools.Enu.StructureType.XmlUserToolsBox, "", ""))
        Catch ex As Exception

            OEBug.Capture(ex, True, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Restoring the navigation bar from XML also restores the group captions stored in the file,
    ''' so the captions set before the restore are recorded by group name and put back afterwards;
    ''' groups no longer found are skipped. Any failure deletes the toolbox file so the next start
    ''' uses the built-in layout, and LoadElements runs in the Finally either way. The dock layout
    ''' is only read into text here, not applied.
    ''' </summary>
    Friend Sub RestaureUserUIConfig()
        Try
            If MyBase.DesignMode Then Exit Sub

            If OEIO.File.Exists(Path.GetStructurePath(Tools.Enu.StructureType.XmlUserToolsBox, "", ""), True, True) = OESuccess.Yes Then
                ' Two groups with the same name make Add throw, which lands in the Catch and
                ' deletes the toolbox file.
                Dim GroupCaptionsToKeep As New Generic.Dictionary(Of String, String)

                For Each Group As NavBarGroup In Me.CtlToolsBox.NavBarControl.Groups

                    GroupCaptionsToKeep.Add(Group.Name, Group.Caption)
                Next

                Me.CtlToolsBox.NavBarControl.RestoreFromXml(Path.GetStructurePath(Tools.Enu.StructureType.XmlUserToolsBox, "", ""))

                For Each groupToKeep As Generic.KeyValuePair(Of String, String) In GroupCaptionsToKeep
                    Dim group As DevExpress.XtraNavBar.NavBarGroup = Me.CtlToolsBox.NavBarControl.Groups(groupToKeep.Key)

                    If Not group Is Nothing Then
                        group.Caption = groupToKeep.Value
                    End If
                Next
            End If

            Me.LoadUserDockManagerXML(False)

        Catch ex As Exception
            OEIO.File.Delete(Path.GetStructurePath(Tools.Enu.StructureType.XmlUserToolsBox, "", ""), False, False)
        Finally

            Me.CtlToolsBox.LoadElements()

        End Try
    End Sub

    ''' <summary>
    ''' Fills _CurrentPageEditDockPanelConfig from the user dock file, or from the default one when
    ''' forceDefault is set or the user file is absent; it only reads text, applying it is
    ''' RestaureDockManagerState's job.
    ''' </summary>
    Friend Sub LoadUserDockManagerXML(Optional ByVal forceDefault As Boolean = False)
        If Not forceDefault AndAlso OEIO.File.Exists(Path.GetStructurePath(Tools.Enu.StructureType.XmlUserDockManager, "", ""), True, True) = OESuccess.Yes Then
            _CurrentPageEditDockPanelConfig = OEIO.StreamReader.ReadText(Path.GetStructurePath(Tools.Enu.StructureType.XmlUserDockManager, "", ""), True, True)
        Else
            _CurrentPageEditDockPanelConfig = OEIO.StreamReader.ReadText(Path.GetStructurePath(Tools.Enu.StructureType.XmlDefaultUserDockManager, "", ""), True, True)
        End If
    End Sub
    ''' <summary>
    ''' Hides each page-editor panel that is currently visible, but does nothing while the main form
    ''' is closing.
    ''' </summary>
    Friend Sub HidePageEditDockPanel()
        If Not Frm.FrmMainClosing Then
            For Each d As DockPanel In {Me.DockPanelStyles, Me.DockPanelProperty, Me.DockPaneElements, Me.DockPanelPack, Me.DockPanelElementMap, Me.DockPanelCode}
                If d.Visibility = DockVisibility.Visible Then
                    d.Visibility = DockVisibility.Hidden
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Saves the layout into a memory stream and rewinds it to position 0 so the reader starts at
    ''' the first byte; the text becomes the current layout config.
    ''' </summary>
    Friend Sub CaptureDockManagerState()
        Using Stream As New System.IO.MemoryStream()
            BaseForm.CurrentFrmMain.DockManager.SaveLayoutToStream(Stream)
            Stream.Position = 0
            Dim Reader As New System.IO.StreamReader(Stream)
            _CurrentPageEditDockPanelConfig = Reader.ReadToEnd()
        End Using
    End Sub

    ''' <summary>
    ''' Applies the stored layout text to the DockManager, then shows or hides the panels that
    ''' existed before the restore. TrackN records the last step reached so a captured error tells
    ''' where it failed.
    ''' </summary>
    Friend Sub RestaureDockManagerState(Optional ByVal restoreDefaultLayoutIfBroken As Boolean = True)
        Dim TrackN As Integer = 0
        Try
            If Frm.FrmMainClosing OrElse BaseForm.CurrentFrmMain Is Nothing OrElse BaseForm.CurrentFrmMain.DockManager Is Nothing Then Exit Sub
            TrackN = 1
            ' The list is taken before the restore so the later loop walks the panels the form had
            ' before the layout was applied.
            Dim AllDockPanelBefore As New List(Of DockPanel)
            For Each DockPanel As DockPanel In BaseForm.CurrentFrmMain.DockManager.Panels
                AllDockPanelBefore.Add(DockPanel)
            Next
            TrackN = 2

            Try
                If Not String.IsNullOrEmpty(_CurrentPageEditDockPanelConfig) AndAlso
                                        Not (BaseForm.CurrentFrmMain Is Nothing) Then
                    TrackN = 3
                    ' The layout text is turned into UTF-8 bytes so the DockManager can read it
                    ' back from a stream.
                    Dim Bas64 As Byte() = New UTF8Encoding().GetBytes(_CurrentPageEditDockPanelConfig)
                    Using Stream As New System.IO.MemoryStream(Bas64)
                        TrackN = 4
                        BaseForm.CurrentFrmMain.DockManager.RestoreLayoutFromStream(Stream)
                    End Using

                    ' A listed panel whose width is 0 or less after the restore marks the layout
                    ' as broken; one such panel is enough to stop the scan.
                    If restoreDefaultLayoutIfBroken Then
                        TrackN = 41
                        Dim hasPanelBroken As Boolean = False
                        For Each DockPanel As DockPanel In AllDockPanelBefore
                            If DockPanel IsNot Nothing Then
                                Select Case DockPanel.Name
                                    Case "DockPanelSite", "DockPanelElementMap", "DockPaneElements", "DockPanelProperty", "DockPanelStyles"

                                        If DockPanel.Size.Width <= 0 Then '1) Déconnecté 2) Agrandi et non visible (Si pas visible lorsque l'on clic sur afficher/masquer le panneau il sera automatiquement agrandi et on pourra corriger soi même=
                                            hasPanelBroken = True
                                            Exit For
                                        End If
                                End Select
                            End If
                        Next
                        If hasPanelBroken Then
                            ' Any answer other than No reloads the default layout file, applies it
                            ' with the check turned off so it cannot ask again, saves it as the
                            ' user layout and returns; the nested call has already shown the
                            ' panels.
                            If OEMsgBox(My.Resources.Text.MsgBox._0367, MsgBoxType.Question_YesNo, "") <> MsgBoxReturn.No Then
                                LoadUserDockManagerXML(True)
                                RestaureDockManagerState(False)
                                SaveUserUIConfigDockManager()
                                Exit Sub
                            End If
                        End If
                    End If

                End If
            Catch ex As Exception
                ' A failed restore clears the text and deletes the user dock file, so the next
                ' load falls back to the default file, then warns the user.
                TrackN = 5
                _CurrentPageEditDockPanelConfig = Nothing
                If OEIO.File.Exists(Path.GetStructurePath(Tools.Enu.StructureType.XmlUserDockManager, "", ""), True, True) = OESuccess.Yes Then
                    OEIO.File.Delete(Path.GetStructurePath(Tools.Enu.StructureType.XmlUserDockManager, "", ""), True, True)
                End If
                TrackN = 6
                OEMsgBox(My.Resources.Text.MsgBox._0350, MsgBoxType.Critique, "")
            End Try

            TrackN = 7
            ' Each panel is handled in its own Try so one failure does not stop the others: code
            ' and debug panels are always hidden, the Pack panel is hidden when DBEngine is False,
            ' and every other panel is shown.
            For Each DockPanel As DockPanel In AllDockPanelBefore
                Try
                    TrackN = 8
                    If DockPanel IsNot Nothing Then
                        Select Case DockPanel.Name
                            Case "DockPanelCode", "DockPanelDebugJS"
                                TrackN = 9
                                ' The code and debug panels are hidden only once created.
                                If CBool(DockPanel.Created) Then
                                    Try
                                        DockPanel.Visibility = DockVisibility.Hidden
                                    Catch ex As Exception
                                        OEBug.Capture(ex, False, True, "")
                                    End Try
                                End If
                                Continue For

                            Case Else
                                TrackN = 10
                                '  Caches le panel Pack lorsque le moteur c'est Json
                                If Common.ApplicationConfig IsNot Nothing AndAlso
                                    Not Common.ApplicationConfig.DBEngine Then
                                    TrackN = 11
                                    If ReferenceEquals(DockPanel, DockPanelPack) Then
                                        TrackN = 12
                                        DockPanel.Visibility = DockVisibility.Hidden
                                        Continue For
                                    End If
                                End If
                                TrackN = 13
                                ' A panel not yet created is brought up with Show; an existing one
                                ' only has its visibility set.
                                If Not CBool(DockPanel.Created) Then
                                    DockPanel.Show()
                                Else
                                    DockPanel.Visibility = DockVisibility.Visible
                                End If

                        End Select
                    End If
                Catch ex As Exception
                    OEBug.Capture(ex, True, True, "1)TRACK N.: " & TrackN)
                End Try
            Next
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "2)TRACK N.: " & TrackN)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the panel is visible and it has no parent container or that container is
    ''' visible too; every other case reaches the end and returns the Boolean default, False.
    ''' </summary>
    Private Function PanelIsVisible(panel As DockPanel) As Boolean
        If panel.Visibility = DockVisibility.Visible Then
            If Not panel.ParentPanel Is Nothing Then
                If panel.ParentPanel.Visibility = DockVisibility.Visible Then Return True
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Brings forward the ribbon page that matches the panel just activated, then gives focus back
    ''' to the page editor's browser; the code panel leaves at once so it keeps the focus.
    ''' </summary>
    Private Sub DockManager_ActivePanelChanged(sender As Object, e As ActivePanelChangedEventArgs) Handles DockManager.ActivePanelChanged
        ' When dragging the mouse while changing the dimension of a dock panel, the active panel is null
        If Not e.Panel Is Nothing Then
            If Not BaseForm.CurrentFrmPageEdit Is Nothing Then
                Select Case e.Panel.Name
                    Case "DockPaneElements"
                        ' The Page ribbon is not selected over the Site page, so working in the
                        ' site ribbon is not interrupted.
                        If RPPage.Visible AndAlso
                            Not Me.Ribbon.SelectedPage.Name.Equals("RPSite") Then
                            Me.Ribbon.SelectedPage = RPPage
                        End If

                    Case "DockPanelStyles"
                        If RPStyles.Visible Then
                            Me.Ribbon.SelectedPage = RPStyles
                        End If
                    Case "DockPanelProperty"
                        If RPSelection.Visible = True Then
                            Me.Ribbon.SelectedPage = RPSelection
                        End If
                    Case "DockPanelCode"
                        Exit Sub

                    Case Else

                End Select
                BaseForm.CurrentFrmPageEditSetBrowserFocus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The elements panel taking the focus while it is already the active panel raises no
    ''' ActivePanelChanged, so the Page ribbon is brought forward here too (the Site page is
    ''' left as it is), as ActivePanelChanged does for this panel.
    ''' </summary>
    Private Sub DockPaneElements_GotFocus(sender As Object, e As EventArgs) Handles DockPaneElements.GotFocus
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
        If RPPage.Visible AndAlso Not Me.Ribbon.SelectedPage.Name.Equals("RPSite") Then
            Me.Ribbon.SelectedPage = RPPage
        End If
    End Sub

    ''' <summary>
    ''' The button tag picks the code panel height: "0" fills the form's client height, "1" takes
    ''' half the outer height, e.g. a form 900 pixels high gives 450; other tags change nothing.
    ''' </summary>
    Private Sub DockPanelCode_CustomButtonClick(sender As Object, e As DevExpress.XtraBars.Docking2010.ButtonEventArgs) Handles DockPanelCode.CustomButtonClick
        Select Case e.Button.Properties.Tag
            Case "0"
                DockPanelCode.Height = Me.ClientSize.Height
            Case "1"
                DockPanelCode.Height = CInt(Me.Height / 2)
        End Select
    End Sub

    ''' <summary>
    ''' When layout text is already loaded it is applied with the broken-layout check; otherwise the
    ''' layout is read straight from the user file, or the default one, and then captured as text.
    ''' </summary>
    Private Sub LoadDockManagerConfigFromXML2()

        If (_CurrentPageEditDockPanelConfig IsNot Nothing) Then
            RestaureDockManagerState(True)
            Exit Sub
        End If
        If OEIO.File.Exists(Path.GetStructurePath(Tools.Enu.StructureType.XmlUserDockManager, "", ""), True, True) = OESuccess.Yes Then
            BaseForm.CurrentFrmMain.DockManager.RestoreLayoutFromXml(Path.GetStructurePath(Tools.Enu.StructureType.XmlUserDockManager, "", ""))
        Else
            BaseForm.CurrentFrmMain.DockManager.RestoreLayoutFromXml(Path.GetStructurePath(Tools.Enu.StructureType.XmlDefaultUserDockManager, "", ""))
        End If
        BaseForm.CurrentFrmMain.CaptureDockManagerState()
    End Sub

    ''' <summary>
    ''' Copies the saved dock, sizes, float values and bounds back onto each panel by name; panels
    ''' with no saved entry are left as they are.
    ''' </summary>
    Private Sub ImportDockManagerState(dockManagerState As DockManagerState)
        If (dockManagerState IsNot Nothing) Then
            For Each dockPanel As DockPanel In BaseForm.CurrentFrmMain.DockManager.Panels
                Dim dockPanelState As DockPanelState = Nothing
                dockManagerState.DockPanel.TryGetValue(dockPanel.Name, dockPanelState)

                If (dockPanelState IsNot Nothing) Then
                    dockPanel.Dock = dockPanelState.Dock
                    dockPanel.Size = dockPanelState.Size
                    dockPanel.FloatLocation = dockPanelState.FloatLocation
                    dockPanel.FloatSize = dockPanelState.FloatSize
                    dockPanel.OriginalSize = dockPanelState.OriginalSize
                    dockPanel.Bounds = dockPanelState.Bounds
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Stores a per-panel snapshot of the current layout in _CurrentDockManagerState.
    ''' </summary>
    Friend Sub CaptureDockManagerState2()
        _CurrentDockManagerState = ExportDockManagerState()
    End Sub

    Friend Sub RestaureDockManagerState2()
        For Each dockPanel As DockPanel In BaseForm.CurrentFrmMain.DockManager.Panels
        Next

        Dim dockManagerState As DockManagerState = _CurrentDockManagerState
    End Sub

    ''' <summary>
    ''' Builds one DockPanelState per panel, keyed by the panel's Name, from its dock, size, float
    ''' location and size, original size and bounds.
    ''' </summary>
    Private Function ExportDockManagerState() As DockManagerState
        Dim dockManagerState As New DockManagerState()

        For Each dockPanel As DockPanel In BaseForm.CurrentFrmMain.DockManager.Panels
            Dim dockPanelState As New DockPanelState()
            dockPanelState.Dock = dockPanel.Dock
            dockPanelState.Size = dockPanel.Size
            dockPanelState.FloatLocation = dockPanel.FloatLocation
            dockPanelState.FloatSize = dockPanel.FloatSize
            dockPanelState.OriginalSize = dockPanel.OriginalSize
            dockPanelState.Bounds = dockPanel.Bounds
            dockManagerState.DockPanel.Add(dockPanel.Name, dockPanelState)
        Next

        Return dockManagerState
    End Function

    Friend Sub SaveUserUIConfigDockManager2()
    End Sub

    ''' <summary>
    ''' Closing is cancelled and the panel hidden instead, so it stays in the DockManager and can be
    ''' shown again.
    ''' </summary>
    Private Sub DockPanelCode_ClosingPanel(sender As Object, e As DockPanelCancelEventArgs) Handles DockPanelCode.ClosingPanel
        e.Cancel = True
        Try
            Me.DockPanelCode.Visibility = DockVisibility.Hidden
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Start"
    ''' <summary>
    ''' The form registers itself first because the layout methods reach the main form through
    ''' BaseForm.CurrentFrmMain. The user UI config is restored before Start, and the tooltip
    ''' localisation runs even in design mode, its errors ignored.
    ''' </summary>
    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        BaseForm.CurrentFrmMain = Me
        If Not MyBase.DesignMode Then
            Me.HideAllDocks()
            AddHandler Me.RibbonControl.Manager.HighlightedLinkChanged, AddressOf RibbonHighlightedLinkChanged
            Me.Text = Tools.Various.FormatedOENameWithVersion
            Me.RibbonControl.Manager.UseAltKeyForMenu = False
            Me.RibbonControl.Manager.UseF10KeyForMenu = False
            Me.RibbonVisibility = DevExpress.XtraBars.Ribbon.RibbonVisibility.Visible
            Me.WindowState = FormWindowState.Maximized

            UpdateBBIAppLikeColor()

            RestaureUserUIConfig()

            Start()
        End If

        Try
            Tools.Frm.FixBarTooltipsLocalization(CtldXSiteMap.Bar3)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The timers start only once the window is shown, so their first tick finds a visible form.
    ''' </summary>
    Private Sub FrmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.TimerStart.Enabled = True
        Me.TimerError.Enabled = True

    End Sub

    ''' <summary>
    ''' Prepares the interface at startup: splash text, the checked language button, the ribbon
    ''' items, a placeholder label filling the element map panel, and hidden project buttons.
    ''' </summary>
    Friend Sub Start()
        ' DOIT être le plus rapide possible
        Tools.Frm.SplashSetText(My.Resources.Text.Other._0025)
        CheckAppLanguages()

        ' Every ribbon part is initialised before any of them binds its events.
        LoadRibbonItemCore()

        Dim lblMap As New System.Windows.Forms.Label
        lblMap.BackColor = Color.FromArgb(247, 242, 245)
        lblMap.Text = My.Resources.Text.Control._0184
        lblMap.Visible = True
        lblMap.Dock = DockStyle.Fill
        lblMap.TextAlign = ContentAlignment.MiddleCenter
        lblMap.AutoSize = False
        lblMap.Font = New Drawing.Font(lblMap.Font, FontStyle.Italic)
        Me.DockPanelElementMap.ControlContainer.Controls.Add(lblMap)
        lblMap.ForeColor = Color.Black

        Me.ProjectButtonsVisibility(False)


    End Sub
    ''' <summary>
    ''' Runs once, as the timer is disabled first. TopMost is set only while the welcome page opens
    ''' so the window comes to the front, then any project to open at start is opened and a start
    ''' event is tracked.
    ''' </summary>
    Private Sub TimerStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerStart.Tick
        Me.TimerStart.Enabled = False
        Me.TopMost = True
        Me.Activate()

        ' Open the page
        WebApp.FrmWebApp.Open(WebApp.CtlWebApp.AppPage.Welcome)
        Me.TopMost = False


        AutoOpenProject()

        Tools.Various.GanalyticsTracking(Tools.Various.EnuGTrackMode.Start, "")

    End Sub

    Private Sub TimerCheckVersion_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerCheckVersion.Tick
        ' Once per start: the timer is disabled first. An unknown version (Nothing) is no newer one.
        Me.TimerCheckVersion.Enabled = False
        Dim lastVersion As Version = WebApp.WebServices.Versions.GetLastVersion()
        Tools.Common.NewVersionAvailable = lastVersion IsNot Nothing AndAlso lastVersion > Tools.Various.GetOEVersion()
    End Sub

#End Region
    ''' <summary>
    ''' Opens the project path set for start only when the file is valid and its extension is ".ope"
    ''' in any letter case; the path is cleared whether it opened or not, so it is handled once.
    ''' </summary>
    Private Sub AutoOpenProject()
        If Not String.IsNullOrEmpty(Tools.Common.AutoOpenProject) Then
            Dim File As New OEIO.FileInfo(Tools.Common.AutoOpenProject, True, True)
            If CBool(File.IsValide) AndAlso
                       File.Extension(True, True).ToLower.Equals(".ope") Then
                WebSite.WebSite.Open(File.FullName(True, True), False)
            End If
            Tools.Common.AutoOpenProject = String.Empty
        End If


    End Sub

    ''' <summary>
    ''' Sets the app-like button's text colour for the two named skins; any other skin keeps the
    ''' current colour.
    ''' </summary>
    Friend Sub UpdateBBIAppLikeColor()
        Select Case Me.LookAndFeel.ActiveSkinName
            Case "ZendeNix"
                BBIAppLike.Appearance.ForeColor = System.Drawing.Color.Black
            Case "DrabeVia"
                BBIAppLike.Appearance.ForeColor = System.Drawing.Color.White
        End Select
    End Sub

    Private Sub LoadRibbonItemCore()
        Forms.RibbonCore.App.All.Init()
        Forms.RibbonCore.RPProject.All.Init()
        Forms.RibbonCore.RPPage.All.Init()
        Forms.RibbonCore.RPSelection.All.Init()
        Forms.RibbonCore.RPStyles.All.Init()

        Forms.RibbonCore.App.All.BindEvents()
        Forms.RibbonCore.RPProject.All.BindEvents()
        Forms.RibbonCore.RPPage.All.BindEvents()
        Forms.RibbonCore.RPSelection.All.BindEvents()
        Forms.RibbonCore.RPStyles.All.BindEvents()

    End Sub

    ''' <summary>
    ''' Checks the language button matching the configured culture; a culture other than "fr" or
    ''' "en" checks none.
    ''' </summary>
    Private Sub CheckAppLanguages()
        Select Case Tools.Common.ApplicationConfig.Culture
            Case "fr"
                Me.BSIAppLanguagesFR.Down = True
            Case "en"
                Me.BSIAppLanguagesEN.Down = True
        End Select

    End Sub
    ''' <summary>
    ''' For a highlighted link inside a menu, shows the item's SuperTip, or one built from its Hint
    ''' and glyph, beside the link: the screen top-left moves right by the link width and up by its
    ''' height, so a 120x20 link at (100, 200) puts the tip at (220, 180). Highlights outside menus
    ''' hide the hint.
    ''' </summary>
    Private Sub RibbonHighlightedLinkChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.HighlightedLinkChangedEventArgs)
        If e.Link IsNot Nothing AndAlso e.Link.IsLinkInMenu AndAlso e.Link.Item IsNot Nothing Then
            Dim tip As DevExpress.Utils.SuperToolTip = Nothing
            If e.Link.Item.SuperTip IsNot Nothing Then
                tip = e.Link.Item.SuperTip
            ElseIf Not String.IsNullOrEmpty(e.Link.Item.Hint) Then
                tip = New DevExpress.Utils.SuperToolTip()
                tip.Items.Add(e.Link.Item.Hint).Image = e.Link.Glyph
            End If
            If tip IsNot Nothing Then
                Dim p As New Point(e.Link.ScreenBounds.X, e.Link.ScreenBounds.Y)
                p.X += e.Link.Bounds.Width
                p.Y -= e.Link.Bounds.Height
                Dim info As New DevExpress.Utils.ToolTipControlInfo(Control.MousePosition, "")
                info.SuperTip = tip
                info.ToolTipPosition = p
                Me.ToolTipCPM.ShowHint(info)
            End If
        Else
            Me.ToolTipCPM.HideHint()
        End If
    End Sub

End Class
End Namespace
