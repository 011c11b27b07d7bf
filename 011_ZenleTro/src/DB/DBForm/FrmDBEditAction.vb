Imports ZenleTro.DB.Actions
Imports ZenleTro.DB.DBValues
Imports ZenleTro.WebElement

Namespace DB.DBForm
    ''' <summary>
    ''' Creates or edits a page action: its name, its condition and its parameters. Read actions
    ''' are edited in FrmDBActionRead.
    ''' </summary>
    Public Class FrmDBEditAction
        Inherits FrmDBDialogBase

        Private Shared ReadOnly ActionTypes As String() = {"Get", "Modify", "Delete", "Flag", "RandomValue", "SendMail",
                                                           "SessionWrite", "CookieWrite", "Redirect", "ErrorStop", "PHPCustom"}

        Private ReadOnly _Action As DBActionBase
        Private ReadOnly _DynS As PageDynStructure
        Private ReadOnly _Name As New TextBox
        Private ReadOnly _Condition As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Private ReadOnly _ConditionNot As New CheckBox With {.Text = My.Resources.Text.Other._0341}
        Private ReadOnly _Filter As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Private ReadOnly _ParamControls As New Dictionary(Of String, Control)
        Private ReadOnly _ColumnControls As New Dictionary(Of DB.DBSrc.DBColumn, Control)

        ''' <summary>
        ''' Without an action, the user picks a type and a new action is added to ds. Returns the
        ''' action, or Nothing when a new one was cancelled (it is removed again).
        ''' </summary>
        Public Shared Function OpenEditDialog(parentForm As Object, ds As PageDynStructure, Optional action As DBActionBase = Nothing) As DBABase
            If ds Is Nothing Then Return Nothing
            Dim isNew As Boolean = action Is Nothing
            If isNew Then
                Dim typeName As String = ActionTypes(0)
                If Not FrmDBInputChoice.Input(parentForm, typeName, False, New List(Of String)(ActionTypes), Nothing,
                                              FrmDBInputChoice.EnuType.Text, ActionTypes(0), My.Resources.Text.Other._0106 & ":", My.Resources.Text.Other._0342, False) Then Return Nothing
                action = NewAction(typeName, ds)
                If action Is Nothing Then Return Nothing
            End If
            Dim ok As Boolean = True
            ' A new Get is first given its columns (and filter), then its sort order in FrmDBActionRead.
            If isNew OrElse Not TypeOf action Is DBAGet Then
                Using f As New FrmDBEditAction(ds, action)
                    ok = f.ShowModal(parentForm)
                    If ok Then f.Apply()
                End Using
            End If
            If ok AndAlso TypeOf action Is DBAGet Then ok = FrmDBActionRead.OpenDialog(parentForm, DirectCast(action, DBAGet))
            If Not ok AndAlso isNew Then
                action.Dispose()
                Return Nothing
            End If
            Return action
        End Function

        ''' <summary>The source a modify's column item takes its value from ("" without one).</summary>
        Private Shared Function ColumnSrcID(ci As DBSQLColumnItem) As String
            Return If(ci Is Nothing OrElse ci.SourceValue Is Nothing, "", ci.SourceValue.GetFullSrcID())
        End Function

        Private Shared Function NewAction(typeName As String, ds As PageDynStructure) As DBActionBase
            Select Case typeName
                Case "Get" : Return New DBAGet(ds)
                Case "Modify" : Return New DBAModify(ds)
                Case "Delete" : Return New DBADelete(ds)
                Case "Flag" : Return New DBAFlag(ds)
                Case "RandomValue" : Return New DBARandomValue(ds)
                Case "SendMail" : Return New DBASendMail(ds)
                Case "SessionWrite" : Return New DBASessionWrite(ds)
                Case "CookieWrite" : Return New DBACookieWrite(ds)
                Case "Redirect" : Return New DBARedirect(ds)
                Case "ErrorStop" : Return New DBAErrorStop(ds)
                Case "PHPCustom" : Return New DBAPHPCustom(ds)
            End Select
            Return Nothing
        End Function

        Private Sub New(ds As PageDynStructure, action As DBActionBase)
            MyBase.New(My.Resources.Text.Other._0343 & ": " & action.Type, 520, 420)
            _DynS = ds
            _Action = action
            AddRow(My.Resources.Text.Other._0105 & ":", _Name).Text = action.Name(False)
            _Condition.Items.Add("")
            For Each c In ds.DynConditions
                _Condition.Items.Add(c.Name(False))
            Next
            _Condition.SelectedItem = If(action.Condition Is Nothing, "", action.Condition.Name(False))
            AddRow(My.Resources.Text.Other._0110 & ":", _Condition)
            AddRow("", _ConditionNot).Checked = action.ConditionNOT
            ' A data action (delete, modify) acts on the rows its filter selects.
            If TypeOf action Is DBActionDataBase Then
                _Filter.Items.Add("")
                For Each f In DynBoolExprBase.GetTopLevelExpressions(ds.DynFilters)
                    _Filter.Items.Add(f.Name(False))
                Next
                _Filter.SelectedItem = If(action.Filter Is Nothing, "", action.Filter.Name(False))
                AddRow(My.Resources.Text.Other._0340 & ":", _Filter)
            End If
            ' An insert/update writes the columns given a value (their tables follow); with a
            ' filter it updates the rows the filter selects, else it inserts a row. Keys are never written.
            ' A Get reads the ticked columns, keys too.
            If TypeOf action Is DBAModify OrElse TypeOf action Is DBAGet Then
                Dim items = If(TypeOf action Is DBAGet, Nothing, DirectCast(action, DBAModify).SQLModify().ColumnItems)
                For Each col In DB.DBSrc.DBDatabase.MainDB.GetAllColumns()
                    If items Is Nothing Then _ColumnControls(col) = AddRow(col.OEFullName() & ":", New CheckBox) : Continue For
                    If col.IsPrimaryID Then Continue For
                    _ColumnControls(col) = AddRow(col.OEFullName() & ":", SourceCombo(ds, ColumnSrcID(DBSQLColumnItem.FindByColumn(col, items))))
                Next
            End If
            For Each kv In action.GetParams
                Dim caption As String = CStr(action(kv.Key))
                If S0(caption) Then caption = kv.Key
                Dim c As Control
                If TypeOf kv.Value Is DBValue Then
                    c = SourceCombo(ds, DirectCast(kv.Value, DBValue).GetFullSrcID())
                ElseIf TypeOf kv.Value Is Boolean Then
                    c = New CheckBox With {.Checked = CBool(kv.Value)}
                ElseIf kv.Value Is Nothing OrElse TypeOf kv.Value Is String Then
                    c = New TextBox With {.Text = CStr(kv.Value)}
                Else
                    Continue For
                End If
                _ParamControls(kv.Key) = AddRow(caption & ":", c)
            Next
        End Sub

        Private Sub Apply()
            If S1(_Name.Text) AndAlso _Name.Text <> _Action.Name(False) Then _Action.Name = _Name.Text
            Dim cName As String = CStr(_Condition.SelectedItem)
            _Action.Condition = If(S0(cName), Nothing, TryCast(PageDynStructure.DynFindByName(cName, _DynS.DynConditions), DBCondition))
            _Action.ConditionNOT = _ConditionNot.Checked
            Dim fName As String = CStr(_Filter.SelectedItem)
            If _Filter.Parent IsNot Nothing AndAlso fName <> If(_Action.Filter Is Nothing, "", _Action.Filter.Name(False)) Then
                _Action.Filter = If(S0(fName), Nothing, TryCast(PageDynStructure.DynFindByName(fName, _DynS.DynFilters), DBFilter))
            End If
            For Each kv In _ParamControls
                Dim current As Object = _Action.GetParams(kv.Key)
                If TypeOf current Is DBValue Then
                    Dim v As DBValue = DirectCast(current, DBValue)
                    If Not StringEqual(v.GetFullSrcID(), kv.Value.Text) AndAlso S1(kv.Value.Text) Then v.SetBySrcID(SourceID(_DynS, kv.Value.Text, v.Type), v.Type)
                ElseIf TypeOf kv.Value Is CheckBox Then
                    _Action.SetParam(kv.Key, DirectCast(kv.Value, CheckBox).Checked)
                Else
                    _Action.SetParam(kv.Key, kv.Value.Text)
                End If
            Next
            For Each kv In _ColumnControls
                If TypeOf _Action Is DBAGet Then
                    If DirectCast(kv.Value, CheckBox).Checked Then DirectCast(_Action, DBAGet).AddColumn(kv.Key)
                    Continue For
                End If
                Dim modify = DirectCast(_Action, DBAModify)
                Dim ci = DBSQLColumnItem.FindByColumn(kv.Key, modify.SQLModify().ColumnItems)
                If StringEqual(ColumnSrcID(ci), kv.Value.Text) Then Continue For
                If S0(kv.Value.Text) Then
                    modify.DisposeDBColumnItem(ci)
                Else
                    modify.AddOrRelinkColumnBySrcID(kv.Key, SourceID(_DynS, kv.Value.Text, kv.Key.SType))
                End If
            Next
        End Sub

    End Class
End Namespace
