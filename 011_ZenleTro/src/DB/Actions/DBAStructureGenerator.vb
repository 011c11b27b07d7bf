Imports zenleTro.DB.Exchange
Imports zenleTro.DB.DBSrc


Namespace DB.Actions
    ''' <summary>
    ''' Describes a database structure generation action
    ''' </summary>
    <Serializable()> Public Class DBAStructureGenerator
        Inherits DBActionDataBase

        '''<summary>
        '''Get a Type string identifier for this action (persisted)
        '''</summary>
        '''<returns></returns>
        Public Overrides ReadOnly Property Type() As String
            Get
                ' This identifier is persisted. Changing it stops saved structure actions from
                ' matching this class.
                Return "DBStruct"
            End Get
        End Property

        ''' <summary>
        ''' A new database structure action. Leave actionName empty to auto-generate it later when inserted into a page
        ''' </summary>
        ''' <param name="ds">Set this to the PageDynStructure that will contain this action</param>
        Public Sub New(ByVal ds As WebElement.PageDynStructure, Optional ByVal actionName As String = "")
            MyBase.New(ds, actionName)
        End Sub

        ''' <summary>
        ''' Create a clone of the current action in memory (not persisted)
        ''' </summary>
        ''' <param name="cloneParams">True to copy parameters, false to create blank parameters</param>
        ''' <returns></returns>
        Public Overrides Function Clone(Optional cloneParams As Boolean = True) As DBActionBase
            Dim n = New DBAStructureGenerator(DynS)
            pClone(n, cloneParams)
            Return n
        End Function

        ''' <summary>
        ''' Run this action's content. Details at DBActionBase.
        ''' </summary>
        Public Overrides Sub Run()
            ' No behaviour is added beyond the base data action.
            MyBase.Run()
        End Sub

        Protected Overrides Sub InitSQLGen()
            ' The generator must be a DBStructureGenerator, because SQLStruct casts SQLGen to that
            ' type. ParentAction links it back to this action.
            pSQLGen = New DBStructureGenerator()
            pSQLGen.ParentAction = Me
        End Sub

        ''' <summary>
        ''' Simplified access to the embedded SQLGen.
        ''' </summary>
        ''' <returns></returns>
        Public Function SQLStruct() As DBStructureGenerator
            ' CType throws if SQLGen holds any other generator type.
            Return CType(SQLGen, DBStructureGenerator)
        End Function

        ''' <summary>
        ''' Get all tables of the main database
        ''' </summary>
        ''' <param name="accList">Return list. Leave null to generate a new one</param>
        ''' <returns>Return list. Same as accList if provided</returns>
        Public Overrides Function GetUsedDBTables(Optional ByVal accList As List(Of DBTable) = Nothing) As List(Of DBTable)
            ' With no main database or no tables, accList is returned unchanged. That is Nothing
            ' when the caller passed none, so callers must handle Nothing.
            If DBDatabase.MainDB Is Nothing OrElse DBDatabase.MainDB.Tables.Count < 1 Then Return accList
            If accList Is Nothing Then accList = New List(Of DBTable)
            For Each t In DBDatabase.MainDB.Tables
                ' The Contains check keeps tables out of the list twice when accList already holds
                ' some of them.
                If Not accList.Contains(t) Then accList.Add(t)
            Next
            Return accList
        End Function

        ''' <summary>
        ''' Get the participating tables plus all relations of the main database
        ''' </summary>
        ''' <param name="allTables"></param>
        ''' <param name="allRelations"></param>
        ''' <returns></returns>
        Public Overrides Function GetAllParticipatingTablesAndRelations(ByRef allTables As List(Of DBTable), ByRef allRelations As List(Of DBTableRelation)) As Boolean
            ' This returns False when there is no main database, before the base call touches
            ' either list.
            If DBDatabase.MainDB Is Nothing Then Return False
            If Not MyBase.GetAllParticipatingTablesAndRelations(allTables, allRelations) Then Return False
            ' Every relation of the main database is added, not only relations between the
            ' participating tables. allRelations must already exist after the base call.
            For Each r In DBDatabase.MainDB.Relations
                If Not allRelations.Contains(r) Then allRelations.Add(r)
            Next
            Return True
        End Function
    End Class
End Namespace
