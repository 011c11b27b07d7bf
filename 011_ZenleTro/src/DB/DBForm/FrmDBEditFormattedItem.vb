Imports ZenleTro.DB.DBValues
Imports ZenleTro.DB.Exchange
Imports ZenleTro.WebElement

Namespace DB.DBForm
    ''' <summary>
    ''' Creates or edits a formatted item: a format text for the page's culture in which {P0},
    ''' {P1}, ... stand for the item's used values, and a default text shown when they are empty.
    ''' </summary>
    Public Class FrmDBEditFormattedItem
        Inherits FrmDBDialogBase

        Private ReadOnly _Item As DBFormattedItem
        Private ReadOnly _DynS As PageDynStructure
        Private ReadOnly _Culture As String
        Private ReadOnly _Name As New TextBox
        Private ReadOnly _Format As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Vertical}
        Private ReadOnly _Default As New TextBox
        Private ReadOnly _Values As New ListBox
        Private ReadOnly _NewValue As ComboBox
        Private ReadOnly _UsedValues As New List(Of DBValue)

        ''' <summary>
        ''' item Nothing creates a new item (removed again on Cancel). linkedToHTMLModifier marks the
        ''' item as owned by an element's HTML modifier; nameEditable lets the user rename it.
        ''' Returns the item, or Nothing when a new one was cancelled.
        ''' </summary>
        Public Shared Function OpenEditDialog(parentForm As Object, ds As PageDynStructure, item As DBFormattedItem, linkedToHTMLModifier As Boolean, Optional nameEditable As Boolean = False) As DBFormattedItem
            If ds Is Nothing Then Return Nothing
            Dim isNew As Boolean = item Is Nothing
            If isNew Then
                item = FormattedItemContainer.NewItem(ds, "", Nothing)
                item.LinkedToHTMLModifier = linkedToHTMLModifier
            End If
            Using f As New FrmDBEditFormattedItem(ds, item, isNew OrElse nameEditable)
                If f.ShowModal(parentForm) Then
                    f.Apply()
                ElseIf isNew Then
                    ds.DynFormattedItemContainer.Remove(item.ID)
                    Return Nothing
                End If
            End Using
            Return item
        End Function

        Private Sub New(ds As PageDynStructure, item As DBFormattedItem, nameEditable As Boolean)
            MyBase.New("Formatted item", 520, 400)
            _DynS = ds
            _Item = item
            _Culture = item.CurrentCulture()
            AddRow("Name:", _Name).Text = item.ID
            _Name.Enabled = nameEditable
            AddRow("Format (" & _Culture & "):", _Format, 90).Text = item(_Culture)
            AddRow("Default value:", _Default).Text = item.DefaultValue(_Culture)
            _UsedValues.AddRange(item.UsedValues)
            _FillValues()
            AddRow("Values {Pn}:", _Values, 90)
            _NewValue = AddRow("Source:", SourceCombo(ds, Nothing))
            Dim bar As New FlowLayoutPanel With {.AutoSize = True}
            Dim bAdd As New Button With {.Text = "Add value", .AutoSize = True}
            Dim bRemove As New Button With {.Text = "Remove value", .AutoSize = True}
            Dim bInsert As New Button With {.Text = "Insert {Pn} in format", .AutoSize = True}
            AddHandler bAdd.Click, Sub() _AddValue()
            AddHandler bRemove.Click, Sub() _RemoveValue()
            AddHandler bInsert.Click, Sub() _InsertPlaceholder()
            bar.Controls.AddRange(New Control() {bAdd, bRemove, bInsert})
            AddRow("", bar)
        End Sub

        Private Sub _FillValues()
            _Values.Items.Clear()
            For i = 0 To _UsedValues.Count - 1
                _Values.Items.Add("{P" & i & "} <= " & CStr(_UsedValues(i).Print(False)))
            Next
        End Sub

        Private Sub _AddValue()
            If S0(_NewValue.Text) Then Exit Sub
            Dim v As New DBValue(_DynS)
            v.SetBySrcID(SourceID(_DynS, _NewValue.Text, v.Type))
            _UsedValues.Add(v)
            _FillValues()
            _Values.SelectedIndex = _Values.Items.Count - 1
        End Sub

        Private Sub _RemoveValue()
            If _Values.SelectedIndex < 0 Then Exit Sub
            _UsedValues.RemoveAt(_Values.SelectedIndex)
            _FillValues()
        End Sub

        Private Sub _InsertPlaceholder()
            If _Values.SelectedIndex < 0 Then Exit Sub
            _Format.SelectedText = "{P" & _Values.SelectedIndex & "}"
        End Sub

        Private Sub Apply()
            If _Name.Enabled AndAlso S1(_Name.Text) AndAlso _Name.Text <> _Item.ID Then _Item.ID = _Name.Text
            _Item(_Culture) = _Format.Text
            _Item.DefaultValue(_Culture) = _Default.Text
            _Item.ResetValList()
            For Each v In _UsedValues
                _Item.AddValue(v)
            Next
        End Sub

    End Class
End Namespace
