' A tool-box control that lists the elements of the in-memory element catalog in a DevExpress nav
' bar, grouped by each element's group, and lets the user drag them into the current page editor.
' A browser panel beside the list shows a gauge for the editor's GLScore. Load builds the tooltip,
' the deactivation label and the browser. Showing the control calls StartSelect, which either
' activates the list and refreshes the gauge or shows a message when no page editor is open.
' Dragging works through shared state: LinkPressed stores the element name in
' Tools.Common.ToolsBoxDragData, and QueryContinueDrag with TimerCancelDrag sets and clears the
' editor's DragToolsBoxIsActivated flag.
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraNavBar.ViewInfo
Imports DevExpress.XtraEditors
Imports zenleTro.WebElement
Imports DevExpress.Utils

Namespace Controls
Friend NotInheritable Class CtlToolsBox

    ''' <summary>
    ''' Re-checks the editor state each time the control becomes visible. Hiding the control does
    ''' nothing.
    ''' </summary>
    Private Sub CtlToolsBox_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then StartSelect()
    End Sub

    Private ReadOnly Property CtlBrowser As CtlBrowser
        Get
            Return _CtlBrowser
        End Get
    End Property

    ''' <summary>
    ''' StartSelect is Friend and can be called from outside while the control is hidden, so the
    ''' visibility guard is repeated here. When no page editor is open, the label shows the message
    ''' and the gauge is not touched.
    ''' </summary>
    Friend Sub StartSelect()

        If Not Visible Then Exit Sub

        Dim pageEdit = BaseForm.CurrentFrmPageEdit

        If pageEdit Is Nothing Then
            UserDesactivate(My.Resources.Text.Control._0184)
            Exit Sub
        End If


        UserActivate()
        UpdateGauge()

    End Sub


    ''' <summary>
    ''' Each missing piece makes this method exit silently. The second panel is shown only when the
    ''' config does not set DisablePririRio and the page is not a template. The script runs only if
    ''' the panel is expanded, the browser is initialized and the score differs from _GLScore.
    ''' Example: the cache holds 0 and the editor score is 72, so UpdateValue(72) is sent and 72 is
    ''' cached; a second call with 72 sends nothing.
    ''' </summary>
    Friend Sub UpdateGauge()
        Try
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub
            If BaseForm.CurrentFrmPageEdit.PageConnection.Page Is Nothing Then Exit Sub
            If Tools.Common.ExpertSiteConfig Is Nothing Then Exit Sub
            If CtlBrowser Is Nothing Then Exit Sub
            If SplitContainerControl Is Nothing Then Exit Sub

            If Not Tools.Common.ExpertSiteConfig.DisablePririRio AndAlso Not BaseForm.CurrentFrmPageEdit.PageConnection.Page.IsTemplate Then
                SplitContainerControl.PanelVisibility = SplitPanelVisibility.Both
                If Not SplitContainerControl.Collapsed Then
                    If _GLScore <> BaseForm.CurrentFrmPageEdit.GLScore Then
                        If CtlBrowser.IsBrowserInitialized Then
                            ' The cache is updated only when the script is actually sent. A change
                            ' that arrives before the browser is initialized is therefore retried
                            ' on a later call.
                            _GLScore = BaseForm.CurrentFrmPageEdit.GLScore
                            CtlBrowser.InvokeScript(String.Format("UpdateValue({0})", BaseForm.CurrentFrmPageEdit.GLScore))
                        End If
                    End If
                End If
            Else
                SplitContainerControl.PanelVisibility = SplitPanelVisibility.Panel1
            End If

        Catch ex As Exception
            ' Failures are captured and reported, not rethrown, so a gauge problem never breaks
            ' the caller.
            OEBug.Capture(ex, True, True, "")
        End Try

    End Sub

    ''' <summary>
    ''' Holds the browser created in Load. It stays Nothing in design mode, so CtlBrowser returns
    ''' Nothing and UpdateGauge exits early.
    ''' </summary>
    Private _CtlBrowser As Object

    Private Sub CtlToolsBox_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' One SuperToolTip instance is shared by every item; CreateNavBarItemSuperToolTip sets it
        ' up again before each display.
        _NavBarItemSuperToolTip = New SuperToolTip
        _NavBarItemSuperToolTip.MaxWidth = 180
        _NavBarItemSuperToolTip.Padding = New Windows.Forms.Padding(5)
        _NavBarItemSuperToolTip.AllowHtmlText = DevExpress.Utils.DefaultBoolean.True
        ' Paints the 160x1 bitmap white once.
        System.Drawing.Graphics.FromImage(_EmptySmallPicture).Clear(System.Drawing.Color.White)

        MyBase.TabStop = False

        _DesactivatedLabel.Dock = DockStyle.Fill
        _DesactivatedLabel.TextAlign = ContentAlignment.MiddleCenter
        _DesactivatedLabel.AutoSize = False
        _DesactivatedLabel.Font = New Font(_DesactivatedLabel.Font, FontStyle.Italic)

        MyBase.Controls.Add(_DesactivatedLabel)

        ' The control starts deactivated with an empty message until StartSelect decides what to
        ' show.
        UserDesactivate("")

        If Not IsInDesignMode Then
            ' The browser loads Gauge\Result.htm from the HTML edit path and receives a FromJs
            ' instance along with it.
            _CtlBrowser = New CtlBrowser(New CtlBrowser.BrowserSettings,
                                        WebElement.Utils.HTMLEditPath(True) & "\Gauge\Result.htm",
                                        New FromJs)
            _CtlBrowser.Dock = DockStyle.Fill
            SplitContainerControl.Panel2.Controls.Add(_CtlBrowser)
        End If

        SplitContainerControl.SplitterPosition = 145

    End Sub

    ''' <summary>
    ''' Hides the nav bar and places the label, filling the control, on top with the given text.
    ''' </summary>
    Friend Sub UserDesactivate(msg As String)

        Me.NavBarControl.Visible = False
        _DesactivatedLabel.Text = msg
        _DesactivatedLabel.Visible = True
        _DesactivatedLabel.BringToFront()

    End Sub

    ''' <summary>
    ''' Changes visibility only when needed, so calling it repeatedly is harmless.
    ''' </summary>
    Friend Sub UserActivate()

        If Not Me.NavBarControl.Visible Then Me.NavBarControl.Visible = True
        If _DesactivatedLabel.Visible Then _DesactivatedLabel.Visible = False

    End Sub


    ''' <summary>
    ''' Matches the group's Name exactly (case-sensitive) and returns its Caption. If no group
    ''' matches, the input is returned unchanged.
    ''' </summary>
    Friend Function FindGroupName(name As String) As String
        For Each nbg As NavBarGroup In NavBarControl.Groups
            If nbg.Name.Equals(name) Then Return nbg.Caption
        Next
        ' Si element supprimé...
        Return name

    End Function

    ''' <summary>
    ''' Synchronises the nav bar with the catalog in two passes. The first adds or updates every
    ''' non-obsolete element, keyed by its type's full name, which becomes the item's Name. The
    ''' second removes items whose element is gone or now obsolete.
    ''' </summary>
    Friend Sub LoadElements()

        Dim navBarItem As NavBarItem
        Dim index As Integer

        ' Make sure the ToolsBox is visible
        Me.NavBarControl.Visible = True

        ' Groups hidden elsewhere are shown again before items are refreshed.
        For Each nbg As NavBarGroup In NavBarControl.Groups
            nbg.Visible = True
        Next

        ' ******************************************************
        '  On ajoute les ToolsBox items 

        For Each elementItem As WebElement.Common.ElementItem In Tools.Common.MemoryElements.ElementsItems
            If elementItem.Obsolete = False Then

                navBarItem = NavBarItemExist(elementItem.Type.FullName)
                If navBarItem Is Nothing Then
                    AddItem(elementItem)
                Else
                    UpdateItem(navBarItem, elementItem)
                End If

            End If
        Next

        ' Suppression des zone a etre supprimé..
        index = 0
        ' The index advances only when an item is kept. The loop relies on Dispose taking the item
        ' out of Items, so the next item moves into the same index and must not be skipped.
        Do While index <= NavBarControl.Items.Count - 1

            navBarItem = Me.NavBarControl.Items.Item(index)
            ' Search if Control Exist in Plus directory...
            Dim el As WebElement.Common.ElementItem = Tools.Common.MemoryElements.FindControlByTypeName(navBarItem.Name)

            If el Is Nothing OrElse el.Obsolete Then
                navBarItem.Dispose()
            Else
                index += 1
            End If

        Loop

    End Sub


    Friend Sub StartFocus()

        ' Le control focus, active le drag and drop...
        Me.NavBarControl.Focus()

    End Sub

#Region "Drag And Drop"

    ''' <summary>
    ''' Looks an item up by Name. Any exception from the indexer is treated as "not present".
    ''' </summary>
    Private Function NavBarItemExist(itemName As String) As NavBarItem
        Try
            Return Me.NavBarControl.Items.Item(itemName)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Refreshes an existing item in place, so its group placement is kept while its icon, tag and
    ''' caption follow the catalog.
    ''' </summary>
    Private Sub UpdateItem(item As NavBarItem, elementItem As WebElement.Common.ElementItem)
        item.Visible = True
        item.Hint = " "

        item.SmallImage = elementItem.ElementInfo.ToolBoxIco
        item.Tag = elementItem

        AddItemCaption(item, elementItem, elementItem.ElementInfo.UserInfos.CurrentCaption)
    End Sub

    ''' <summary>
    ''' Generic elements get a prefix. New ones get "N) " and an orange-red colour; the others get
    ''' "D) " and the nav bar's default colour, so an element that stops being new loses the
    ''' highlight on the next refresh. Non-generic items only get the caption, and their colour is
    ''' left as it is.
    ''' </summary>
    Private Sub AddItemCaption(item As NavBarItem, elementItem As WebElement.Common.ElementItem, caption As String)

        If elementItem.IsGeneric Then
            If elementItem.IsNew Then
                item.Appearance.ForeColor = System.Drawing.Color.FromArgb(238, 83, 21)
                item.Caption = String.Format("N) {0}", caption)
            Else
                item.Appearance.ForeColor = NavBarControl.Appearance.Item.ForeColor
                item.Caption = String.Format("D) {0}", caption)
            End If
        Else
            item.Caption = caption
        End If


    End Sub


    Private Sub AddItem(elementItem As WebElement.Common.ElementItem)

        Dim elementName As String = elementItem.Type.FullName
        Dim caption As String = elementItem.ElementInfo.UserInfos.CurrentCaption
        Dim group As String = elementItem.ElementInfo.UserInfos.CurrentGroup
        Dim ico As Image = elementItem.ElementInfo.ToolBoxIco


        ' An empty group is treated as no group, so the item goes into the currently active group.
        If String.IsNullOrEmpty(group) Then group = Nothing

        Dim navBarItem As NavBarItem = Me.NavBarControl.Items.Add
        navBarItem.Name = elementName

        navBarItem.Hint = " "

        navBarItem.Tag = elementItem
        AddItemCaption(navBarItem, elementItem, caption)

        ' With no icon, image index 0 is used; otherwise the icon is cloned for the item.
        If ico Is Nothing Then
            navBarItem.SmallImageIndex = 0
        Else
            navBarItem.SmallImage = DirectCast(ico.Clone, Image)
        End If

        If group Is Nothing Then
            Me.NavBarControl.ActiveGroup.ItemLinks.Add(navBarItem)
        Else
            ' A failed group lookup means the group does not exist yet. Example: group "Forms" is
            ' absent, so a group with Name and Caption "Forms" is created and the item is linked
            ' to it.
            Try
                Me.NavBarControl.Groups(group).ItemLinks.Add(navBarItem)
            Catch ex As Exception
                ' Rajoute un  nav bar group
                Dim navBarGroup As NavBarGroup = NavBarControl.Groups.Add
                navBarGroup.Name = group
                navBarGroup.Caption = group
                Me.NavBarControl.Groups(group).ItemLinks.Add(navBarItem)

            End Try
        End If
    End Sub


    ''' <summary>
    ''' A left click on a group caption, but not on the group's button, toggles whether the group is
    ''' expanded.
    ''' </summary>
    Private Sub NavBarControl_Click(sender As Object, e As MouseEventArgs) Handles NavBarControl.Click

        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim info As NavBarHitInfo
            info = DirectCast(sender, NavBarControl).CalcHitInfo(e.Location)
            If info.InGroupCaption And Not info.InGroupButton Then

                If info.Group.Expanded Then
                    info.Group.Expanded = False
                Else
                    info.Group.Expanded = True
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Records the pressed item's name (the element's type full name) in shared state for the drop
    ''' target to read.
    ''' </summary>
    Private Sub NavBarControl_LinkPressed(sender As Object, e As NavBarLinkEventArgs) Handles NavBarControl.LinkPressed

        Tools.Common.ToolsBoxDragData = e.Link.ItemName

    End Sub

    ''' <summary>
    ''' While the drag continues, the editor's flag is raised once. On drop, the timer is started
    ''' and clears the flag on its next tick, so it is reset even if handling the drop fails.
    ''' </summary>
    Private Sub NavBarControl_QueryContinueDrag(ByVal sender As Object, ByVal e As QueryContinueDragEventArgs) Handles NavBarControl.QueryContinueDrag
        Select Case e.Action
            Case DragAction.Drop
                ' Le drop vient d'etre fait       
                ' Dans le cas ou l'on fait une erreur lors du drop par exemple...
                TimerCancelDrag.Start()

            Case Else
                If BaseForm.CurrentFrmPageEdit IsNot Nothing AndAlso BaseForm.CurrentFrmPageEdit.DragToolsBoxIsActivated = False Then BaseForm.CurrentFrmPageEdit.DragToolsBoxIsActivated = True

        End Select
    End Sub

    ''' <summary>
    ''' The timer is stopped first, so it fires only once per drop.
    ''' </summary>
    Private Sub TimerCancelDrag_Tick(sender As Object, e As EventArgs) Handles TimerCancelDrag.Tick

        ' Dans le cas ou l'on fait une erreur lors du drop par exemple...

        TimerCancelDrag.Stop()
        If BaseForm.CurrentFrmPageEdit Is Nothing = False Then BaseForm.CurrentFrmPageEdit.DragToolsBoxIsActivated = False

    End Sub

#End Region

    Private Sub BBIAddElement_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIAddElement.ItemClick
        WebApp.FrmWebApp.Open(WebApp.CtlWebApp.AppPage.ElemsStore)
    End Sub

    ''' <summary>
    ''' Starts ElementEditor.exe with the culture as the first argument. When a global configuration
    ''' exists, the Common\Elements folder under the local root is appended in quotes, so spaces in
    ''' the path stay one argument.
    ''' </summary>
    Private Sub BBICreate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBICreate.ItemClick
        Dim obj As New Process
        With obj.StartInfo
            .WindowStyle = ProcessWindowStyle.Normal
            .FileName = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Application, "", "ElementEditor.exe")
            If Tools.Common.GlobalConfiguration Is Nothing Then
                .Arguments = Tools.Common.ApplicationConfig.Culture
            Else
                .Arguments = Tools.Common.ApplicationConfig.Culture & " """ & OEIO.Path.Combine(Tools.Common.GlobalConfiguration.LocalRootPath, "Common\Elements", True, True) & """"
            End If
        End With
        obj.Start()

    End Sub

    Private _NavBarItemSuperToolTip As SuperToolTip
    ''' <summary>
    ''' Builds the tooltip content for one element. The title is the caption, and the image is the
    ''' medium picture or a fallback when it is missing. The footer holds the description, then an
    ''' author line when an author is set, then a fixed resource line, all as HTML markup. Setup
    ''' replaces whatever the shared instance showed before.
    ''' </summary>
    Private Function CreateNavBarItemSuperToolTip(elementItem As WebElement.Common.ElementItem) As SuperToolTip

        Dim superTooTipSetupArgs As New SuperToolTipSetupArgs

        superTooTipSetupArgs.Title.Text = elementItem.ElementInfo.UserInfos.CurrentCaption
        If elementItem.ElementInfo.MediumPicture Is Nothing Then
            superTooTipSetupArgs.Contents.Image = My.Resources.Image.Common.EmptyElementSmallPicture
        Else
            superTooTipSetupArgs.Contents.Image = elementItem.ElementInfo.MediumPicture
        End If
        superTooTipSetupArgs.Contents.AllowHtmlText = CType(-1, DevExpress.Utils.DefaultBoolean)

        Dim contents As String = String.Empty

        If String.IsNullOrEmpty(elementItem.ElementInfo.UserInfos.CurrentDescription) = False Then contents = elementItem.ElementInfo.UserInfos.CurrentDescription
        If String.IsNullOrEmpty(elementItem.ElementInfo.UserInfos.CurrentAuthor) = False Then contents &= "<size=-1><br><u>" & My.Resources.Text.Control._0285 & "</u> : " & elementItem.ElementInfo.UserInfos.CurrentAuthor & "</size>"
        contents &= "<size=-1><br>" & My.Resources.Text.Control._0125 & "</size>"
        ' If Arial cannot be created, the footer falls back to Microsoft Sans Serif.
        Try
            superTooTipSetupArgs.Footer.Font = New Font("Arial", 9, FontStyle.Regular)
        Catch
            superTooTipSetupArgs.Footer.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
        End Try

        superTooTipSetupArgs.Footer.Text = contents

        _NavBarItemSuperToolTip.Setup(superTooTipSetupArgs)
        _NavBarItemSuperToolTip.AllowHtmlText = DevExpress.Utils.DefaultBoolean.True
        Return _NavBarItemSuperToolTip

    End Function

    ''' <summary>
    ''' A tooltip is built only when the hovered object is an item link whose Tag holds an element;
    ''' other hints are left alone.
    ''' </summary>
    Private Sub ToolTipController_BeforeShow(sender As Object, e As ToolTipControllerShowEventArgs) Handles ToolTipController.BeforeShow

        ' Si la navbar a plusieurs grand lignes..., SuperToolTip deja initialise ne fonctionne plus..
        ' Du coup, on initialise le super tooltip ici

        If e.SelectedControl Is NavBarControl AndAlso TypeOf e.SelectedObject Is NavBarHintInfo Then

            Dim nivBarHintInfo As NavBarHintInfo = DirectCast(e.SelectedObject, NavBarHintInfo)
            If nivBarHintInfo.ObjectType = NavBarHintObjectType.NavBarItemLink Then
                Dim nivBarItemLink As NavBarItemLink = DirectCast(nivBarHintInfo.HintObject, NavBarItemLink)
                If TypeOf (nivBarItemLink.Item.Tag) Is WebElement.Common.ElementItem Then
                    e.SuperTip = CreateNavBarItemSuperToolTip(DirectCast(nivBarItemLink.Item.Tag, WebElement.Common.ElementItem))
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Moves item tooltips 200 pixels left of the nav bar's left edge on screen, at the cursor's
    ''' height. Example: the nav bar starts at screen x 1000 and the cursor is at y 400, so the
    ''' tooltip is placed at (800, 400).
    ''' </summary>
    Private Sub ToolTipController_GetActiveObjectInfo(sender As Object, e As ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController.GetActiveObjectInfo
        If e.Info IsNot Nothing AndAlso e.Info.Object IsNot Nothing AndAlso e.SelectedControl Is NavBarControl AndAlso DirectCast(e.Info.Object, NavBarHintInfo).ObjectType = NavBarHintObjectType.NavBarItemLink Then
            Dim upperLeftCorner As Point = e.SelectedControl.PointToScreen(Point.Empty)
            Dim p As Point = New System.Drawing.Point(upperLeftCorner.X - 200, System.Windows.Forms.Cursor.Position.Y)
            e.Info.ToolTipPosition = p
        End If
    End Sub

    Private Sub BBIRefresh_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIRefresh.ItemClick
        LoadElements()
    End Sub

    ''' <summary>
    ''' White 160x1 bitmap, painted in Load.
    ''' </summary>
    Private _EmptySmallPicture As New Bitmap(160, 1)

    Private _DesactivatedLabel As New System.Windows.Forms.Label

    ''' <summary>
    ''' The last score sent to the gauge script. It starts at 0, so a page scoring 0 is not pushed
    ''' until the score changes.
    ''' </summary>
    Private _GLScore As Integer

    Public Sub New()
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Passed to CtlBrowser with the gauge page. It reads the current editor through BaseForm and
    ''' keeps no state of its own.
    ''' </summary>
    Private Class FromJs

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns 0 when no page editor is open.
        ''' </summary>
        Public Function FindPririRioCurrentScore() As Integer
            If BaseForm.CurrentFrmPageEdit IsNot Nothing Then
                Return BaseForm.CurrentFrmPageEdit.GLScore
            Else
                Return 0
            End If
        End Function

        ''' <summary>
        ''' Queues the work on the main form's thread with BeginInvoke and returns immediately. The
        ''' editor is checked again in _ShowPririRioResult because it may have closed in the
        ''' meantime.
        ''' </summary>
        Public Sub ShowPririRioResult()
            If BaseForm.CurrentFrmPageEdit IsNot Nothing Then
                BaseForm.CurrentFrmMain.BeginInvoke(New Action(AddressOf _ShowPririRioResult), Nothing)
            End If
        End Sub

        Private Sub _ShowPririRioResult()
            If BaseForm.CurrentFrmPageEdit IsNot Nothing Then BaseForm.CurrentFrmPageEdit.PririRioOpen()
        End Sub

        ''' <summary>
        ''' Returns three localized strings in a fixed order, so callers read them by position.
        ''' </summary>
        Public Function LocalizableText() As String()
            Return {My.Resources.Text.Control._0491, My.Resources.Text.Control._0492, My.Resources.Text.Control._0495}
        End Function

    End Class

End Class
End Namespace
