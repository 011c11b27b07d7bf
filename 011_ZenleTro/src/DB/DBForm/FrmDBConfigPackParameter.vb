Imports ZenleTro.DB.Actions
Imports ZenleTro.DB.DBSrc
Imports ZenleTro.DB.DBValues
Imports ZenleTro.DB.Packs
Imports ZenleTro.WebElement

Namespace DB.DBForm
    ''' <summary>
    ''' Creates or edits a pack parameter: what it is linked to (a page value, a table or column
    ''' name, an action parameter, an event priority, a page to create or an information text),
    ''' its name and description, and the flags the unpack wizard reads.
    ''' </summary>
    Public Class FrmDBConfigPackParameter
        Inherits FrmDBDialogBase

        Private Shared ReadOnly ParamTypes As String() = {"Value", "Table name", "Column name", "Action parameter", "Event priority", "Page to create", "Information"}

        Private ReadOnly _Param As DBPackParamBase
        Private ReadOnly _AllParams As List(Of DBPackParamBase)
        Private ReadOnly _Name As New TextBox
        Private ReadOnly _Description As New TextBox
        Private ReadOnly _Target As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Private ReadOnly _TargetItems As New List(Of Object)
        Private ReadOnly _Value As New TextBox
        Private ReadOnly _Flags As New Dictionary(Of String, CheckBox)
        Private ReadOnly _RegExp As New TextBox

        ''' <summary>
        ''' With param Nothing the user picks a type and param receives the new parameter. Returns
        ''' True on OK.
        ''' </summary>
        Public Shared Function OpenDialog(packStored As DBPackStored, allParams As List(Of DBPackParamBase), paramPages As List(Of DBPackWizardPage),
                                          ByRef param As DBPackParamBase, ds As PageDynStructure, Optional parentForm As Object = Nothing) As Boolean
            If ds Is Nothing Then Return False
            Dim p As DBPackParamBase = param
            If p Is Nothing Then
                Dim typeName As String = ParamTypes(0)
                If Not FrmDBInputChoice.Input(parentForm, typeName, False, New List(Of String)(ParamTypes), Nothing,
                                              FrmDBInputChoice.EnuType.Text, ParamTypes(0), "Type:", "New parameter", False) Then Return False
                Select Case Array.IndexOf(ParamTypes, typeName)
                    Case 0 : p = New DBPackParamDynValue
                    Case 1 : p = New DBPackParamTableName
                    Case 2 : p = New DBPackParamColumnName
                    Case 3 : p = New DBPackParamActionParam
                    Case 4 : p = New DBPackParamEventPriority
                    Case 5 : p = New DBPackParamCreatePage
                    Case Else : p = New DBPackParamInfo
                End Select
                p.DynS = ds
                If packStored IsNot Nothing Then p.Pack = packStored.Pack
            End If
            Using f As New FrmDBConfigPackParameter(p, allParams, ds)
                If Not f.ShowModal(parentForm) Then Return False
                If Not f.Apply() Then Return False
            End Using
            param = p
            Return True
        End Function

        Private Sub New(p As DBPackParamBase, allParams As List(Of DBPackParamBase), ds As PageDynStructure)
            MyBase.New("Pack parameter", 540, 430)
            _Param = p
            _AllParams = allParams
            AddRow("Name:", _Name).Text = p.Name.GetValue("DEFAULT")
            AddRow("Description:", _Description).Text = p.Description.GetValue("DEFAULT")
            Dim current As String = Nothing
            If TypeOf p Is DBPackParamDynValue Then
                For Each v In ds.DynValues
                    If v IsNot Nothing AndAlso S1(v.GetFullSrcID()) Then _AddTarget(v.GetFullSrcID(), v)
                Next
                current = DirectCast(p, DBPackParamDynValue).FullSrcID
            ElseIf TypeOf p Is DBPackParamColumnName Then
                For Each t In DBDatabase.MainDB.Tables
                    For Each s In t.Sources
                        For Each c In s.Columns
                            _AddTarget(t.DBName() & "." & c.DBName(), c)
                        Next
                    Next
                Next
                Dim cp = DirectCast(p, DBPackParamColumnName)
                current = cp.TabName & "." & cp.OrigName
            ElseIf TypeOf p Is DBPackParamTableName Then
                For Each t In DBDatabase.MainDB.Tables
                    _AddTarget(t.DBName(), t)
                Next
                current = DirectCast(p, DBPackParamTableName).OrigName
            ElseIf TypeOf p Is DBPackParamActionParam Then
                For Each a In ds.DynActions
                    If Not TypeOf a Is DBActionBase Then Continue For
                    For Each k In DirectCast(a, DBActionBase).GetParams.Keys
                        _AddTarget(a.Name(False) & "." & k, New KeyValuePair(Of DBActionBase, String)(DirectCast(a, DBActionBase), k))
                    Next
                Next
                Dim ap = DirectCast(p, DBPackParamActionParam)
                If ap.Action IsNot Nothing Then current = ap.Action.Name(False) & "." & ap.ParamName
            ElseIf TypeOf p Is DBPackParamEventPriority Then
                For Each ev In ds.DynEvents
                    _AddTarget(ev.Name(False), ev)
                Next
                Dim ep = DirectCast(p, DBPackParamEventPriority)
                If ep.PEvent IsNot Nothing Then current = ep.PEvent.Name(False)
            End If
            If _TargetItems.Count > 0 Then
                AddRow("Linked to:", _Target)
                If current IsNot Nothing Then _Target.SelectedItem = current
            End If
            AddRow("Value:", _Value).Text = p.PrintValue(True)
            For Each flag In {"Expert", "Optional", "Obligatory before unpack", "Must be filled", "Shared in category", "Always in auto install"}
                _Flags(flag) = AddRow("", New CheckBox With {.Text = flag})
            Next
            _Flags("Expert").Checked = p.Expert
            _Flags("Optional").Checked = p.ParamOptional
            _Flags("Obligatory before unpack").Checked = p.ObligatoryBeforeUnpack
            _Flags("Must be filled").Checked = p.MustBeFilled
            _Flags("Shared in category").Checked = p.SharedInCategory
            _Flags("Always in auto install").Checked = p.AlwaysUseInAutoInstall
            AddRow("Value reg. exp.:", _RegExp).Text = p.ValueRegExp
        End Sub

        Private Sub _AddTarget(caption As String, item As Object)
            _Target.Items.Add(caption)
            _TargetItems.Add(item)
        End Sub

        ''' <summary>
        ''' A name already used by another parameter is refused.
        ''' </summary>
        Private Function Apply() As Boolean
            Dim name As String = _Name.Text.Trim()
            If S0(name) Then Return False
            If _AllParams IsNot Nothing Then
                For Each other In _AllParams
                    If other IsNot _Param AndAlso other.Name.GetValue("DEFAULT") = name Then
                        Modules.ModMsgBox.OEMsgBox(name, Modules.ModMsgBox.MsgBoxType.Err)
                        Return False
                    End If
                Next
            End If
            _Param.Name.SetValue(name, "DEFAULT")
            _Param.Description.SetValue(_Description.Text, "DEFAULT")
            Dim target As Object = If(_Target.SelectedIndex >= 0, _TargetItems(_Target.SelectedIndex), Nothing)
            If target IsNot Nothing Then
                If TypeOf _Param Is DBPackParamDynValue Then
                    DirectCast(_Param, DBPackParamDynValue).LinkToDBValue(DirectCast(target, DBValue))
                ElseIf TypeOf _Param Is DBPackParamColumnName Then
                    Dim c = DirectCast(target, DBColumn)
                    Dim cp = DirectCast(_Param, DBPackParamColumnName)
                    cp.TabName = c.ParentSource.ParentTable.DBName()
                    cp.OrigName = c.DBName()
                ElseIf TypeOf _Param Is DBPackParamTableName Then
                    DirectCast(_Param, DBPackParamTableName).OrigName = DirectCast(target, DBTable).DBName()
                ElseIf TypeOf _Param Is DBPackParamActionParam Then
                    Dim kv = DirectCast(target, KeyValuePair(Of DBActionBase, String))
                    DirectCast(_Param, DBPackParamActionParam).LinkToActionParam(kv.Key, kv.Value)
                ElseIf TypeOf _Param Is DBPackParamEventPriority Then
                    DirectCast(_Param, DBPackParamEventPriority).LinkToEvent(DirectCast(target, DBEvent))
                End If
            End If
            If Not StringEqual(_Value.Text, _Param.PrintValue(True)) Then _Param.SetValueFromControl(_Value, "DEFAULT")
            _Param.Expert = _Flags("Expert").Checked
            _Param.ParamOptional = _Flags("Optional").Checked
            _Param.ObligatoryBeforeUnpack = _Flags("Obligatory before unpack").Checked
            _Param.MustBeFilled = _Flags("Must be filled").Checked
            _Param.SharedInCategory = _Flags("Shared in category").Checked
            _Param.AlwaysUseInAutoInstall = _Flags("Always in auto install").Checked
            _Param.ValueRegExp = _RegExp.Text
            Return True
        End Function

    End Class
End Namespace
