Imports ZenleTro.DB.Actions
Imports ZenleTro.DB.DBSrc
Imports ZenleTro.DB.DBValues
Imports ZenleTro.WebElement

Namespace DB.DBForm
    ''' <summary>
    ''' Edits a condition or a filter. A simple expression compares a left and a right operand
    ''' (condition: two page sources; filter: a database column and a page source); a combined
    ''' one joins its children with AND / OR, each child edited in its own dialog.
    ''' </summary>
    Public Class FrmDBEditBoolExpr
        Inherits FrmDBDialogBase

        Private ReadOnly _Expr As DynBoolExprBase
        Private ReadOnly _Name As New TextBox
        Private ReadOnly _Not As New CheckBox With {.Text = "NOT"}
        Private ReadOnly _Operator As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Private ReadOnly _BoolOper As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Private ReadOnly _Children As New ListBox With {.Height = 80}
        Private ReadOnly _Left As ComboBox
        Private ReadOnly _Right As ComboBox
        Private ReadOnly _Columns As New List(Of DBColumn)

        ''' <summary>
        ''' Returns the edited expression (changes are applied only on OK).
        ''' </summary>
        Public Shared Function OpenEditDialog(parentForm As Object, expr As DynBoolExprBase) As DynBoolExprBase
            If expr Is Nothing Then Return Nothing
            Using f As New FrmDBEditBoolExpr(expr)
                If f.ShowModal(parentForm) Then f.Apply()
            End Using
            Return expr
        End Function

        Private Sub New(expr As DynBoolExprBase)
            MyBase.New(If(TypeOf expr Is DBFilter, "Filter", "Condition"), 560, 330)
            _Expr = expr
            AddRow("Name:", _Name).Text = expr.Name(False)
            AddRow("", _Not).Checked = expr.fNot
            If Not expr.IsSimple Then
                For Each bo As EnuDBBoolOperations In [Enum].GetValues(GetType(EnuDBBoolOperations))
                    _BoolOper.Items.Add(bo)
                Next
                _BoolOper.SelectedItem = expr.ChildrenBoolOperation
                AddRow("Join children:", _BoolOper)
                _FillChildren()
                AddRow("Children:", _Children, 90)
                Dim bEdit As New Button With {.Text = "Edit child..."}
                AddHandler bEdit.Click, Sub() _EditChild()
                AddRow("", bEdit)
            Else
                For Each op As EnuDBCompareOperator In [Enum].GetValues(GetType(EnuDBCompareOperator))
                    _Operator.Items.Add(New KeyValuePair(Of String, EnuDBCompareOperator)(DynBoolExprBase.ComparisonTypeToStr(op, False), op))
                Next
                _Operator.DisplayMember = "Key"
                For Each it In _Operator.Items
                    If DirectCast(it, KeyValuePair(Of String, EnuDBCompareOperator)).Value = expr.ComparisonType Then _Operator.SelectedItem = it
                Next
                If TypeOf expr Is DBFilter Then
                    Dim f As DBFilter = DirectCast(expr, DBFilter)
                    _Left = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
                    For Each t In DBDatabase.MainDB.Tables
                        For Each s In t.Sources
                            For Each c In s.Columns
                                _Columns.Add(c)
                                _Left.Items.Add(c.OEFullName())
                            Next
                        Next
                    Next
                    If f.ValueLeft IsNot Nothing Then _Left.SelectedItem = f.ValueLeft.ToStr(DBSQLColumnItem.EnuToStrType.ttID)
                    Dim rv As DBValue = If(f.ValueRight Is Nothing, Nothing, f.ValueRight.Value())
                    _Right = SourceCombo(expr.DynS, If(rv Is Nothing, Nothing, rv.GetFullSrcID()))
                Else
                    Dim c As DBCondition = DirectCast(expr, DBCondition)
                    _Left = SourceCombo(expr.DynS, If(c.ValueLeft Is Nothing, Nothing, c.ValueLeft.GetFullSrcID()))
                    _Right = SourceCombo(expr.DynS, If(c.ValueRight Is Nothing, Nothing, c.ValueRight.GetFullSrcID()))
                End If
                AddRow("Left:", _Left)
                AddRow("Operator:", _Operator)
                AddRow("Right:", _Right)
                Dim bSplit As New Button With {.Text = "Make combined (add child)"}
                AddHandler bSplit.Click, Sub() _MakeCombined()
                AddRow("", bSplit)
            End If
        End Sub

        Private Sub _FillChildren()
            _Children.Items.Clear()
            For Each ch In _Expr.Children
                _Children.Items.Add(ch.PrintForCaptions())
            Next
        End Sub

        Private Sub _EditChild()
            If _Children.SelectedIndex < 0 Then Exit Sub
            OpenEditDialog(Me, _Expr.Children(_Children.SelectedIndex))
            _FillChildren()
        End Sub

        ''' <summary>
        ''' The current comparison becomes the first child and a new empty one is added; the dialog
        ''' then closes so the combined expression can be reopened.
        ''' </summary>
        Private Sub _MakeCombined()
            Apply()
            _Expr.PutSimpleIntoChild()
            If TypeOf _Expr Is DBFilter Then
                _Expr.AddChild(DBFilter.CreateNewFilter(_Expr.DynS, _Expr.Name(False) & "_Sub"))
            Else
                _Expr.AddChild(DBCondition.CreateNewCondition(_Expr.DynS, _Expr.Name(False) & "_Sub"))
            End If
            DialogResult = DialogResult.Cancel
        End Sub

        Private Sub Apply()
            If S1(_Name.Text) AndAlso _Name.Text <> _Expr.Name(False) Then _Expr.Name = _Name.Text
            _Expr.fNot = _Not.Checked
            If Not _Expr.IsSimple Then
                If _BoolOper.SelectedItem IsNot Nothing Then _Expr.ChildrenBoolOperation = DirectCast(_BoolOper.SelectedItem, EnuDBBoolOperations)
                Exit Sub
            End If
            If _Operator.SelectedItem IsNot Nothing Then _Expr.ComparisonType = DirectCast(_Operator.SelectedItem, KeyValuePair(Of String, EnuDBCompareOperator)).Value
            If TypeOf _Expr Is DBFilter Then
                Dim f As DBFilter = DirectCast(_Expr, DBFilter)
                If _Left.SelectedIndex >= 0 Then f.SetLeftAsColumn(_Columns(_Left.SelectedIndex))
                Dim rv As DBValue = If(f.ValueRight Is Nothing, Nothing, f.ValueRight.Value())
                If S1(_Right.Text) AndAlso (rv Is Nothing OrElse Not StringEqual(rv.GetFullSrcID(), _Right.Text)) Then
                    Dim t As EnuDBType = If(f.ValueLeft Is Nothing, EnuDBType.tText, f.ValueLeft.Type)
                    Dim v As New DBValue(_Expr.DynS, t)
                    v.SetBySrcID(SourceID(_Expr.DynS, _Right.Text, t), t)
                    f.SetRightAsDBValue(v)
                End If
            Else
                Dim c As DBCondition = DirectCast(_Expr, DBCondition)
                Dim lt As EnuDBType = If(c.ValueLeft Is Nothing, EnuDBType.tText, c.ValueLeft.Type)
                Dim rt As EnuDBType = If(c.ValueRight Is Nothing, EnuDBType.tText, c.ValueRight.Type)
                If S1(_Left.Text) Then c.SetLeftBySourceID(SourceID(c.DynS, _Left.Text, lt), lt)
                If S1(_Right.Text) Then c.SetRightBySourceID(SourceID(c.DynS, _Right.Text, rt), rt)
            End If
        End Sub

    End Class
End Namespace
