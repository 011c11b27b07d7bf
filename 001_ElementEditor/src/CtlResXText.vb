' Edits a dictionary of GResXText entries for one culture through a grid bound to a DataTable
' whose Name column is the unique primary key, with Value, OldName and Updated alongside. LoadData
' builds the table and fills it from the dictionary. Edited cells mark their row Updated and raise
' IsChanged, and ColumnChanging normalizes and checks new names. When the grid validates, updated
' rows are written back to the dictionary, renamed keys are moved, and keys with no row left are
' removed.
Imports System.ComponentModel
Imports ElementGeneric

Public Class CtlResXText
    Private _Culture As String = Nothing
    Private _ResXdico As Dictionary(Of String, GResXText)
    Private WithEvents _DataTableResXListText As DataTable
    ''' <summary>
    ''' True only while LoadResXListText fills the table, so ColumnChanging leaves loaded keys as
    ''' they are instead of reformatting or rejecting them.
    ''' </summary>
    Private _CreatingDataTable As Boolean

    Friend Event IsChanged(ByVal e As Control)
    Friend Sub LoadData(ByVal culture As String, ByVal resXdico As Dictionary(Of String, GResXText), ByVal userEdit As Boolean)
        _Culture = culture
        _ResXdico = resXdico
        _DataTableResXListText = New DataTable("ResXListText")
        'Création de la clé primaire
        Dim pkey As DataColumn = New DataColumn("Name", System.Type.GetType("System.String"))
        pkey.Unique = True
        _DataTableResXListText.Columns.Add(pkey)
        'Create the Table
        _DataTableResXListText.Columns.Add(New DataColumn("Value", System.Type.GetType("System.String")))
        _DataTableResXListText.Columns.Add(New DataColumn("OldName", System.Type.GetType("System.String")))
        _DataTableResXListText.Columns.Add(New DataColumn("Updated", System.Type.GetType("System.Boolean")))
        'Set Primary Key
        _DataTableResXListText.PrimaryKey = New DataColumn() {pkey}
        ' In read-only mode rows can't be added or deleted and Name can't be edited, so only
        ' values change.
        If Not userEdit Then
            DataGridResXListText.AllowUserToAddRows = False
            DataGridResXListText.AllowUserToDeleteRows = False
            _DataTableResXListText.Columns(0).ReadOnly = True
        End If
        'Load Data
        LoadResXListText()
    End Sub
    Private Sub LoadResXListText()
        _CreatingDataTable = True
        _DataTableResXListText.Rows.Clear()
        For Each item In _ResXdico
            Dim row As DataRow = _DataTableResXListText.NewRow()
            row("Name") = item.Key
            ' Shows the text for the current culture only.
            row("Value") = item.Value.Text.GetValue(_Culture)
            ' OldName keeps the key as loaded; Validating compares it with Name to detect a
            ' rename.
            row("OldName") = item.Key
            row("Updated") = False
            _DataTableResXListText.Rows.Add(row)
        Next
        DataGridResXListText.DataSource = _DataTableResXListText
        DataGridResXListText.Sort(DataGridResXListText.Columns(0), ListSortDirection.Ascending)
        _CreatingDataTable = False
    End Sub
    ''' <summary>
    ''' Tries String1, String2 and so on, returning the first name not in the table; with String1
    ''' and String2 taken it returns String3.
    ''' </summary>
    Private Function FindNewName() As String
        Dim i As Integer = 1
        Dim name As String = "String" & i
        While FindNameExist(name)
            i += 1
            name = "String" & i
        End While
        Return name
    End Function

    Private Sub DataGridResXListText_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridResXListText.CellEndEdit
        Dim row As DataGridViewRow = DataGridResXListText.Rows(e.RowIndex)
        ' A new row that has not been committed may have no bound item, so only the event is
        ' raised.
        If row.DataBoundItem IsNot Nothing Then
            Dim drView As DataRowView = row.DataBoundItem
            drView("Updated") = True
        End If
        RaiseEvent IsChanged(Me)
    End Sub
    Private Sub DataGridResXListText_DefaultValuesNeeded(sender As Object, e As DataGridViewRowEventArgs) Handles DataGridResXListText.DefaultValuesNeeded
        If (_ResXdico IsNot Nothing AndAlso e.Row.IsNewRow) Then
            ' Gives a row added in the grid a free default name; OldName stays DBNull, which
            ' Validating reads as a new entry.
            e.Row.Cells(0).Value = FindNewName()
        End If
    End Sub
    Private Sub _DataTableResXListText_ColumnChanging(sender As Object, e As DataColumnChangeEventArgs) Handles _DataTableResXListText.ColumnChanging
        If _CreatingDataTable Or IsDBNull(e.ProposedValue) Then Exit Sub
        'validation name
        Dim oldValue = e.Row(e.Column)
        Select Case e.Column.ColumnName
            Case "Name"
                If String.IsNullOrEmpty(e.ProposedValue) Then
                    e.ProposedValue = FindNewName()
                Else
                    ' For example "my text" becomes "My Text" and then "MyText".
                    e.ProposedValue = StrConv(e.ProposedValue, VbStrConv.ProperCase)
                    e.ProposedValue = e.ProposedValue.Replace(" ", "")
                End If
                'Si le nom n'est pas valide
                If Not ElementGeneric.Common.IsValidIdentifier(e.ProposedValue) Then
                    ' The change is rejected by putting the old value back.
                    e.ProposedValue = oldValue
                    MsgBox(My.Resources.MsgBox._0006, MsgBoxStyle.Critical)
                    Exit Sub
                End If
                'Si le nom existe déjà
                If FindNameExist(e.ProposedValue) Then
                    e.ProposedValue = oldValue
                    MsgBox(My.Resources.MsgBox._0008, MsgBoxStyle.Critical)
                    Exit Sub
                End If
        End Select

    End Sub

    Private Function FindNameExist(name As String) As Boolean
        ' Quotes are doubled for the filter expression, so O'Brien is searched as Name='O''Brien'.
        If _DataTableResXListText.Select(String.Format("Name='{0}'", Replace(name, "'", "''"))).Length > 0 Then
            Return True
        End If
        Return False
    End Function
    Private Sub DataGridResXListText_Validating(sender As Object, e As CancelEventArgs) Handles DataGridResXListText.Validating
        For Each row As DataRow In _DataTableResXListText.Rows
            If Not (row("Updated") = True) Then
                Continue For
            End If
            'Mise à jour du dico
            If IsDBNull(row("OldName")) Then
                'New
                _ResXdico.Add(row("Name"), New GResXText())
                row("OldName") = row("Name")
            ElseIf row("Name") <> row("OldName") Then
                'Rename
                If _ResXdico.ContainsKey(row("OldName")) Then
                    _ResXdico.Add(row("Name"), New GResXText(_ResXdico(row("OldName")).Text))
                    _ResXdico.Remove(row("OldName"))
                    row("OldName") = row("Name")
                End If
            End If
            ' Stores the value under the current culture, leaving other cultures of the entry as
            ' they were.
            If Not IsDBNull(row("Value")) Then
                _ResXdico(row("Name")).Text.SetValue(row("Value"), _Culture)
            End If
        Next
        'Verification de la bonne synchro du dico par rapport à la table.
        Dim keysToRemove As New List(Of String)
        For Each key In _ResXdico.Keys
            If Not FindNameExist(key) Then
                keysToRemove.Add(key)
            End If
        Next

        For Each item In keysToRemove
            _ResXdico.Remove(item)
        Next

    End Sub
End Class
