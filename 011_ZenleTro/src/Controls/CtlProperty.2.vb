' A property panel for the current page editor: it shows the editor's selection in a vertical
' property grid, lists every page element in a dropdown, and swaps the grid for an italic message
' label when there is nothing to edit. StartSelect runs each time the control becomes visible and
' picks what the grid edits: the Page for XBody, one element, or several at once. When an editor
' opens, the selected objects are copied into _OldSelectedObject. When a value then changes, that
' copy drives the snapshot or element-update calls and is cleared, so an update happens only after
' ShowingEditor has run first.
Imports DevExpress.XtraVerticalGrid.Events
Imports DevExpress.XtraVerticalGrid
Imports System.ComponentModel
Imports ZenleTro.WebElement
Imports ZenleTro.WebElement.Common
Imports ZenleTro.FCK
Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib
Imports System.Drawing
Imports ZenleTro.WebElement.Elements
Imports ZenleTro.Forms.FrmPageEdit
Imports ZenleTro.Tools

Namespace Controls
Friend NotInheritable Class CtlProperty

    ''' <summary>
    ''' Fills the whole control in place of LayoutControl2 whenever editing is unavailable; its
    ''' layout and font are set in Load.
    ''' </summary>
    Private _DesactivatedLabel As New Label
    Private _LastValue As Object
    ''' <summary>
    ''' Copy of the grid's selected objects, taken when an editor opens and reset to Nothing after
    ''' the next value change is handled.
    ''' </summary>
    Private _OldSelectedObject As Object()
    ''' <summary>
    ''' Dropdown entry pairing an element's ID and name with the object to edit; for XBody that
    ''' object is the Page, not the element.
    ''' </summary>
    Private Class ItemComboBoxElements

        Private _ID As String
        Private _Name As String
        Private _Element As Object

        Sub New(ByVal ID As String, ByVal Name As String, ByVal Element As Object)
            _ID = ID
            _Name = Name
            _Element = Element
        End Sub

        Friend Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                _Name = value
            End Set
        End Property

        Friend Property ID() As String
            Get
                Return _ID
            End Get
            Set(ByVal value As String)
                _ID = value
            End Set
        End Property

        Friend Property Element() As Object
            Get
                Return _Element
            End Get
            Set(ByVal value As Object)
                _Element = value
            End Set
        End Property

        ''' <summary>
        ''' For example, name "Header" and ID "Div3" give "Header (Div3)"; LoadDropDownElements
        ''' writes this text into the dropdown to show the current item.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name & " (" & ID & ")"
        End Function
    End Class

    Private Sub CtlProperty_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            StartSelect()
        End If
    End Sub

    Friend Sub StartSelect()

        ' Returns without changes while hidden; the VisibleChanged handler calls this again once
        ' the control is shown.
        If Me.Visible = False Then Exit Sub
        If BaseForm.CurrentFrmPageEdit Is Nothing Then


           UserDesactivate(My.Resources.Text.Control._0184)
            Exit Sub
        Else
            If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count = 0 Then
                UserDesactivate(My.Resources.Text.Control._0185)
                Exit Sub
            Else
                If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count = 1 Then
                    ' XBody stands for the page body, so both the dropdown entry and the grid
                    ' target the Page object itself.
                    If BaseForm.CurrentFrmPageEdit.Selected.Elements(0).ID.Equals("XBody") Then
                        Me.LoadDropDownElements(BaseForm.CurrentFrmPageEdit.PageConnection.Page, "XBody")
                        Me.PropertyGrid.SelectedObject = BaseForm.CurrentFrmPageEdit.PageConnection.Page
                    Else
                        Me.LoadDropDownElements(BaseForm.CurrentFrmPageEdit.PageConnection.Page, BaseForm.CurrentFrmPageEdit.Selected.Elements(0).ID)
                        Me.PropertyGrid.SelectedObject = BaseForm.CurrentFrmPageEdit.Selected.Elements(0)
                    End If
                Else
                    ' With several elements selected, no dropdown entry is shown and the grid
                    ' edits them all together through SelectedObjects.
                    Me.LoadDropDownElements(BaseForm.CurrentFrmPageEdit.PageConnection.Page, Nothing)
                    Me.PropertyGrid.SelectedObjects = BaseForm.CurrentFrmPageEdit.Selected.Elements.ToArray
                End If
            End If
        End If
        ' Rebuilds the grid rows for the new selection before the grid is made visible again.
        Me.PropertyGrid.RetrieveFields()
        UserActivate()


    End Sub

    Friend Sub UserDesactivate(ByVal Msg As String)

        Me.LayoutControl2.Visible = False
        Me._DesactivatedLabel.Text = Msg
        Me._DesactivatedLabel.Visible = True
        Me._DesactivatedLabel.BringToFront()

    End Sub

    Friend Sub UserActivate()

        If Me.LayoutControl2.Visible = False Then
            Me.LayoutControl2.Visible = True
        End If
        Me._DesactivatedLabel.Visible = False
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the page's element cache, setting the text to the entry whose ID
    ''' equals SelectedItemID. If no ID matches, the loop sets no text; Nothing clears it.
    ''' </summary>
    Private Sub LoadDropDownElements(ByVal Page As Page, Optional ByVal SelectedItemID As String = Nothing)
        Me.DropDownElements.Properties.Items.Clear()

        With Me.DropDownElements.Properties.Items
            Dim Item As CtlProperty.ItemComboBoxElements
            For Each Element As ElementBase In Page.AllElementsCache(False)


                If Element.ID = "XBody" Then
                    Item = New ItemComboBoxElements(Element.ID, Element.Name, Element.Page)
                Else
                    Item = New ItemComboBoxElements(Element.ID, Element.Name, Element)
                End If
                .Add(Item)
                If SelectedItemID = Element.ID Then
                    Me.DropDownElements.Text = Item.ToString
                End If
            Next
        End With
        If SelectedItemID Is Nothing Then
            Me.DropDownElements.Text = ""
        End If
    End Sub

    Public Sub New()
        Me.InitializeComponent()
        ' Applies the shared grid configuration once InitializeComponent has created the grid.
        PropertyGridConf.SetConf(Me.PropertyGrid)
    End Sub

    Private Sub CtlProperty_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        'Init Desactivated Label
        Me._DesactivatedLabel.Dock = DockStyle.Fill
        Me._DesactivatedLabel.TextAlign = ContentAlignment.MiddleCenter
        Me._DesactivatedLabel.AutoSize = False
        Me._DesactivatedLabel.Font = New Font(Me._DesactivatedLabel.Font, FontStyle.Italic)
        Me.Controls.Add(Me._DesactivatedLabel)

        'detect dark skin
        If String.Equals(LookAndFeel.ActiveSkinName, "Sharp") Then
            Me.PropertyDescriptionControl.Appearance.Caption.ForeColor = System.Drawing.Color.Black
            Me.PropertyDescriptionControl.Appearance.Description.ForeColor = System.Drawing.Color.Black
            Me._DesactivatedLabel.ForeColor = System.Drawing.Color.Black
        End If


        ' Starts with the grid hidden and an empty message until StartSelect activates it.
        Me.UserDesactivate("")
    End Sub

    Private Sub PropertyGrid_CellValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraVerticalGrid.Events.CellValueChangedEventArgs) Handles PropertyGrid.CellValueChanged

        ' Acts only when ShowingEditor stored a copy; clearing it afterwards makes each edit
        ' produce one update.
        If Not _OldSelectedObject Is Nothing Then
            If TypeOf Me.PropertyGrid.SelectedObject Is Page Then
                ' Records a BeforeEdit snapshot from the pre-edit page copy, then calls the other
                ' snapshot overload, then refreshes the page view.
                BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(_OldSelectedObject(0), SnapShoot.EnuSnapShootType.BeforeEdit)
                BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(SnapShoot.EnuSnapShootType.BeforeEdit)
                BaseForm.CurrentFrmPageEdit.RefreshPage()
            End If
            ' Only the first selected object's type is tested. The pre-edit copies, the edited
            ' object and the changed field name are then passed on so the page can update its
            ' elements.
            If TypeOf Me.PropertyGrid.SelectedObject Is ElementBase Then
                Dim List As New List(Of ElementBase)
                For Each Element As ElementBase In _OldSelectedObject
                    List.Add(Element)
                Next

                Various.PageUpdateElementByPropertyMode(List, Me.PropertyGrid.SelectedObject, e.Row.Properties.FieldName)
            End If

            _OldSelectedObject = Nothing
        End If


        ' Closes the in-place editor after each committed change.
        Me.PropertyGrid.HideEditor()

        
    End Sub

    Private Sub PropertyGrid_ShowingEditor(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PropertyGrid.ShowingEditor

        ' Copies the selection before editing, so that CellValueChanged receives the pre-edit
        ' state rather than the live, already-changed objects.
        _OldSelectedObject = Serialization.Clone(Of Object())(Me.PropertyGrid.SelectedObjects)



    End Sub


#Region "Gestion DropDownElement"
    Private Sub DropDownElements_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DropDownElements.SelectedIndexChanged
        ' Passes the chosen ID to the page editor with "BaseDiv", then returns focus to the
        ' dropdown so keys such as Delete keep arriving here.
        If Me.DropDownElements.SelectedItem.GetType Is GetType(ItemComboBoxElements) Then
            Dim Item As ItemComboBoxElements = DropDownElements.SelectedItem
            BaseForm.CurrentFrmPageEdit.SelectElements(Item.ID, "BaseDiv")
            Me.DropDownElements.Focus()
        End If

    End Sub

    Private Sub DropDownElements_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DropDownElements.KeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Delete


                ' The Delete key removes the page editor's selected elements, passing True.
                BaseForm.CurrentFrmPageEdit.DeleteSelectedElement(True)

        End Select

    End Sub
#End Region


    Private Sub PropertyGrid_CustomRecordCellEdit(ByVal sender As Object, ByVal e As DevExpress.XtraVerticalGrid.Events.GetCustomRowCellEditEventArgs) Handles PropertyGrid.CustomRecordCellEdit
        ' Keeps every row at least 25 high; taller rows are left unchanged.
        If e.Row.Height < 25 Then e.Row.Height = 25
    End Sub
End Class
End Namespace
