' A toolbox lists element types as navbar items grouped by category, and shows an italic message
' label in their place when no page editor is open. Showing the control runs StartSelect, which
' chooses between UserActivate and UserDesactivate. LoadElements syncs the items with the
' in-memory element list, matching them by type full name, and disposes items whose type is no
' longer found. Pressing a link stores the item's name as shared drag data. Dragging sets a flag
' that the timer tick clears after a drop.
Imports DevExpress.XtraNavBar

Namespace Controls
Friend NotInheritable Class CtlToolsBox
    Inherits DevExpress.XtraEditors.XtraUserControl

#Region "Private properties"
    ''' <summary>
    ''' Set to True on each drag query except a drop, and reset only by the timer tick, so it stays
    ''' True while a drop is being handled.
    ''' </summary>
    Private _DragToolsBoxIsActivated As Boolean
    ''' <summary>
    ''' Created here but configured and added in Load; UserDesactivate shows it in place of the
    ''' navbar.
    ''' </summary>
    Private _DesactivatedLabel As New Label
#End Region

#Region "Public properties"
    ''' <summary>
    ''' Returns True if an item is dragged from toolbox
    ''' </summary>
    Public ReadOnly Property DragToolsBoxIsActivated() As Boolean
        Get
            Return _DragToolsBoxIsActivated
        End Get
    End Property
#End Region

    Private Sub CtlToolsBox_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            StartSelect()
        End If
    End Sub

    Friend Sub StartSelect()
        '//Je vérifie d'abord si le composant n'est pas visible alors je sort
        '//ceci est fait pour ne pas lancé le composant si il est caché par devextream lorsq'un tab est créé ou selectionné
        If (Me.Visible = False) Then Return

        '//Si aucune page active je met le CtlToolsBox en mode unselectable
        If BaseForm.CurrentFrmPageEdit Is Nothing Then
            UserDesactivate(My.Resources.Text.Control._0184)
            Exit Sub
        End If
        ' Reached only when a page editor is current.
        UserActivate()
    End Sub

    Private Sub CtlToolsBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '// Init Desactivate label
        _DesactivatedLabel.Dock = DockStyle.Fill
        _DesactivatedLabel.TextAlign = ContentAlignment.MiddleCenter
        _DesactivatedLabel.AutoSize = False
        _DesactivatedLabel.Font = New Font(_DesactivatedLabel.Font, FontStyle.Italic)
        ' It is added after the designer's controls, so UserDesactivate must call BringToFront to
        ' put it above the navbar.
        Me.Controls.Add(_DesactivatedLabel)
        ' Black text is forced only for the skin named Sharp; other skins keep the label's default
        ' colour.
        If String.Equals(LookAndFeel.ActiveSkinName, "Sharp") Then
            _DesactivatedLabel.ForeColor = Color.Black
        End If
        ' Starts deactivated with no message; StartSelect replaces this once the control becomes
        ' visible.
        UserDesactivate("")
    End Sub

    Friend Sub UserDesactivate(ByVal Msg As String)
        NavBarControl.Visible = False
        _DesactivatedLabel.Text = Msg
        _DesactivatedLabel.Visible = True
        _DesactivatedLabel.BringToFront()
    End Sub

    Friend Sub UserActivate()
        '// I didn't use NavBarControl.Name Because this call hide...
        If NavBarControl.Visible = False Then NavBarControl.Visible = True
        If _DesactivatedLabel.Visible = True Then _DesactivatedLabel.Visible = False
    End Sub


    Friend Sub LoadElements()
        ' Items are keyed by the type's full name, because AddItem sets Item.Name to
        ' Type.FullName, so this lookup finds earlier entries.
        For Each ItemControl As WebElement.Common.ElementItem In Tools.Common.MemoryElements.ElementsItems
            Dim NavBarItem As NavBarItem = NavBarItemExist(ItemControl.Type.FullName)
            If NavBarItem Is Nothing Then
                AddItem(ItemControl)
            Else
                UpdateItem(NavBarItem, ItemControl)
            End If
        Next

        '//I viens de mettre à jour le toolboxe
        '//Je vais donc vérifié que chaque items est bien toujours valide car un type pourrait avoir été supprimé et recompilé
        Dim index As Integer = 0
        ' The index advances only when an item is kept, relying on Dispose removing the item from
        ' Items so that the next item shifts into the same slot. With three items where the second
        ' is stale, the indexes visited are 0, 1, 1.
        While index <= NavBarControl.Items.Count - 1
            Dim Item As NavBarItem = NavBarControl.Items(index)
            If Tools.Common.MemoryElements.FindControlByTypeName(Item.Name) Is Nothing Then
                Item.Dispose()
            Else
                index += 1
            End If
        End While
    End Sub

    Friend Sub StartFocus()
        NavBarControl.Focus()
    End Sub

    ''' <summary>
    ''' Any exception from the name indexer is mapped to Nothing, so callers treat the item as
    ''' absent.
    ''' </summary>
    Private Function NavBarItemExist(ByVal ItemName As String) As NavBarItem
        Try
            Return NavBarControl.Items(ItemName)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Overloads Sub UpdateItem(ByVal Item As NavBarItem, ByVal ElementItem As WebElement.Common.ElementItem)
        Item.Caption = ElementItem.ElementInfo.ToolBoxCaption
        ' The hint is the caption in bold, then the description, then a fixed resource line, the
        ' same format that AddItem builds.
        Item.Hint = "<b>" & ElementItem.ElementInfo.ToolBoxCaption & "</b>" & vbNewLine & ElementItem.ElementInfo.ToolBoxDescription & vbNewLine & My.Resources.Text.Control._0125
        Item.SmallImage = ElementItem.ElementInfo.ToolBoxIco
    End Sub

    Private Sub AddItem(ByVal ElementItem As WebElement.Common.ElementItem)
        Dim TypeName As String = ElementItem.Type.FullName
        Dim ElementCaption As String = ElementItem.ElementInfo.ToolBoxCaption
        Dim GroupName As String = ElementItem.ElementInfo.GroupName
        Dim GroupCaption As String = ElementItem.ElementInfo.ToolBoxGroupCaption
        Dim ElementImage As Image = ElementItem.ElementInfo.ToolBoxIco
        Dim Description As String = ElementItem.ElementInfo.ToolBoxDescription

        ' Empty strings become Nothing, so a single Is Nothing check covers both cases below.
        If String.IsNullOrEmpty(GroupName) Then GroupName = Nothing
        If String.IsNullOrEmpty(GroupCaption) Then GroupCaption = Nothing

        Dim Item As NavBarItem = NavBarControl.Items.Add
        Item.Caption = ElementCaption
        Item.Name = TypeName
        Item.Hint = "<b>" & ElementCaption & "</b>" & vbNewLine & Description & vbNewLine & My.Resources.Text.Control._0125
        If ElementImage Is Nothing Then
            ' With no icon, the item falls back to image index 0 of the control's image list.
            Item.SmallImageIndex = 0
        Else
            ' Cloning gives the item its own Image instance instead of sharing the element's.
            Item.SmallImage = CType(ElementImage.Clone, Image)
        End If

        If GroupName Is Nothing Then
            ' Without a group name, the item joins whichever group is active at that moment.
            NavBarControl.ActiveGroup.ItemLinks.Add(Item)
        Else
            ' A failed lookup is taken to mean the group is missing; the group is then created
            ' with this name and optional caption, and the lookup is repeated.
            Try
                NavBarControl.Groups(GroupName).ItemLinks.Add(Item)
            Catch ex As Exception
                Dim Group As NavBarGroup = NavBarControl.Groups.Add
                Group.Name = GroupName
                If GroupCaption IsNot Nothing Then Group.Caption = GroupCaption
                NavBarControl.Groups(GroupName).ItemLinks.Add(Item)
            End Try
        End If
    End Sub

    Private Sub NavBarControl_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NavBarControl.Click
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub

        Dim NavBar As NavBarControl = CType(sender, NavBarControl)
        Dim Hit As NavBarHitInfo = NavBar.CalcHitInfo(e.Location)

        ' A left click on a group caption toggles that group between expanded and collapsed.
        If (Hit.InGroupCaption = True) Then
            If (Hit.Group.Expanded = True) Then
                Hit.Group.Expanded = False
            Else
                Hit.Group.Expanded = True
            End If
        End If
    End Sub

    Private Sub NavBarControl_LinkPressed(ByVal sender As Object, ByVal e As NavBarLinkEventArgs) Handles NavBarControl.LinkPressed
        ' The pressed item's name, which is the element type's full name, becomes the shared drag
        ' data for the drop target.
        Tools.Common.ToolsBoxDragData = e.Link.ItemName
    End Sub

    Private Sub NavBarControl_QueryContinueDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryContinueDragEventArgs) Handles NavBarControl.QueryContinueDrag
        Select Case e.Action
            Case DragAction.Drop
                ' On a drop, the current editor's active element is unselected, but only if an
                ' editor exists.
                If (BaseForm.CurrentFrmPageEdit Is Nothing = False) Then BaseForm.CurrentFrmPageEdit.ToJS.UnSelectActiveWET()
                TimerCancelDrag.Start()
            Case Else
                _DragToolsBoxIsActivated = True
        End Select
    End Sub

    ''' <summary>
    ''' The tick ends the drag state and stops the timer, so it fires once per drop.
    ''' </summary>
    Private Sub TimerCancelDrag_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerCancelDrag.Tick
        _DragToolsBoxIsActivated = False
        TimerCancelDrag.Stop()
    End Sub

End Class
End Namespace
