' Models a condition node that is either one comparison between a left and a right DBValue or a
' combination of child conditions joined by a boolean operator, built on the expression-tree logic
' of DynBoolExprBase. A simple node keeps its operands in _ValueLeft and _ValueRight, and
' OnSetComplex discards them when the node becomes a combination. Printing, value collection and
' item collection all branch on IsSimple, recursing into children cast to DBCondition for combined
' nodes. Renaming pushes the new name into the formatted items of the owning structure. JSON
' parameters for the operands are written only when the simple form is complete.
Imports zenleTro.DB.Packs
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.DBValues
Imports zenleTro.WebElement
Imports zenleTro.DB.Exchange

Namespace DB.Actions

    ''' <summary>
    ''' Object holding links to values used in operation
    ''' </summary>
    <Serializable()>
    Public Class DBCondition
        Inherits DynBoolExprBase

        ''' <summary>
        ''' Builds a condition bound to the structure, passing the name to the constructor and then
        ''' assigning it again through the Name property.
        ''' </summary>
        Public Shared Function CreateNewCondition(ds As PageDynStructure, Optional ByVal name As String = "") As DBCondition
            Dim newC As New DBCondition(ds, name)
            newC.Name = name
            Return newC
        End Function

        ''' <summary>
        ''' Creates the condition and switches it to simple mode with operator c; an operand given
        ''' as Nothing leaves that side unset, because SetAsSimpleCondition skips Nothing arguments.
        ''' </summary>
        Public Shared Function CreateSimpleCondition(ByVal c As EnuDBCompareOperator, ByVal vLeft As DBValues.DBValue, ByVal vRight As DBValues.DBValue, ByVal ds As PageDynStructure, Optional ByVal name As String = "") As DBCondition
            Dim newC As DBCondition = CreateNewCondition(ds, name)
            newC.SetAsSimpleCondition(c, vLeft, vRight)
            Return newC
        End Function

        Public Sub New(ByVal ds As WebElement.PageDynStructure, Optional ByVal pName As String = "")
            MyBase.New(ds, pName)
        End Sub

        ''' <summary>
        ''' Lets the base class create new nodes of this subclass rather than of the base type.
        ''' </summary>
        Protected Overrides Function NewInstance(ds As PageDynStructure, Optional pName As String = "") As DynBoolExprBase
            Return New DBCondition(ds, pName)
        End Function

        ''' <summary>
        ''' Conditions are listed in the structure's DynConditions; without a structure there is no
        ''' list, so Nothing is returned.
        ''' </summary>
        Protected Overrides Function ParentList() As List(Of IDAUnit)
            Return If(DynS Is Nothing, Nothing, DynS.DynConditions)
        End Function

        Protected Overrides Function DefaultNamePrefix() As String
            Return "Condition"
        End Function

        Public Overrides ReadOnly Property Type As String
            Get
                ' CSimple marks a single comparison, CComb a combination of child conditions.
                Return If(Me.IsSimple, "CSimple", "CComb")
            End Get
        End Property

        ''' <summary>
        ''' Acts only when S1 accepts the old name and a structure is attached. Each formatted item
        ''' that GetItem resolves is asked to replace references to oldName with the current Name;
        ''' IDs that resolve to Nothing are skipped.
        ''' </summary>
        Protected Overrides Sub OnNameChanged(oldName As String)
            If S1(oldName) AndAlso DynS IsNot Nothing Then
                'Adjust formatted item references
                Dim fic As FormattedItemContainer = DynS.DynFormattedItemContainer
                If fic IsNot Nothing Then
                    Dim fitems = fic.GetAllSrcIDs(False, Nothing)
                    For Each fid In fitems
                        Dim fitem As DBFormattedItem = fic.GetItem(fid)
                        If fitem IsNot Nothing Then
                            fitem.UpdateConditionName(oldName, Me.Name)
                        End If
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' Does nothing when the target is missing or is not a DBCondition. After the base copy,
        ''' operands are shared when sameReferences is True; otherwise each non-null operand is
        ''' cloned, so later changes to the copy's values do not reach this condition.
        ''' </summary>
        Public Overrides Sub CloneTo(targetExpr As DynBoolExprBase, Optional ByVal sameReferences As Boolean = False)
            If targetExpr Is Nothing OrElse (Not TypeOf targetExpr Is DBCondition) Then Exit Sub
            MyBase.CloneTo(targetExpr, sameReferences)
            Dim targetCnd As DBCondition = targetExpr

            ' References are copied first, and the cloning step below replaces them when shared
            ' references are not requested.
            targetCnd._ValueLeft = _ValueLeft
            targetCnd._ValueRight = _ValueRight
            If Not sameReferences Then
                If _ValueLeft IsNot Nothing Then targetCnd._ValueLeft = _ValueLeft.Clone
                If _ValueRight IsNot Nothing Then targetCnd._ValueRight = _ValueRight.Clone
            End If
        End Sub

        ''' <summary>
        ''' Disposes and releases both operands before the base cleanup; any exception, or False
        ''' from the base, gives False, otherwise True.
        ''' </summary>
        Public Overrides Function DisposeExpression(Optional forceDisposeAll As Boolean = False) As Boolean
            Try

                If _ValueLeft IsNot Nothing Then _ValueLeft.Dispose()
                If _ValueRight IsNot Nothing Then _ValueRight.Dispose()
                _ValueLeft = Nothing
                _ValueRight = Nothing

                If (Not MyBase.DisposeExpression(forceDisposeAll)) Then Return False
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Prints the left operand with Print(False), and falls back to the base text when no left
        ''' value is set; PrintRight below does the same for the right side.
        ''' </summary>
        Protected Overrides Function PrintLeft() As String
            If _ValueLeft Is Nothing Then Return MyBase.PrintLeft()
            Return CStr(_ValueLeft.Print(False))
        End Function

        Protected Overrides Function PrintRight() As String
            If _ValueRight Is Nothing Then Return MyBase.PrintRight()
            Return CStr(_ValueRight.Print(False))
        End Function

        ''' <summary>
        ''' Operand storage for simple mode; OnSetComplex sets both fields to Nothing.
        ''' </summary>
        Dim _ValueLeft As DBValue
        Dim _ValueRight As DBValue

        Public Property ValueLeft As DBValue
            Get
                Return _ValueLeft
            End Get
            Set(value As DBValue)
                _ValueLeft = value
            End Set
        End Property

        Public Property ValueRight As DBValue
            Get
                Return _ValueRight
            End Get
            Set(value As DBValue)
                _ValueRight = value
            End Set
        End Property

        ''' <summary>
        ''' ByRef lets a newly created DBValue go straight into the caller's field before it is
        ''' pointed at the source. Without a structure the method returns at once and the operand
        ''' keeps its old state.
        ''' </summary>
        Private Sub _SetValBySrcID(ByRef val As DBValue, ByVal fullSrcId As String, ByVal dataType As EnuDBType)
            If DynS Is Nothing Then Exit Sub
            If val Is Nothing Then val = New DBValue(DynS, dataType)
            val.SetBySrcID(fullSrcId, dataType)
        End Sub

        Public Sub SetLeftBySourceID(ByVal fullSrcId As String, ByVal dataType As DBSrc.EnuDBType)
            _SetValBySrcID(_ValueLeft, fullSrcId, dataType)
        End Sub

        Public Sub SetRightBySourceID(ByVal fullSrcId As String, ByVal dataType As DBSrc.EnuDBType)
            _SetValBySrcID(_ValueRight, fullSrcId, dataType)
        End Sub

        ''' <summary>
        ''' Switching to a combination drops both operands, so a complex node holds no comparison
        ''' values.
        ''' </summary>
        Protected Overrides Sub OnSetComplex()
            _ValueLeft = Nothing
            _ValueRight = Nothing
        End Sub

        ''' <summary>
        ''' Sets operator c and simple mode; a Nothing argument keeps the existing operand on that
        ''' side instead of clearing it.
        ''' </summary>
        Public Sub SetAsSimpleCondition(ByVal c As EnuDBCompareOperator, Optional ByVal vLeft As DBValues.DBValue = Nothing, Optional ByVal vRight As DBValues.DBValue = Nothing)
            Me.SetSimple(c)
            If vLeft IsNot Nothing Then Me.ValueLeft = vLeft
            If vRight IsNot Nothing Then Me.ValueRight = vRight
        End Sub

        ''' <summary>
        ''' Same as SetAsSimpleCondition, but builds the operands from source IDs and types. The
        ''' operator is set even when no structure is attached, and in that case the operands stay
        ''' as they were.
        ''' </summary>
        Public Sub SetAsSimpleConditionBySrcId(ByVal c As EnuDBCompareOperator, ByVal leftSrcID As String, ByVal leftType As DBSrc.EnuDBType, ByVal rightSrcID As String, ByVal rightType As DBSrc.EnuDBType)
            Me.SetSimple(c)
            Me.SetLeftBySourceID(leftSrcID, leftType)
            Me.SetRightBySourceID(rightSrcID, rightType)
        End Sub

        ''' <summary>
        ''' Returns the newly appended simple child, so the caller can adjust it further.
        ''' </summary>
        Public Function AddSimpleCondition(ByVal c As EnuDBCompareOperator, vLeft As DBValues.DBValue, ByVal vRight As DBValues.DBValue, Optional boolOper As EnuDBBoolOperations = EnuDBBoolOperations.boNotSpecified) As DBCondition
            If IsSimple Then
                RemoveAllChildren(True)
                Dim newC As New DBCondition(Me.DynS, "")
                newC.SetAsSimpleCondition(c, vLeft, vRight)
                AddChild(newC, EnuDBBoolOperations.boNotSpecified)
            End If

            ' The returned child is appended with boolOper. The given DBValue objects are passed
            ' by reference, not cloned.
            Dim nBC As New DBCondition(DynS, "")
            nBC.SetAsSimpleCondition(c, vLeft, vRight)
            Me.AddChild(nBC, boolOper)
            Return nBC
        End Function

        ''' <summary>
        ''' Returns at once when S0 returns True for the text. For a non-empty value from a
        ''' FormattedItemContainer, the detailed source info becomes a single-quoted title
        ''' attribute, with single quotes in it replaced by double quotes. The text is then wrapped
        ''' in a bold tag.
        ''' </summary>
        Protected Sub WrapValueHTML(ByRef printval As String, value As DBValue)
            If S0(printval) Then Exit Sub
            Dim moreinfo As String = ""
            If (Not value.Empty) AndAlso TypeOf value.SrcContainer Is FormattedItemContainer Then
                moreinfo = " title='" & value.SrcContainer.PrintDetailedInfo(value.SrcID, 0, Nothing).Replace("'", """") & "'"
            End If
            printval = String.Format("<b{0}>{1}</b>", moreinfo, printval)
        End Sub

        ''' <summary>
        ''' Builds a text form in parentheses and recurses into children. withHTML only adds bold
        ''' wrappers and tooltips around printed source IDs. For example, with fNot set and operands
        ''' printing A and B, the result is (NOT (A op B)), where op is the text from
        ''' ComparisonTypeToStr.
        ''' </summary>
        Public Function PrintHTML(ByVal withHTML As Boolean) As String
            Dim mstr As String = "("

            If Me.fNot Then mstr &= "NOT ("

            If Me.IsSimple Then
                Dim comparOp As String = DynBoolExprBase.ComparisonTypeToStr(Me.ComparisonType, False)
                Dim prLeft As String = Me.PrintLeft
                ' Printed source IDs take precedence over PrintLeft. If S0 returns True for them,
                ' the plain operand text is used and no HTML is added; the right side follows the
                ' same rule.
                If ValueLeft IsNot Nothing Then
                    prLeft = ValueLeft.PrintAllSrcIDs
                    If S0(prLeft) Then
                        prLeft = Me.PrintLeft
                    Else
                        If withHTML Then Me.WrapValueHTML(prLeft, ValueLeft)
                    End If
                End If
                Dim prRight As String = Me.PrintRight
                If ValueRight IsNot Nothing Then
                    prRight = ValueRight.PrintAllSrcIDs
                    If S0(prRight) Then
                        prRight = Me.PrintRight
                    Else
                        If withHTML Then Me.WrapValueHTML(prRight, ValueRight)
                    End If
                End If
                ' Null and true tests have one operand, so only the left side is printed.
                If Me.ComparisonType = EnuDBCompareOperator.ftIsNull Then
                    mstr &= "IsNULL(" & prLeft & ")"
                ElseIf Me.ComparisonType = EnuDBCompareOperator.ftIsTrue Then
                    mstr &= "IsTRUE(" & prLeft & ")"
                Else
                    mstr &= prLeft & " " & comparOp & " " & prRight
                End If
            Else
                ' Each child's output is joined to the text with the children operator through
                ' AddWithSeparator. The direct cast means a child that is not a DBCondition raises
                ' an exception.
                Dim cBoolOper As String = DynBoolExprBase.BoolOperToStr(Me.ChildrenBoolOperation)
                For i = 0 To Me.Children.Count - 1
                    Dim [isNOT] As Boolean = Me(i)
                    Dim [partial] As String = ""
                    If [isNOT] Then
                        mstr &= "NOT "
                    End If
                    [partial] &= CType(Me.Children(i), DBCondition).PrintHTML(withHTML)
                    mstr = AddWithSeparator(mstr, [partial], cBoolOper)
                Next
            End If

            If Me.fNot Then mstr &= ")"

            mstr &= ")"

            Return mstr
        End Function

        Public Overrides Function Print() As String
            Return PrintHTML(False)
        End Function

        ''' <summary>
        ''' Adds operands depth first into accList, creating the list when none is passed.
        ''' Duplicates are not filtered here, unlike DSIAllUsedItems.
        ''' </summary>
        Public Function AllUsedValues(Optional ByVal accList As List(Of DBValue) = Nothing) As List(Of DBValue)
            If accList Is Nothing Then accList = New List(Of DBValue)
            If IsSimple Then
                If ValueLeft IsNot Nothing Then accList.Add(ValueLeft)
                If ValueRight IsNot Nothing Then accList.Add(ValueRight)
            Else
                For c = 0 To Children.Count - 1
                    CType(Children(c), DBCondition).AllUsedValues(accList)
                Next
            End If
            Return accList
        End Function

        Protected Overrides Function JSONUpdatedParams()
            ' Operands are written only for a simple condition with a left value and either a
            ' right value or an operator code of 100 or more. Otherwise the SmpOp, SmpLeft and
            ' SmpRight entries are removed, so values from an earlier state do not stay in
            ' JSONParams.
            If Me.IsSimple AndAlso _ValueLeft IsNot Nothing AndAlso (_ValueRight IsNot Nothing OrElse CInt(ComparisonType) >= 100) Then
                JSONAddParamDBValueInd("SmpLeft", _ValueLeft)
                JSONParams("SmpOp") = Me.ComparisonType
                JSONAddParamDBValueInd("SmpRight", _ValueRight)
            Else
                JSONParams.Remove("SmpOp")
                JSONParams.Remove("SmpLeft")
                JSONParams.Remove("SmpRight")
            End If
            Return MyBase.JSONUpdatedParams
        End Function

        Public Overrides Function DSIAllUsedSources(Optional accList As List(Of String) = Nothing) As List(Of String)
            Return MyBase.DSIAllUsedSources(accList)
        End Function


        ''' <summary>
        ''' For simple conditions, adds each operand not already present, after the base has added
        ''' its items; a new list is created here when none was passed.
        ''' </summary>
        Public Overrides Function DSIAllUsedItems(Optional accList As List(Of IDynStructItem) = Nothing) As List(Of IDynStructItem)
            MyBase.DSIAllUsedItems(accList)
            If IsSimple Then
                If accList Is Nothing Then accList = New List(Of IDynStructItem)
                If ValueLeft IsNot Nothing AndAlso (Not accList.Contains(ValueLeft)) Then accList.Add(ValueLeft)
                If ValueRight IsNot Nothing AndAlso (Not accList.Contains(ValueRight)) Then accList.Add(ValueRight)
            End If
            Return accList
        End Function

        Public Overrides Function DSIPrintCaption(Optional ByVal infoType As Integer = 0) As String
            Return MyBase.DSIPrintCaption(infoType)
        End Function

    End Class

End Namespace
