' Provides a dialog for editing the choices of either a radio-button list element or a list box,
' where each choice is a text and value pair. The constructor used sets the mode, loads the
' entries into a DataTable bound to the grid and shows the row count in a count box. The add and
' remove buttons and the delete cell change rows only by changing that count box, or by syncing it
' after a delete, and its change handler trims or appends rows. OK writes the grid text back into
' each row's LocalizableString objects and publishes the result through RadioList or
' ListBoxElements. _isModify decides whether closing the window asks to save.
Imports DevExpress.XtraGrid
Imports zenleTro.WebElement.DataType
Imports zenleTro.Modules
Namespace Elements.Form.Editors.Form
Public Class FrmRadioListElements
    ''' <summary>
    ''' Set by digit keys in the count box, the add and remove buttons and delete clicks. Cleared by
    ''' OK and Cancel, so FormClosing only prompts after one of those edits.
    ''' </summary>
    Dim _isModify As Boolean = False
    ''' <summary>
    ''' Fixed by the constructor. RadioList entries carry three items, with a checked flag third,
    ''' while ListBox entries carry only text and value.
    ''' </summary>
    Private Enum TypeList As Short
        RadioList
        ListBox
    End Enum
    Dim _TypeList As TypeList
    Dim _Culture As String
    ''' <summary>
    ''' One row per choice. LocalizableElement keeps the entry array the row was built from, so OK
    ''' can write edits back into those same LocalizableString objects.
    ''' </summary>
    Dim _RadioTable As DataTable
    Dim _RadioList As WERadioButtonListElement
    Dim _listBoxElement() As Object

    ''' <summary>
    ''' Created empty on first read; the element passed to the constructor is not stored here. After
    ''' OK, FillRadioList assigns the edited array to this instance's RadioList.
    ''' </summary>
    Public ReadOnly Property RadioList As WERadioButtonListElement
        Get
            If _RadioList Is Nothing Then
                _RadioList = New WERadioButtonListElement
            End If
            Return _RadioList
        End Get
    End Property
    ''' <summary>
    ''' Until FillListBoxElement runs, the first read builds a two-entry default from resource
    ''' strings in the dialog culture. After OK it returns the edited entries instead.
    ''' </summary>
    Public ReadOnly Property ListBoxElements As Object
        Get
            If _listBoxElement Is Nothing Then
                ReDim _listBoxElement(1)
                _listBoxElement(0) = {New LocalizableString(My.Resources.text.LocalizableFormAndConverter._0032, _Culture),
                                      New LocalizableString(My.Resources.text.LocalizableFormAndConverter._0034, _Culture)}
                _listBoxElement(1) = {New LocalizableString(My.Resources.text.LocalizableFormAndConverter._0033, _Culture),
                                      New LocalizableString(My.Resources.text.LocalizableFormAndConverter._0035, _Culture)}
            End If
            Return _listBoxElement
        End Get
    End Property

    ''' <summary>
    ''' Radio mode. Each entry of radioList.RadioList must be an Object array of text, value and
    ''' checked flag. The table is filled before the count box is set, so the count change handler
    ''' sees an equal count and adds no rows.
    ''' </summary>
    Public Sub New(ByVal radioList As WERadioButtonListElement, ByVal culture As String)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        _TypeList = TypeList.RadioList
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _Culture = culture

        _RadioTable = New DataTable("Element")
        _RadioTable.Columns.Add(New DataColumn("GC_Text", Type.GetType("System.String", False, True)))
        _RadioTable.Columns.Add(New DataColumn("GC_Value", Type.GetType("System.String", False, True)))
        _RadioTable.Columns.Add(New DataColumn("GC_Checked", Type.GetType("System.Boolean", False, True)))
        _RadioTable.Columns.Add(New DataColumn("GC_Delete", Type.GetType("System.Byte[]", False, True)))
        _RadioTable.Columns.Add(New DataColumn("LocalizableElement", Type.GetType("System.Object", False, True)))
        GC_Checked.FieldName = "GC_Checked"
        GC_Delete.FieldName = "GC_Delete"
        GC_Text.FieldName = "GC_Text"
        GC_Value.FieldName = "GC_Value"
        BuidGridRadio(radioList.RadioList)
        TextBox_ChoiceCount.Text = _RadioTable.Rows.Count.ToString
        GridListRadioElement.DataSource = _RadioTable
    End Sub
    ''' <summary>
    ''' List-box mode: the table has no GC_Checked column, so the third grid column is hidden and
    ''' the delete column shows no caption. Entries are read as two-item arrays.
    ''' </summary>
    Public Sub New(ByVal listElement As Object(), ByVal culture As String)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        _TypeList = TypeList.ListBox
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _Culture = culture

        _RadioTable = New DataTable("Element")
        _RadioTable.Columns.Add(New DataColumn("GC_Text", Type.GetType("System.String", False, True)))
        _RadioTable.Columns.Add(New DataColumn("GC_Value", Type.GetType("System.String", False, True)))
        _RadioTable.Columns.Add(New DataColumn("GC_Delete", Type.GetType("System.Byte[]", False, True)))
        _RadioTable.Columns.Add(New DataColumn("LocalizableElement", Type.GetType("System.Object", False, True)))
        GC_Delete.FieldName = "GC_Delete"
        GC_Text.FieldName = "GC_Text"
        GC_Value.FieldName = "GC_Value"
        GridViewListElement.Columns.Item(2).Visible = False
        GridViewListElement.Columns.Item("GC_Delete").Caption = ""

        BuidGridListBox(listElement)

        TextBox_ChoiceCount.Text = _RadioTable.Rows.Count.ToString
        GridListRadioElement.DataSource = _RadioTable
    End Sub


    ''' <summary>
    ''' Converts the first ImageCollection image to bytes once and puts that same array in every
    ''' row's delete cell. Text and value are read in _Culture; a non-Object-array entry fails the
    ''' loop cast.
    ''' </summary>
    Private Sub BuidGridRadio(ByVal elements() As Object)
        Dim img As Image = Me.ImageCollection.Images(0)
        Dim data() As Byte = zenleTro.Tools.Picture.ImageToByteArray(img)
        For Each elt As Object() In elements
            Dim dr As DataRow = _RadioTable.NewRow
            dr.Item("GC_Text") = CType(elt(0), LocalizableString).GetValue(_Culture)
            dr.Item("GC_Value") = CType(elt(1), LocalizableString).GetValue(_Culture)
            dr.Item("GC_Checked") = CBool(elt(2))
            dr.Item("GC_Delete") = data
            dr.Item("LocalizableElement") = elt
            _RadioTable.Rows.Add(dr)
        Next
    End Sub
    ''' <summary>
    ''' Same as BuidGridRadio but without the checked flag, for two-item list-box entries.
    ''' </summary>
    Private Sub BuidGridListBox(ByVal elements() As Object)
        Dim img As Image = Me.ImageCollection.Images(0)
        Dim data() As Byte = zenleTro.Tools.Picture.ImageToByteArray(img)
        For Each elt As Object() In elements
            Dim dr As DataRow = _RadioTable.NewRow
            dr.Item("GC_Text") = CType(elt(0), LocalizableString).GetValue(_Culture)
            dr.Item("GC_Value") = CType(elt(1), LocalizableString).GetValue(_Culture)
            dr.Item("GC_Delete") = data
            dr.Item("LocalizableElement") = elt
            _RadioTable.Rows.Add(dr)
        Next
    End Sub
    ''' <summary>
    ''' Applies a new count to the table. A value that does not convert to Integer cancels the
    ''' change, and newValue stays 0, so the non-positive check also exits, which keeps at least one
    ''' row. Shrinking removes rows from the end.
    ''' </summary>
    Private Sub TextBox_ChoiceCount_EditValueChanging(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles TextBox_ChoiceCount.EditValueChanging
        Dim newValue As Integer = 0
        Try
            newValue = CType(e.NewValue, Integer)
        Catch ex As Exception
            e.Cancel = True
        End Try
        If newValue <= 0 Then
            e.Cancel = True
            Exit Sub
        End If
        If newValue = _RadioTable.Rows.Count Then
            Exit Sub
        End If
        If newValue < _RadioTable.Rows.Count Then
            While Not newValue = _RadioTable.Rows.Count
                _RadioTable.Rows.RemoveAt(_RadioTable.Rows.Count - 1)
            End While
        Else
            ' newlineCount is the last index of the new batch. Going from 3 rows to 5 gives 5 - 3
            ' - 1 = 1, so ReDim newLine(1) makes two slots and the loop fills indexes 0 and 1.
            Dim newlineCount As Integer = CType(newValue - _RadioTable.Rows.Count - 1, Integer)
            Dim count As Integer = 0
            Dim newLine() As Object
            Select Case _TypeList
                ' New radio rows get fresh default LocalizableStrings and start unchecked.
                Case TypeList.RadioList
                    ReDim newLine(newlineCount)
                    While count <= newlineCount
                        newLine(count) = {New LocalizableString(My.Resources.text.LocalizableFormAndConverter._0157, _Culture),
                                                  New LocalizableString(My.Resources.text.LocalizableFormAndConverter._0158, _Culture), False}
                        count += 1
                    End While

                    BuidGridRadio(newLine)
                Case TypeList.ListBox
                    ReDim newLine(newlineCount)
                    While count <= newlineCount
                        newLine(count) = {New LocalizableString(My.Resources.text.LocalizableFormAndConverter._0157, _Culture),
                                                  New LocalizableString(My.Resources.text.LocalizableFormAndConverter._0158, _Culture)}
                        count += 1
                    End While

                    BuidGridListBox(newLine)
            End Select

        End If

    End Sub
    ''' <summary>
    ''' Only digit keys, top row or numpad, count as a change; other keys leave the flag untouched.
    ''' </summary>
    Private Sub TextBox_ChoiceCount_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_ChoiceCount.KeyDown
        If (e.KeyCode >= Keys.D0 AndAlso e.KeyCode <= Keys.D9) OrElse (e.KeyCode >= Keys.NumPad0 AndAlso e.KeyCode <= Keys.NumPad9) Then
            _isModify = True
        End If
    End Sub

    ''' <summary>
    ''' Refuses to go below one row. Otherwise, lowering the count text makes the change handler
    ''' drop the last row.
    ''' </summary>
    Private Sub Btn_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Remove.Click
        _isModify = True
        Dim count = _RadioTable.Rows.Count
        If count = 1 Then
            Exit Sub
        End If
        TextBox_ChoiceCount.Text = (count - 1).ToString
    End Sub

    ''' <summary>
    ''' Raising the count text makes the change handler append one default row.
    ''' </summary>
    Private Sub Btn_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_add.Click
        _isModify = True
        TextBox_ChoiceCount.Text = (_RadioTable.Rows.Count + 1).ToString
    End Sub


    ''' <summary>
    ''' Row handles are converted to data-source indexes, so a sorted grid still reaches the
    ''' matching table row.
    ''' </summary>
    Private Sub GridViewListElement_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridViewListElement.MouseDown
        If e.Button <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If
        Dim view As Views.Grid.GridView = CType(sender, Views.Grid.GridView)
        Dim info As Views.Grid.ViewInfo.GridHitInfo = view.CalcHitInfo(e.Location)
        Dim IndexTable As Integer = GridViewListElement.GetDataSourceRowIndex(info.RowHandle)
        Dim cpt As Integer = RepositoryItemRadio.RadioGroupIndex

        If info.InRowCell Then
            Select Case info.Column.FieldName
                ' Makes the check exclusive: only the clicked row ends up True and every other row
                ' is set False.
                Case "GC_Checked"
                    Dim count As Integer = 0
                    For Each item In _RadioTable.Rows
                        If count <> IndexTable Then
                            item.item("GC_Checked") = False
                        Else
                            item.item("GC_Checked") = True
                        End If
                        count += 1
                    Next
                ' Deleting the last remaining row is ignored.
                Case "GC_Delete"
                    _isModify = True
                    If _RadioTable.Rows.Count = 1 Then
                        Exit Sub
                    End If
                    Dim index As Integer
                    ' If the deleted row holds the check, the check moves to row 0, or to row 1
                    ' when row 0 is the one deleted. Removing row 0 then shifts that row to index
                    ' 0, so one row stays checked.
                    If IndexTable = 0 Then
                        index = 1
                    Else
                        index = 0
                    End If
                    If _TypeList = TypeList.RadioList AndAlso _RadioTable.Rows(IndexTable).Item("GC_Checked") = True Then
                        _RadioTable.Rows(index).Item("GC_Checked") = True
                    End If
                    DeleteRow(IndexTable, info.RowHandle)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' The count text is set after removal, so it already equals the row count and the change
    ''' handler removes nothing more.
    ''' </summary>
    Private Sub DeleteRow(ByVal index As Integer, ByVal rowHanded As Integer)
        _RadioTable.Rows.RemoveAt(index)
        TextBox_ChoiceCount.Text = _RadioTable.Rows.Count.ToString
    End Sub

    ''' <summary>
    ''' Writes each row's grid text and value for _Culture into the row's stored LocalizableString
    ''' objects via SetValue, so the entries the dialog was opened with are updated in place. It
    ''' then replaces RadioList.RadioList with a new array holding those objects and each row's
    ''' checked flag.
    ''' </summary>
    Private Sub FillRadioList()
        Dim TabRadioList(GridViewListElement.RowCount - 1) As Object
        For i As Integer = 0 To GridViewListElement.RowCount - 1
            Dim elt As Object = _RadioTable.Rows(i).Item("LocalizableElement")
            Dim txt As LocalizableString = elt(0)
            Dim Value As LocalizableString = elt(1)
            txt.SetValue(CType(GridViewListElement.GetRowCellValue(i, "GC_Text"), String), _Culture)
            Value.SetValue(CType(GridViewListElement.GetRowCellValue(i, "GC_Value"), String), _Culture)
            Dim _bool As Boolean = CType(GridViewListElement.GetRowCellValue(i, "GC_Checked"), Boolean)
            TabRadioList(i) = {txt, Value, _bool}
        Next
        RadioList.RadioList = TabRadioList
    End Sub

    ''' <summary>
    ''' List-box counterpart of FillRadioList. It builds two-item entries and replaces
    ''' _listBoxElement, so ListBoxElements returns the edited list afterwards.
    ''' </summary>
    Private Sub FillListBoxElement()
        Dim TabListElments(GridViewListElement.RowCount - 1) As Object
        For i As Integer = 0 To GridViewListElement.RowCount - 1
            Dim elt As Object = _RadioTable.Rows(i).Item("LocalizableElement")
            Dim txt As LocalizableString = elt(0)
            Dim Value As LocalizableString = elt(1)
            txt.SetValue(CType(GridViewListElement.GetRowCellValue(i, "GC_Text"), String), _Culture)
            Value.SetValue(CType(GridViewListElement.GetRowCellValue(i, "GC_Value"), String), _Culture)
            TabListElments(i) = {txt, Value}
        Next
        _listBoxElement = TabListElments
    End Sub

    ''' <summary>
    ''' The flag is cleared before Close, so FormClosing does not ask to save again.
    ''' </summary>
    Private Sub BTN_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ok.Click
        Select Case _TypeList
            Case TypeList.RadioList
                FillRadioList()
            Case TypeList.ListBox
                FillListBoxElement()
        End Select
        _isModify = False
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Edits are discarded without a prompt; the stored LocalizableStrings are only written by the
    ''' Fill methods.
    ''' </summary>
    Private Sub BTN_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_cancel.Click
        _isModify = False
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
    ''' <summary>
    ''' Prompts only for user-initiated closes that happen after an edit. OK or Yes saves through
    ''' the OK handler, No closes with a Cancel result, and Cancel keeps the dialog open.
    ''' </summary>
    Private Sub FrmRadioListElements_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason <> Windows.Forms.CloseReason.UserClosing Then
            Exit Sub
        End If
        If Not _isModify Then
            Exit Sub
        End If
        Select Case ModMsgBox.OEMsgBox(My.Resources.text.LocalizableOpen._0123, ModMsgBox.MsgBoxType.Question_YesNoCancel, My.Resources.text.LocalizableFormAndConverter._0159)
            Case ModMsgBox.MsgBoxReturn.OK, ModMsgBox.MsgBoxReturn.Yes
                BTN_ok_Click(sender, e)
            Case ModMsgBox.MsgBoxReturn.No
                DialogResult = Windows.Forms.DialogResult.Cancel
            Case ModMsgBox.MsgBoxReturn.Cancel
                e.Cancel = True
        End Select
    End Sub

    ''' <summary>
    ''' While the focused grid column is Boolean, the tick refreshes the cell editor so checkbox
    ''' clicks show at once. The timer switches itself off if the form is hidden.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Not Me.Visible Then
            Timer1.Enabled = False
            Exit Sub
        End If
        If Me.GridViewListElement IsNot Nothing AndAlso Me.GridViewListElement.FocusedColumn IsNot Nothing AndAlso Me.GridViewListElement.FocusedColumn.ColumnType.Name = "Boolean" Then
            Me.GridViewListElement.RefreshEditor(True)
        End If
    End Sub
    ''' <summary>
    ''' Ties the timer to visibility, so it runs only while the dialog is shown.
    ''' </summary>
    Private Sub Frm_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        Timer1.Enabled = Me.Visible
    End Sub
End Class
End Namespace
