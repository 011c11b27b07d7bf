' Shows the properties of the elements selected in the current page editor in a DevExpress
' vertical grid, or a centered italic message when there is no editor or no selection. StartSelect
' rebuilds the grid and the element drop-down each time the control becomes visible. It also
' gathers every property name the selected elements want hidden, and CustomRecordCellEdit applies
' that list row by row. ShowingEditor keeps a clone of the selection before an edit;
' CellValueChanged hands it to the editor for snapshots, renaming and page updates, then clears
' it. While drawing, rows whose conditional-visibility attributes fail are hidden, and
' media-compatible properties get image index 0, which the tooltip handler looks for.
Imports DevExpress.XtraVerticalGrid.Rows
Imports zenleTro.WebSite
Imports zenleTro.WebSite.SiteMap
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Common.Attributes

Namespace Controls
Partial Friend NotInheritable Class CtlProperty

    Public Sub New()
        InitializeComponent()
        ' The grid is created by InitializeComponent, so the shared configuration can only be
        ' applied after that call.
        WebElement.Common.PropertyGridConf.SetConf(Me.PropertyGrid)
    End Sub

#Region "Control"

    Private Sub CtlProperty_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' StartSelect checks visibility again itself, so this is only a shortcut; the grid is
        ' rebuilt on every show.
        If Me.Visible = True Then StartSelect()
    End Sub

    ''' <summary>
    ''' The message label is built in code: it fills the control and is centered and italic.
    ''' UserDesactivate("") then shows it empty and hides the layout that holds the grid until a
    ''' selection is loaded.
    ''' </summary>
    Private Sub CtlProperty_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.TabStop = False
        _DesactivatedLabel.Dock = DockStyle.Fill
        _DesactivatedLabel.TextAlign = ContentAlignment.MiddleCenter
        _DesactivatedLabel.AutoSize = False
        _DesactivatedLabel.Font = New Font(_DesactivatedLabel.Font, FontStyle.Italic)
        Me.Controls.Add(_DesactivatedLabel)
        If String.Equals(Me.LookAndFeel.ActiveSkinName, "Sharp") Then
            _DesactivatedLabel.ForeColor = Color.Black
        End If
        UserDesactivate("")
    End Sub

    ''' <summary>
    ''' Does nothing while hidden. With no editor, or an editor with nothing selected, it shows a
    ''' message instead of the grid and stops.
    ''' </summary>
    Friend Sub StartSelect()

        If Me.Visible = True Then

            If BaseForm.CurrentFrmPageEdit Is Nothing Then
                UserDesactivate(My.Resources.Text.Control._0184)
                Exit Sub
            End If

            If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count = 0 Then
                UserDesactivate(My.Resources.Text.Control._0185)
                Exit Sub
            End If

            ' Keeps the scroll position so it can be put back after the selected objects are
            ' replaced below.
            Dim old As Integer = Me.PropertyGrid.TopVisibleRowIndex
            Me.PropertyGrid.SuspendLayout()

            Try
                Me.PropertyGrid.AutoGenerateRows = True
                ' Any open editor is closed and both selection properties are cleared before new
                ' objects are assigned.
                Me.PropertyGrid.CloseEditor()
                Me.PropertyGrid.SelectedObject = Nothing
                Me.PropertyGrid.SelectedObjects = Nothing
                ' Builds the union of hidden names over all selected elements, skipping
                ' duplicates. For example, {"Width"} and {"Width","Group:Top"} give
                ' {"Width","Group:Top"}.
                _HideProperties = New List(Of String)

                For Each element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                    For Each item In element.HideProperties
                        If _HideProperties.Contains(item) = False Then _HideProperties.Add(item)
                    Next
                Next
                ' One element is shown alone. For the body element, the page object itself is
                ' shown and the drop-down marks the "XBody" entry. Several elements are shown
                ' together as an array, and the drop-down text is left blank.
                If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count = 1 Then
                    If BaseForm.CurrentFrmPageEdit.Selected.Elements(0).IsXBody = True Then
                        LoadDropDownElements(BaseForm.CurrentFrmPageEdit.PageConnection.Page, "XBody")
                        Me.PropertyGrid.SelectedObject = BaseForm.CurrentFrmPageEdit.PageConnection.Page
                    Else
                        LoadDropDownElements(BaseForm.CurrentFrmPageEdit.PageConnection.Page, BaseForm.CurrentFrmPageEdit.Selected.Elements(0).ID)
                        Me.PropertyGrid.SelectedObject = (BaseForm.CurrentFrmPageEdit.Selected.Elements(0))
                    End If
                Else
                    LoadDropDownElements(BaseForm.CurrentFrmPageEdit.PageConnection.Page, Nothing)
                    Me.PropertyGrid.SelectedObjects = BaseForm.CurrentFrmPageEdit.Selected.Elements.ToArray
                End If

                ' The grid is only revealed when loading succeeded; on an exception the error is
                ' captured and the current label or grid state stays as it was.
                UserActivate()
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try

            Me.PropertyGrid.ResumeLayout()
            ' The old position is restored only when the rebuild left the grid at the top and it
            ' was scrolled before; any exception from setting it is ignored.
            If Me.PropertyGrid.TopVisibleRowIndex = 0 And old > 0 Then
                Try
                    Me.PropertyGrid.TopVisibleRowIndex = old
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    Friend Sub UpdatePropertyGrid()
        ' Redraws current values without rebuilding rows, and only while visible.
        If Me.Visible = True Then Me.PropertyGrid.Refresh()
    End Sub

    Friend Sub UserDesactivate(msg As String)
        Me.LayoutControl2.Visible = False
        _DesactivatedLabel.Text = msg
        _DesactivatedLabel.Visible = True
        ' BringToFront keeps the label above the other docked children, so the message is not
        ' covered.
        _DesactivatedLabel.BringToFront()
    End Sub

    Friend Sub UserActivate()
        If Me.LayoutControl2.Visible = False Then
            Me.LayoutControl2.Visible = True
        End If
        _DesactivatedLabel.Visible = False
    End Sub

    Private _DesactivatedLabel As New Label
    ''' <summary>
    ''' Result of Serialization.Clone on the selection, taken when an editor opens; Nothing means no
    ''' edit is waiting to be processed.
    ''' </summary>
    Private _OldSelectedObject() As Object
    ''' <summary>
    ''' Holds plain property names or names prefixed with "Group:"; it is replaced on each
    ''' successful StartSelect.
    ''' </summary>
    Private _HideProperties As List(Of String)
#End Region

    ''' <summary>
    ''' Lists every element from the page cache. The body entry carries the page object rather than
    ''' the element. The text is set to the entry whose ID equals selectedItemID, and cleared when
    ''' no ID is given.
    ''' </summary>
    Private Sub LoadDropDownElements(ByVal page As WebElement.Page, Optional ByVal selectedItemID As String = Nothing)

        Me.DropDownElements.SuspendLayout()
        Try
            Me.DropDownElements.Properties.Items.Clear()
            Dim colletion = Me.DropDownElements.Properties.Items
            Dim c As ItemComboBoxElements
            For Each item In page.GetElementsCache(False)
                If item.IsXBody = True Then
                    c = New ItemComboBoxElements(item.ID, item.Name, item.Page)
                Else
                    c = New ItemComboBoxElements(item.ID, item.Name, item)
                End If
                colletion.Add(c)
                If selectedItemID = item.ID Then
                    ' For example, Name "Header" with ID "e12" gives the text "Header (e12)".
                    Me.DropDownElements.Text = c.ToString
                End If
            Next
            If selectedItemID Is Nothing Then Me.DropDownElements.Text = ""
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try
        Me.DropDownElements.ResumeLayout()
    End Sub

#Region "ComboElement"

    ''' <summary>
    ''' Drop-down entry whose ToString, "Name (ID)", is used both as the list text and as the text
    ''' set for the selected element.
    ''' </summary>
    Private Class ItemComboBoxElements
        Private _ID As String
        Private _Name As String
        Private _Element As Object
        Public Sub New(id As String, name As String, element As Object)
            _ID = id
            _Name = name
            _Element = element
        End Sub
        Friend Property Name() As String
            Get
                Return _Name
            End Get
            Set(value As String)
                _Name = value
            End Set
        End Property
        Friend Property ID() As String
            Get
                Return _ID
            End Get
            Set(value As String)
                _ID = value
            End Set
        End Property
        Friend Property Element() As Object
            Get
                Return _Element
            End Get
            Set(value As Object)
                _Element = value
            End Set
        End Property
        Public Overrides Function ToString() As String
            Return Name & " " & "(" & ID & ")"
        End Function
    End Class

#End Region

#Region "PropertyGrid"

    Private Sub PropertyGrid_CellValueChanged(sender As Object, e As DevExpress.XtraVerticalGrid.Events.CellValueChangedEventArgs) Handles PropertyGrid.CellValueChanged

        ' Only acts when ShowingEditor stored a clone first; otherwise the change just closes the
        ' editor.
        If _OldSelectedObject Is Nothing = False Then

            If TypeOf PropertyGrid.SelectedObject Is WebElement.Page Then

                ' For the page, a snapshot is added from the cloned old page and another from the
                ' current state, both marked Before; the editor is then reloaded.
                BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(_OldSelectedObject(0), Tools.Enu.EnuSnapShootType.Before)
                BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)
                BaseForm.CurrentFrmPageEdit.ReloadCurrentEditor()

            End If

            If TypeOf PropertyGrid.SelectedObject Is WebElement.Elements.ElementBase Then

                ' The clone is turned into the element list of the old values for the WYSIWYG
                ' update below.
                Dim oldSelectedElements As New List(Of WebElement.Elements.ElementBase)
                For Each o In _OldSelectedObject
                    oldSelectedElements.Add(CType(o, WebElement.Elements.ElementBase))
                Next

                ' A changed Name is sent to the element map as a Rename action, and the code
                ' editor menu entry is updated when that editor is active.
                If e.Row.Properties.FieldName.Equals("Name") Then

                    Dim l As New List(Of ElementMap)
                    l.Add(New ElementMap(PropertyGrid.SelectedObject, Nothing, Nothing, Nothing))
                    BaseForm.CurrentFrmPageEdit.ControlElementMap.RunElementMap(CtlElementMap.EnuElementMapAction.Rename, l)
                    If BaseForm.CurrentFrmPageEdit.CtlCodePageEditor.Activated Then
                        BaseForm.CurrentFrmPageEdit.CtlCodePageEditor.UpdateMenuItem(PropertyGrid.SelectedObject)
                    End If

                End If

                If BaseForm.CurrentFrmPageEdit.EditorType = zenleTro.Forms.FrmPageEdit.EnuEditorType.WYSIWYG Then
                    ' Only in WYSIWYG mode is the page updated from the old elements, the edited
                    ' object and the name of the changed field.
                    Tools.Various.PageUpdateElementByPropertyMode(oldSelectedElements, PropertyGrid.SelectedObject, e.Row.Properties.FieldName)
                End If

            End If

            ' Cleared so that a later change without a new ShowingEditor is not processed against
            ' stale values.
            _OldSelectedObject = Nothing

        End If

        Me.PropertyGrid.HideEditor()

    End Sub

    Private Sub PropertyGrid_ShowingEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles PropertyGrid.ShowingEditor
        ' Taken before the editor opens, so it holds the values from before the edit.
        _OldSelectedObject = Serialization.Clone(PropertyGrid.SelectedObjects)
    End Sub

    Private Sub DropDownElements_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DropDownElements.SelectedIndexChanged
        ' Only ItemComboBoxElements entries select an element, by ID and with "BaseDiv".
        If DropDownElements.SelectedItem.GetType Is GetType(ItemComboBoxElements) Then
            Dim e1 As ItemComboBoxElements = DropDownElements.SelectedItem
            BaseForm.CurrentFrmPageEdit.SelectElements(e1.ID, "BaseDiv")
        End If
    End Sub

    Private Sub DropDownElements_KeyDown(sender As Object, e As KeyEventArgs) Handles DropDownElements.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                ' Delete in the drop-down deletes the editor's selected element, passing True.
                BaseForm.CurrentFrmPageEdit.DeleteSelectedElement(True)
        End Select
    End Sub

    ''' <summary>
    ''' Called for each row. ID is always read-only. A "Group:" entry hides the parent row of the
    ''' matching property, and a plain entry hides only that row; for example, "Group:Top" hides the
    ''' row that contains Top. Rows are at least 25 high, and errors in setting the height are
    ''' ignored.
    ''' </summary>
    Private Sub PropertyGrid_CustomRecordCellEdit(sender As Object, e As DevExpress.XtraVerticalGrid.Events.GetCustomRowCellEditEventArgs) Handles PropertyGrid.CustomRecordCellEdit

        Dim propertyName As String = e.Row.Properties.FieldName

        If propertyName.Equals("ID") Then e.Row.Properties.ReadOnly = True

        If _HideProperties.Contains("Group:" & propertyName) = True Then
            e.Row.ParentRow.Visible = False
        ElseIf _HideProperties.Contains(propertyName) Then
            e.Row.Visible = False
        End If
        Try
            If e.Row.Height < 25 Then e.Row.Height = 25
        Catch ex As Exception

        End Try

    End Sub

    Private Sub PropertyGrid_FocusedRowChanged(sender As Object, e As DevExpress.XtraVerticalGrid.Events.FocusedRowChangedEventArgs) Handles PropertyGrid.FocusedRowChanged

        ' Category rows clear the info panel; property rows show their info.
        If TypeOf e.Row Is CategoryRow Then
            CtlPropertyGridInfo.ClearText()
        Else
            CtlPropertyGridInfo.UpdateInfo(PropertyGrid)
        End If

    End Sub

    Private Sub PropertyGrid_CustomDrawRowValueCell(sender As Object, e As DevExpress.XtraVerticalGrid.Events.CustomDrawRowValueCellEventArgs) Handles PropertyGrid.CustomDrawRowValueCell

        If BaseForm.CurrentFrmPageEdit Is Nothing = False Then

            ' Rows are hidden at draw time when a conditional-visibility rule fails; media marking
            ' is done only when MediaKey is not "DEFAULT".
            If GetConditionalVisibility(e) = False Then
                e.Row.Visible = False
                Exit Sub
            End If

            ' Affichage de la compatibliter des propriétés par media
            If String.Equals(BaseForm.CurrentFrmPageEdit.MediaKey, "DEFAULT") = False Then PaintMediaCompatibity(e)

        End If

    End Sub

    Private Function GetConditionalVisibility(ByVal e As DevExpress.XtraVerticalGrid.Events.CustomDrawRowValueCellEventArgs) As Boolean

        ' The field is looked up on ElementBase, so names not found there have no attributes and
        ' stay visible. Both attribute kinds must pass.
        Dim propertyInfo = GetType(WebElement.Elements.ElementBase).GetProperty(e.Row.Properties.FieldName)
        If propertyInfo Is Nothing = False Then
            Dim v1 = GetConditionalVisibility(CType(propertyInfo.GetCustomAttributes(GetType(ConditionalVisibility), False), ConditionalVisibility()))
            Dim v2 = GetConditionalVisibility(CType(propertyInfo.GetCustomAttributes(GetType(ConditionalVisibility2), False), ConditionalVisibility()))
            Return v1 And v2
        End If
        Return True


    End Function

    ''' <summary>
    ''' Only the first attribute counts. Every selected object must hold Value in OtherPropertyName;
    ''' for example, if Value is 2 and the objects hold 2 and 3, the row is hidden. Object.Equals
    ''' also compares types, so a boxed Integer 2 does not equal a Long 2.
    ''' </summary>
    Private Function GetConditionalVisibility(ByVal custAttr() As ConditionalVisibility) As Boolean

        If custAttr.Length > 0 Then

            Dim propertyInfo = GetType(WebElement.Elements.ElementBase).GetProperty(custAttr(0).OtherPropertyName)
            If propertyInfo Is Nothing = False Then

                Dim obj As Object
                For Each p In PropertyGrid.SelectedObjects
                    obj = p
                    If Object.Equals(propertyInfo.GetValue(obj), custAttr(0).Value) = False Then
                        Return False
                    End If
                Next

            End If
            Return True

        End If
        Return True
    End Function

    Private Sub PaintMediaCompatibity(ByVal e As DevExpress.XtraVerticalGrid.Events.CustomDrawRowValueCellEventArgs)

        ' on s’assure que la ligne est de type propriété
        If TypeOf e.Row Is EditorRow Then

            ' The first MediaCompatibility attribute sets image 0 when true and -1, no image, when
            ' false; without the attribute the index is left unchanged.
            Dim propertyInfo = GetType(WebElement.Elements.ElementBase).GetProperty(e.Row.Properties.FieldName)
            If propertyInfo Is Nothing = False Then

                ' si compatibilité avec le media
                Dim customAttributesMedia = CType(propertyInfo.GetCustomAttributes(GetType(WebElement.Common.Attributes.MediaCompatibility), False), WebElement.Common.Attributes.MediaCompatibility())
                If customAttributesMedia.Length > 0 Then

                    If customAttributesMedia(0).Compatibility = True Then

                        ' Propriétés modifiable par le media
                        e.Row.Properties.ImageIndex = 0

                    Else

                        ' Propriétés non modifiable par le media
                        e.Row.Properties.ImageIndex = -1

                    End If

                End If
            End If
        End If
    End Sub

    Private Sub ToolTipController_GetActiveObjectInfo(sender As Object, e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController.GetActiveObjectInfo
        If Object.ReferenceEquals(e.SelectedControl, Me.PropertyGrid) Then
            Dim hi As DevExpress.XtraVerticalGrid.VGridHitInfo
            hi = Me.PropertyGrid.CalcHitInfo(e.ControlMousePosition)
            ' The tooltip is shown only over grid rows with image index 0 and for the given hit
            ' type. It appears at once as a SuperTip.
            If (Not hi.Row Is Nothing) AndAlso (hi.HitInfoType = CType(6, DevExpress.XtraVerticalGrid.HitInfoTypeEnum)) AndAlso (hi.Row.Properties.ImageIndex = 0) Then
                Dim info As New DevExpress.Utils.ToolTipControlInfo(hi.Row, My.Resources.Text.Control._0534)
                info.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
                info.ImmediateToolTip = True
                e.Info = info
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
