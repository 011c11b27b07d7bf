Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.DBValues
Imports zenleTro.DB.Exchange


Namespace DB.Actions
    <Serializable()>
    Public Class DBAGet
        Inherits DBActionDataBase
        ' special Getter: delivers value of the first item of the table or delivers targetValues (Value) if there are any

        Private Function _ParamNameOffset() As String
            ' These strings are the keys into pParams2 and pParamUINames. Renaming one orphans
            ' parameters already stored under the old key.
            Return "Offset"
        End Function
        Private Function _ParamNameLimit() As String
            Return "Limit"
        End Function

        Private Function _ParamNameTotal() As String
            Return "GetTotalNumRows"
        End Function

        Protected Overrides Sub VerifyParams()
            MyBase.VerifyParams()
            InsureParamPresence(_ParamNameOffset(), DBSrc.EnuDBType.tInt, "LIMIT Offset")
            InsureParamPresence(_ParamNameLimit(), DBSrc.EnuDBType.tInt, "LIMIT Amount")
            ' The default of True is applied only when the key is absent, so an explicit False set
            ' earlier survives.
            If Not pParams2.ContainsKey(_ParamNameTotal()) Then
                pParams2(_ParamNameTotal()) = True
            End If
        End Sub

        Protected Overrides Sub VerifyParamUINames()
            MyBase.VerifyParamUINames()
            ' Offset's presence is the check for both labels. A stored Offset label without a
            ' Limit label leaves Limit unlabeled.
            If Not pParamUINames.ContainsKey(_ParamNameOffset()) Then
                pParamUINames(_ParamNameOffset()) = My.Resources.Text.Other._0120
                pParamUINames(_ParamNameLimit()) = My.Resources.Text.Other._0121
            End If
            If Not pParamUINames.ContainsKey(_ParamNameTotal()) Then
                pParamUINames(_ParamNameTotal()) = My.Resources.Text.Other._0122
            End If
        End Sub

        Public Property Offset As DBValue
            Get
                Return GetParams(_ParamNameOffset())
            End Get
            Set(value As DBValue)
                SetParam(_ParamNameOffset(), value)
            End Set
        End Property


        Public Property Limit As DBValue
            Get
                Return GetParams(_ParamNameLimit())
            End Get
            Set(value As DBValue)
                SetParam(_ParamNameLimit(), value)
            End Set
        End Property

        Public Property IsGetTotal As Boolean
            Get
                Return GetParams(_ParamNameTotal())
            End Get
            Set(value As Boolean)
                SetParam(_ParamNameTotal(), value)
            End Set
        End Property


        Public Overrides ReadOnly Property Type As String
            Get
                Return "DBGet"
            End Get
        End Property

        Public Sub New(ds As WebElement.PageDynStructure, Optional actionName As String = "")
            MyBase.New(ds, actionName)
        End Sub

        ''' <summary>
        ''' copy does also clone the valueList
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function Clone(Optional cloneParams As Boolean = True) As DBActionBase
            Dim res As New DBAGet(DynS)
            pClone(res, cloneParams)
            Return res
        End Function

        ''' <summary>
        ''' returns true if relevtant relations are found
        ''' </summary>
        ''' <param name="allTables"></param>
        ''' <param name="allRelations"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function GetAllParticipatingTablesAndRelations(ByRef allTables As List(Of DBTable), ByRef allRelations As List(Of DBTableRelation)) As Boolean
            ' If the base reports nothing, the DBGet tables are not collected at all.
            If Not MyBase.GetAllParticipatingTablesAndRelations(allTables, allRelations) Then Return False
            Dim parentTables As List(Of DBTable) = Nothing
            SQLGet.GetAllParticipatingTablesAndRelations(parentTables, allTables, allRelations)
            ' This is True when either list has entries, including entries added by the base.
            Return (allTables.Count > 0) OrElse (allRelations.Count > 0)
        End Function
        ''' <summary>
        ''' Method will be overwritten to provide access to the appropriate DBGenerator for input and output
        ''' via Datahandle 
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overrides Sub InitSQLGen()
            pSQLGen = New DBGet()
            pSQLGen.ParentAction = Me
        End Sub

        Public Function SQLGet() As DBGet
            Return SQLGen
        End Function
        ''' <summary>
        ''' if a column is added without TargetValues the TargetValues are added automatically in the process
        ''' </summary>
        ''' <param name="item"></param>
        ''' <remarks></remarks>
        Public Sub AddSQLItem(item As DBSQLColumnItem)
            SQLGet.AddSQLItem(item)
        End Sub

        ''' <summary>
        ''' Each Column on the SQL Must be represnted by a DBSQLColumnItem!
        ''' "AddColumn" supports a more efficient way to generate a SQL request. As default SQL with DESC Tables
        ''' where we rely on TargetValueID for detecting famous data (N- to 1- Tables) will return those famous data 
        ''' only with multipled or even 1000-fold values delivered to the webbrowser on large recordsets what is bad.
        ''' Instead do AddColumn: adds class DBSQLColumnItem which will deliver column["SrcID"] values rather than 
        ''' column[..2..."TargetValueIDs"] (n targetValueIDs on n different columns)
        ''' using the class DBSQLColumnItem.
        ''' When DBGet encounters the ColumnItems and no Targetvalues it will create Targetvalues and add column["SrcID"] (default) as source 
        ''' (concatenation also possible).
        ''' The targetvalues get their targetID, thus, serving as targets for the TargetValueList in DBVList and the targetIDs
        ''' will then be delivered to the javascript pools as targetValueIDs.
        ''' The pool than gathers and manages the different DBVs within javascript and as it knows which sets of Values are different 
        ''' - corresponding with the selected items or the current focused list item - they can be retrieved by the pool (nativ, action or input)
        ''' as a DBSubVList with the appropriate IDs.
        ''' Default Targetvalues are returned with weak references and thus must not need (are not allowed) arguments.
        ''' </summary>
        ''' <param name="column"></param>
        ''' <param name="targetValue"></param>
        ''' <remarks></remarks>
        Public Function AddColumn(column As DBColumn, Optional targetValue As DBValue = Nothing) As DBSQLColumnItem
            ' A Nothing column adds nothing. A Nothing targetValue is allowed, and default target
            ' values are then created by DBGet.
            If column Is Nothing Then Return Nothing
            Dim citem As DBSQLColumnItem = New DBValues.DBSQLColumnItem(column, targetValue, False)
            AddSQLItem(citem)
            Return citem
        End Function


        ''' <summary>
        ''' creates new Columnitem
        ''' </summary>
        ''' <param name="column"></param>
        ''' <param name="targetValues"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function AddColumnWithTargets(column As DBColumn, targetValues As List(Of DBValue)) As DBSQLColumnItem
            ' An empty target list is rejected instead of adding a bare column. Use AddColumn for
            ' defaults.
            If column Is Nothing OrElse targetValues Is Nothing OrElse targetValues.Count < 1 Then Return Nothing
            ' The item is created with no target, so it ends up holding only the listed targets.
            Dim citem As DBSQLColumnItem = New DBValues.DBSQLColumnItem(column, Nothing, False)
            For Each tv In targetValues
                citem.AddTargetValue(tv)
            Next
            AddSQLItem(citem)
            Return citem
        End Function

        Public Function AddTargetToColumn(column As DBColumn, targetValue As DBValue) As DBSQLColumnItem
            If column Is Nothing OrElse targetValue Is Nothing Then Return Nothing
            Dim sqlitems = SQLGet.SQLItems
            For Each sitem In sqlitems
                ' Only the first column item whose column is Equal to this one receives the extra
                ' target.
                If sitem.IsColumn AndAlso sitem.Column.Equals(column) Then
                    ' another TArgetValue to be offered by column
                    sitem.AddTargetValue(targetValue)
                    Return sitem
                End If
            Next
            ' No item exists for the column yet, so a new one is created carrying this target.
            Return AddColumn(column, targetValue)
        End Function

        ''' <summary>
        ''' Sort Columns are observed just before executing the statement
        ''' IF the parameter ARE NOT SET by these procedures the sort parameters are created by 
        ''' call of the Processor with the parameters from the js-client 
        '''  nativ, action, input or manually set by regular parameter operations
        ''' </summary>
        ''' <param name="lColumns"></param>
        ''' <param name="dictColumnSortType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SetSortColumns(lColumns As List(Of DBColumn), dictColumnSortType As Dictionary(Of DBColumn, String)) As Boolean
            Return SQLGet.SetSortColumns(lColumns, dictColumnSortType)
        End Function

        Public Function SetSortColumnNames(lColumnNames As List(Of String), dictSortType As Dictionary(Of String, String)) As Boolean
            If lColumnNames Is Nothing OrElse lColumnNames.Count < 0 Then
                ' A Nothing list passes Nothing for both the columns and the sort types.
                Return SQLGet.SetSortColumns(Nothing, Nothing)
            End If
            Dim db = DBSrc.DBDatabase.MainDB
            Dim lColumns As New List(Of DBColumn)
            Dim dictSortTypes As New Dictionary(Of DBColumn, String)
            For Each cname In lColumnNames
                ' Names are resolved against MainDB only. Unknown names are dropped silently,
                ' together with their sort type.
                Dim col = db.FindColumnByFullName(cname)
                If col Is Nothing Then Continue For
                lColumns.Add(col)
                If dictSortType IsNot Nothing AndAlso dictSortType.ContainsKey(cname) Then
                    ' If two names resolve to the same column, the column is listed twice and the
                    ' later name's sort type wins.
                    dictSortTypes(col) = dictSortType(cname)
                End If
            Next
            Return SQLGet.SetSortColumns(lColumns, dictSortTypes)
        End Function

        ' delivers the previously defined SortColumns for actions parameter will be set or not set, if not set then the Client will provide sort cols
        Public Function GetSortColumns() As List(Of DBColumn)
            Return SQLGet.GetSortColumns()
        End Function

        Public Function GetSortColumnNames() As List(Of String)
            Dim cols = SQLGet.GetSortColumns()
            ' This returns Nothing, not an empty list, when no sort columns are set.
            If cols Is Nothing OrElse cols.Count < 1 Then Return Nothing
            Dim res As New List(Of String)
            For Each col In cols
                ' Skipped Nothing entries can make this list shorter than GetSortTypes, so the
                ' indexes may stop lining up.
                If col Is Nothing Then Continue For
                res.Add(col.DBName())
            Next
            Return res
        End Function

        Public Function GetSortTypes() As List(Of Boolean)
            Return SQLGet.SortTypeDESC
        End Function

        Public Overrides Function JSONGatherData() As Object
            ' TargetValues are added only when both the base data and the generator exist.
            If MyBase.JSONGatherData() Is Nothing Then Return Nothing
            If pSQLGen Is Nothing Then Return Nothing
            JSONAddValue("TargetValues", _JSONTargetValues())
            Return JsonContainer
        End Function

        Private Function _JSONTargetValues() As Object
            If pSQLGen Is Nothing Then Return Nothing
            Return GetTargetValues()
        End Function

        ''' <summary>
        ''' returns keys all Default-Targetvl of all Columns with values list of targetvlIDs
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetTargetValues() As List(Of List(Of Object))
            Dim res As New List(Of List(Of Object))
            ' The cast requires pSQLGen to be a DBGet, which InitSQLGen ensures.
            For Each item In CType(pSQLGen, DBGet).SQLItems
                Dim tvid_sURV As String = item.ToStr(DBSQLColumnItem.EnuToStrType.ttID)
                ' Items rejected by DBTools.S0 contribute no entries.
                If DBTools.S0(tvid_sURV) Then Continue For
                For Each tv In item.TargetValues
                    Dim ix As Integer = tv.IndexInPage
                    ' Target values with a negative IndexInPage have no position and are left out.
                    If ix < 0 Then Continue For
                    Dim dimList As New List(Of Object)

                    ' we need two values: <position> and tvid
                    dimList.Add(ix)
                    dimList.Add(tvid_sURV)
                    res.Add(dimList)
                Next ' for all default targetValues
            Next
            ' This returns Nothing instead of an empty list, so the JSON gets Nothing for
            ' TargetValues.
            If res.Count < 1 Then Return Nothing
            Return res
        End Function

        Public Overrides Function GetAllSrcIDs(Optional onlyReuseable As Boolean = True) As List(Of String)
            Dim res = MyBase.GetAllSrcIDs(onlyReuseable)
            ' When the base returns Nothing, no column IDs and no count source are added.
            If res Is Nothing Then Return Nothing

            For Each Item In SQLGet.SQLItems
                If Item.IsColumn Then
                    Dim srcID As String = Item.ToStr(DBSQLColumnItem.EnuToStrType.ttID)
                    If DBTools.S0(srcID) Then Continue For
                    ' Column IDs are qualified with the result container name, for example
                    ' "Res.c1". Duplicates are skipped.
                    srcID = SQLGen.ResultContainer.Name & "." & srcID
                    If Not res.Contains(srcID) Then res.Add(srcID)
                End If
            Next
            Dim COuntSrcID As String = GetContainerName() & "." & DB.Exchange.DBGet.CountSrcName
            ' The count source is inserted at index 0 without a duplicate check, so it always
            ' comes first.
            res.Insert(0, COuntSrcID)
            Return res
        End Function

        Public Overrides Function GetUsedDBColumnItems() As List(Of DBValues.DBSQLColumnItem)
            Dim res As List(Of DBValues.DBSQLColumnItem) = MyBase.GetUsedDBColumnItems
            ' With no SQL items, the base result is returned unchanged, possibly Nothing.
            If SQLGet.SQLItems.Count < 1 Then Return res
            If res Is Nothing Then
                res = New List(Of DBValues.DBSQLColumnItem)
            End If
            For Each item In SQLGet.SQLItems
                ' watch ItemEquals is overwritten in DBSQLColumnItem and works correctly
                If Not res.Contains(item) Then res.Add(item)
            Next
            Return res
        End Function

        Public Overrides Sub DisposeDBColumnItem(item As DBSQLColumnItem)
            ' The item is removed from the SQL items before the base disposes it.
            SQLGet.SQLItems.Remove(item)
            MyBase.DisposeDBColumnItem(item)
        End Sub

        Public Overrides Function Print() As String
            ' A newline is appended to the base output.
            Return MyBase.Print & Environment.NewLine
        End Function


        Public Overrides Function DSIAllUsedSources(Optional accList As List(Of String) = Nothing) As List(Of String)
            ' COUNT is always the first value
            If accList Is Nothing Then accList = New List(Of String)
            ' The count source comes first only when accList starts empty. Otherwise it is
            ' appended after the entries already present.
            Dim countSrcName = GetContainerName() & "." & DB.Exchange.DBGet.CountSrcName
            If Not accList.Contains(countSrcName) Then accList.Add(countSrcName)
            MyBase.DSIAllUsedSources(accList)
            Return accList
        End Function

    End Class
End Namespace
