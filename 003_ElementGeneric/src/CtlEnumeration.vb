''' <summary>
''' Edits a sorted map from integer values to names, held in _Enumeration and shown in a ListBox as
''' one EnumItem row per entry in ascending key order. LoadEnumeration must run first: it stores the
''' caller's dictionary by reference, so every add, delete, swap or edit changes that same object.
''' Each change to the dictionary is followed by LoadListBox, which rebuilds all rows from the map.
''' The selection drives which buttons are enabled, and key 0 is kept fixed: it cannot be deleted,
''' renumbered or used as a new number.
''' </summary>
Public Class CtlEnumeration
    ''' <summary>
    ''' Read-only pair of a key and its name for one ListBox row; the ListBox shows ToString, so a
    ''' row reads like "Red = 3".
    ''' </summary>
    Private Class EnumItem
        Public Sub New(index As Integer, name As String)
            _Index = index
            _Name = name
        End Sub

        Private ReadOnly _Index As Integer

        Public ReadOnly Property Index As Integer
            Get
                Return _Index
            End Get
        End Property

        Private ReadOnly _Name As String

        Public ReadOnly Property Name As String
            Get
                Return _Name
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Name + " = " + Index.ToString()
        End Function
    End Class

    ''' <summary>
    ''' Key is the numeric value and value is the name. Because it is sorted by key, row position in
    ''' the ListBox always matches ascending numeric order.
    ''' </summary>
    Private _Enumeration As SortedDictionary(Of Integer, String)

    Private Sub BtnAdd_Click(sender As Object, e As EventArgs) Handles BtnAdd.Click
        If _Enumeration Is Nothing Then Return
        Dim name As String = TextBoxNewName.Text
        If String.IsNullOrEmpty(name) Then
            MsgBox(My.Resources.MsgBox._0009, MsgBoxStyle.Critical)
            Return
        End If
        name = name.Replace(" ", "") 'часто при вводе имени добавляются пробелы - это не ошибка, и можно заменить
        If Not Common.IsValidIdentifier(name) Then
            MsgBox(My.Resources.MsgBox._0007, MsgBoxStyle.Critical)
            Return
        End If

        If FindNameExist(_Enumeration, name) Then
            MsgBox(My.Resources.MsgBox._0008, MsgBoxStyle.Critical)
            Return
        End If
        ' A new name gets one more than the largest key, so keys 0, 1, 5 give 6; an empty map
        ' starts at 0.
        If _Enumeration.Count > 0 Then
            _Enumeration.Add(FindLastIndex(_Enumeration) + 1, name)
        Else
            _Enumeration.Add(0, name)
        End If
        LoadListBox()
        TextBoxNewName.Text = ""
    End Sub

    ''' <summary>
    ''' Uses String.Equals, an ordinal case-sensitive match, so "Red" and "red" count as different
    ''' names.
    ''' </summary>
    Private Function FindNameExist(enumeration As SortedDictionary(Of Integer, String), name As String) As Boolean
        For Each s As String In enumeration.Values
            If s.Equals(name) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' SortedDictionary enumerates keys in ascending order, so the last key visited is the largest;
    ''' an empty map returns 0.
    ''' </summary>
    Private Function FindLastIndex(enumeration As SortedDictionary(Of Integer, String)) As Integer
        Dim lastInd As Integer
        For Each i As Integer In enumeration.Keys
            lastInd = i
        Next
        Return lastInd
    End Function

    Private Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click
        If _Enumeration Is Nothing Then Return
        Dim item As EnumItem = CType(ListBox.SelectedItem, EnumItem)
        If item Is Nothing Then Return
        'index = 0 отвечает Number_0, т.е. удалять его нельзя
        If item.Index = 0 Then
            MsgBox(My.Resources.MsgBox._0010, MsgBoxStyle.Exclamation)
            Return
        End If
        _Enumeration.Remove(item.Index)
        LoadListBox()
    End Sub

    Public Sub LoadEnumeration(enumeration As SortedDictionary(Of Integer, String))
        _Enumeration = enumeration
        LoadListBox()
    End Sub

    Private Sub LoadListBox()
        ListBox.Items.Clear()
        If _Enumeration.Count < 1 Then Return
        For Each item As KeyValuePair(Of Integer, String) In _Enumeration
            ListBox.Items.Add(New EnumItem(item.Key, item.Value))
        Next
    End Sub

    Private Sub TextBoxNewName_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxNewName.KeyDown
        ' Enter acts like the Add button, so typed names pass the same checks.
        If e.KeyCode = Keys.Enter Then BtnAdd.PerformClick()
    End Sub

    Private Sub ListBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox.SelectedIndexChanged
        UpdateItemEditButtons()
    End Sub

    Private Sub UpdateItemEditButtons()
        Dim v = ListBox.SelectedIndex >= 0

        ' Up and Down are disabled at the list ends, matching the bounds checks in their click
        ' handlers.
        BtnUp.Enabled = v AndAlso ListBox.SelectedIndex > 0
        BtnDown.Enabled = v AndAlso ListBox.SelectedIndex < ListBox.Items.Count - 1
        BtnEdit.Enabled = v

        ' The first row holds the smallest key, which is the protected 0 whenever that entry
        ' exists.
        BtnEditNum.Enabled = v AndAlso ListBox.SelectedIndex > 0
    End Sub

    ''' <summary>
    ''' Only the names are exchanged; the keys stay in place. With rows 0=A and 1=B, swapping gives
    ''' 0=B and 1=A. After the rebuild, the selection moves to swapInd so it follows the moved name.
    ''' </summary>
    Private Sub SwapItem(currInd As Integer, swapInd As Integer)
        If currInd = swapInd Then Return
        Dim currentItem = CType(ListBox.Items(currInd), EnumItem)
        Dim swapItem = CType(ListBox.Items(swapInd), EnumItem)

        _Enumeration(currentItem.Index) = swapItem.Name
        _Enumeration(swapItem.Index) = currentItem.Name

        LoadListBox()
        ListBox.SelectedIndex = swapInd
    End Sub

    'изменяет порядок элементов в списке
    Private Sub BtnUp_Click(sender As Object, e As EventArgs) Handles BtnUp.Click
        Dim currInd As Integer = ListBox.SelectedIndex
        If currInd < 1 Then Return
        SwapItem(currInd, currInd - 1)
    End Sub

    'изменяет порядок элементов в списке
    Private Sub BtnDown_Click(sender As Object, e As EventArgs) Handles BtnDown.Click
        Dim currInd As Integer = ListBox.SelectedIndex
        If currInd < 0 OrElse currInd >= ListBox.Items.Count - 1 Then Return
        SwapItem(currInd, currInd + 1)
    End Sub

    'по сути редактирует запись в _enumeration
    Private Sub ModifyItem(item As EnumItem, i As Integer, name As String)
        Dim currInd = ListBox.SelectedIndex
        If String.IsNullOrEmpty(name) Then Return
        If i < 0 Then
            MsgBox(My.Resources.MsgBox._0006, MsgBoxStyle.Information)
            Return
        End If
        ' A different number means renumbering. The target must be free and not 0, and the old key
        ' is removed before the name is stored under i.
        If i <> item.Index Then
            If _Enumeration.ContainsKey(i) OrElse i = 0 Then
                MsgBox(My.Resources.MsgBox._0003, MsgBoxStyle.Exclamation)
                Return
            End If
            _Enumeration.Remove(item.Index)
        Else
            ' The same number means a rename, which is rejected if the name is unchanged or
            ' already used by any entry.
            If name = item.Name OrElse _Enumeration.ContainsValue(name) Then
                MsgBox(My.Resources.MsgBox._0008, MsgBoxStyle.Exclamation)
                Return
            End If
        End If
        _Enumeration(i) = name
        LoadListBox()
        ' Restores the row position, not the item. After renumbering keys 0, 1, 2 by changing 1 to
        ' 7, row 1 now holds key 2.
        ListBox.SelectedIndex = currInd
    End Sub

    Private Sub BtnEditNum_Click(sender As Object, e As EventArgs) Handles BtnEditNum.Click
        If ListBox.SelectedIndex <= 0 Then Return
        Dim item As EnumItem = CType(ListBox.SelectedItem, EnumItem)
        ' The prompt is prefilled with the current number; an empty reply, as from Cancel, aborts.
        Dim Value As String = InputBox(My.Resources.MsgBox._0004, , item.Index)
        If String.IsNullOrEmpty(Value) Then Return
        ' Passing the unchanged name makes ModifyItem take the renumbering path.
        ModifyItem(item, CInt(Value.ToString()), item.Name)
    End Sub

    Private Sub BtnEditName_Click(sender As Object, e As EventArgs) Handles BtnEditName.Click
        If ListBox.SelectedIndex < 0 Then Return
        Dim item As Ctlenumeration.EnumItem = CType(ListBox.SelectedItem, Ctlenumeration.EnumItem)
        Dim Value As String = InputBox(My.Resources.MsgBox._0005, , item.Name)
        If String.IsNullOrEmpty(Value) Then Return
        ' vbProperCase capitalizes each word before spaces are removed, so "dark red" becomes
        ' "DarkRed".
        Dim name As String = StrConv(Value, vbProperCase).Replace(" ", "")
        If Not Common.IsValidIdentifier(name) Then
            MsgBox(My.Resources.MsgBox._0007, MsgBoxStyle.Critical)
            Return
        End If
        ' Keeping the same key makes ModifyItem take the rename path.
        ModifyItem(item, item.Index, name)
    End Sub
End Class
