' Edits a caller-supplied list of IUniqueName objects: the list box mirrors the list, the property
' grid edits the selected item, and buttons add, delete and reorder entries. LoadData must run
' before the other handlers, because they read the fields it sets. _ListOf is typed Object, so
' Count, Add, Remove, Insert, RemoveAt and indexing are resolved at run time on whatever
' collection was passed. _CurrentSelectedIndex carries the selection across each rebuild by
' LoadListName. IsChanged tells the owner about adds, deletes and grid edits.
Imports System.Runtime.CompilerServices
Imports ElementGeneric.FrmPropertyType

Namespace Controls
Public Class CtlListOf
    Private _GData As GData
    Private _ListOf As Object
    ''' <summary>
    ''' Index restored after each rebuild of the list box; it starts at 0, so the first item is
    ''' selected on the first load of a non-empty list.
    ''' </summary>
    Private _CurrentSelectedIndex As Integer
    ''' <summary>
    ''' Chooses which kind of item BtnAdd creates; for any other type the Add button does nothing.
    ''' </summary>
    Private _TypeObj As Type
    Private _BaseName As String
    Private _ClassName As String

    Public Event IsChanged(ByVal e As Control)

    Private Sub CtlProperty_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Common.ResizeDescriptionArea(PropertyGrid, 5)
    End Sub

    Public Sub LoadData(gData As GData, listOf As Object, typeObj As Type, baseName As String, Optional className As String = "")
        _ListOf = listOf
        _GData = gData
        _TypeObj = typeObj
        _BaseName = baseName
        _ClassName = className
        LoadListName()
    End Sub

    Private Sub LoadListName()
        ListName.Items.Clear()

        If _ListOf.Count = 0 Then
            _CurrentSelectedIndex = -1
            PropertyGrid.SelectedObject = Nothing
        Else
            ' The list box holds the list's own objects, so the property grid edits them in place.
            For Each objet As IUniqueName In _ListOf
                ListName.Items.Add(objet)
            Next

            ' Setting the index raises SelectedIndexChanged, which fills the property grid and
            ' updates the up/down buttons.
            ListName.SelectedIndex = _CurrentSelectedIndex
        End If
    End Sub

    Private Sub BtnAdd_Click(sender As Object, e As EventArgs) Handles BtnAdd.Click
        Select Case True
            Case _TypeObj Is GetType(GProperty)
                ' The new item is added even when the type dialog is cancelled; only its Format is
                ' then left unset.
                Dim gp As New GProperty(_GData, FindNewName())
                Dim frmType As New FrmPropertyType(gp)

                If frmType.ShowDialog() = DialogResult.OK Then
                    gp.Format = frmType.NewGPropertyType
                End If
                _ListOf.Add(gp)

            Case _TypeObj Is GetType(GPropertyObject)
                Dim gpo As New GPropertyObject(_GData, _ClassName, FindNewName())
                Dim frmType As New FrmPropertyType(gpo)

                If frmType.ShowDialog() = DialogResult.OK Then
                    gpo.Format = frmType.NewGPropertyType
                End If
                _ListOf.Add(gpo)

            Case _TypeObj Is GetType(GStylesZone)
                _ListOf.Add(New GStylesZone(FindNewName()))

            Case Else
                Exit Sub

        End Select

        ' The rebuild keeps the previous selection index rather than selecting the new item.
        LoadListName()
        RaiseEvent IsChanged(Me)
    End Sub

    Private Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click
        If ListName.SelectedIndex > -1 Then
            Dim gen As IUniqueName = ListName.SelectedItem
            Dim msg As String = String.Format(My.Resources.MsgBox._0011, gen.Name)
            If MsgBox(msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                _ListOf.Remove(gen)
                ' Moves the selection to the item before the deleted one, e.g. deleting index 2 of
                ' three items reselects index 1; deleting index 0 keeps 0, which then points at
                ' the new first item.
                If ListName.SelectedIndex > 0 Then
                    _CurrentSelectedIndex -= 1
                End If
            End If
            LoadListName()
        End If
        RaiseEvent IsChanged(Me)
    End Sub

    ''' <summary>
    ''' Returns _BaseName plus the lowest free number from startIndex upward, and each clash
    ''' restarts the scan with the next number. With base Style and items Style1 and Style2, the
    ''' calls clash on Style1 and Style2 and return Style3.
    ''' </summary>
    Private Function FindNewName(Optional startIndex As Integer = 1) As String
        Dim newName As String = _BaseName & startIndex
        For Each elm As IUniqueName In _ListOf
            If elm.Name.Equals(newName) Then
                Return FindNewName(startIndex + 1)
            End If
        Next
        Return newName
    End Function

    Private Sub ListName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListName.SelectedIndexChanged
        ChangeUpDownActivation()
        _CurrentSelectedIndex = ListName.SelectedIndex
        If ListName.SelectedIndex > -1 Then
            PropertyGrid.SelectedObject = ListName.SelectedItem
        Else
            PropertyGrid.SelectedObject = Nothing
        End If
    End Sub

    Private Sub PropertyGrid_PropertyValueChanged(s As Object, e As PropertyValueChangedEventArgs) Handles PropertyGrid.PropertyValueChanged

        If e.ChangedItem IsNot Nothing Then
            ' Only renames are checked; the reference test skips the edited item so it cannot
            ' clash with itself.
            If e.ChangedItem.PropertyDescriptor.Name.Equals("Name") Then
                Dim newName As String = CType(e.ChangedItem.Value, String)

                For Each elm As IUniqueName In _ListOf
                    If Not ReferenceEquals(elm, PropertyGrid.SelectedObject) Then
                        If newName.Equals(elm.Name) Then
                            MsgBox(My.Resources.MsgBox._0012, CType(MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, MsgBoxStyle))
                            ' A duplicate name is undone by writing the old value back, and the
                            ' method exits without raising IsChanged.
                            e.ChangedItem.PropertyDescriptor.SetValue(PropertyGrid.SelectedObject, e.OldValue)
                            Exit Sub
                        End If
                    End If
                Next

                ' Rebuilds the list box so it shows the new name.
                LoadListName()
            End If
        End If

        RaiseEvent IsChanged(Me)
    End Sub

    Private Sub ChangeUpDownActivation()
        If ListName.SelectedIndex > 0 Then
            BtnUp.Enabled = True
        Else
            BtnUp.Enabled = False
        End If

        If ListName.SelectedIndex < ListName.Items.Count - 1 Then
            BtnDown.Enabled = True
        Else
            BtnDown.Enabled = False
        End If
    End Sub

    Private Sub BtnUp_Click(sender As Object, e As EventArgs) Handles BtnUp.Click
        Dim index As Integer = ListName.SelectedIndex - 1
        ' The item moves the same way in _ListOf and ListName.Items, which keeps their indices
        ' aligned; BtnUp is enabled only above index 0, so index is never negative.
        Dim gen As IUniqueName = _ListOf(ListName.SelectedIndex)
        _ListOf.RemoveAt(ListName.SelectedIndex)
        _ListOf.Insert(index, gen)
        ListName.Items.RemoveAt(ListName.SelectedIndex)
        ListName.Items.Insert(index, gen)
        ' Reselecting raises SelectedIndexChanged, which refreshes the grid and the up/down
        ' buttons.
        ListName.SelectedIndex = index
    End Sub

    Private Sub BtnDown_Click(sender As Object, e As EventArgs) Handles BtnDown.Click
        ' Works like BtnUp_Click; BtnDown is enabled only below the last index, so index stays
        ' inside the list.
        Dim index As Integer = ListName.SelectedIndex + 1
        Dim gen As IUniqueName = _ListOf(ListName.SelectedIndex)
        _ListOf.RemoveAt(ListName.SelectedIndex)
        _ListOf.Insert(index, gen)
        ListName.Items.RemoveAt(ListName.SelectedIndex)
        ListName.Items.Insert(index, gen)
        ListName.SelectedIndex = index
    End Sub

End Class
End Namespace
