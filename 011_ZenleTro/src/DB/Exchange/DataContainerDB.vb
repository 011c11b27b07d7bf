' Holds query results and formatted items that page values read from by source ID and row.
' DataContainerDB gathers JSON text in pieces through AddResultBlock, and DeserialiseAllICan cuts
' it into table objects, merges them by table name and then notifies the page structure. GetValue,
' GetColumnData and the row counters then look up columns by name, ignoring case, across all
' stored tables. DataContainerBase links DBValue objects to a container and rebuilds its page and
' parent-action links after deserialization. FormattedItemContainer keeps named DBFormattedItem
' lists and describes them for display and JSON.
Imports zenleTro.DB.Actions
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.DBValues
Imports zenleTro.WebElement

Namespace DB.Exchange
  <Serializable()>
  Public Class DataContainerDB
    Inherits DataContainerBase

    <NonSerialized()>
    Private _DB As DBDatabase

    Property DB As DBDatabase
      Get
        ' _DB is not serialized, so after deserialization, or when no database was ever set, every
        ' caller gets DBDatabase.MainDB.
        If _DB Is Nothing Then
          Return DBDatabase.MainDB
        Else
          Return _DB
        End If
      End Get
      Set(value As DBDatabase)
        _DB = value
      End Set
    End Property

#Region "New and didinit"
    Sub New(ds As PageDynStructure, action As DBActionBase)
      MyBase.New(ds, action)
    End Sub
#End Region

#Region "TabResultsOfinherited"
    <NonSerialized()>
    Private _TabResults As Dictionary(Of String, DBTabResult)
    ''' <summary>
    ''' _TabResults is not serialized, so the getter recreates an empty dictionary after
    ''' deserialization instead of returning Nothing.
    ''' </summary>
    Protected Property TabResults As Dictionary(Of String, DBTabResult)
      Get
        If _TabResults Is Nothing Then
          _TabResults = New Dictionary(Of String, DBTabResult)
        End If

        Return _TabResults
      End Get
      Set(value As Dictionary(Of String, DBTabResult))

        _TabResults = value
      End Set
    End Property

    ''' <summary>
    ''' A missing name gives Nothing, so callers can tell a new table from one that is already
    ''' stored.
    ''' </summary>
    Protected Function GetTR(name As String) As DBTabResult
      If TabResults.ContainsKey(name) = False Then Return Nothing
      Return TabResults(name)
    End Function

    <NonSerialized()>
    Private _LastTab As DBTabResult


    ''' <summary>
    ''' A table is keyed by its first column name, so a table with no columns or an empty first name
    ''' is dropped. A second block with the same name is appended to the stored table, and
    ''' AddMoreRows may still refuse it.
    ''' </summary>
    Private Sub _AddOrUpdateTR(tr As DBTabResult)
      If tr Is Nothing OrElse tr.NCols() < 1 Then Exit Sub
      Dim tn As String = tr.Name

      If tn = "" Then Exit Sub

      Dim otr As DBTabResult = GetTR(tn)
      If otr Is Nothing Then
        TabResults(tn) = tr
      Else
        otr.AddMoreRows(tr)
      End If

      Return
    End Sub

    ''' <summary>
    ''' Text without the "{"Columns":" marker is skipped before any deserialization is tried.
    ''' </summary>
    Private Sub _AddJSONObject(json As String)
      If DBTools.S0(json) OrElse json.IndexOf("{""Columns"":") < 0 Then Exit Sub

      Utils.JsonSerializer(New DBTabResult)

      Dim trd = CType(Utils.JsonDeSerializer(json, GetType(DBTabResult)), DBTabResult)

      If trd Is Nothing OrElse trd.NCols() < 1 Then Exit Sub

      ' Empty column names are stripped before the table name is read. For example, Columns ["",
      ' "t.id"] becomes ["t.id"], and the table is stored under "t.id".
      trd.BeforeUsing()
      _AddOrUpdateTR(trd)
    End Sub

    ''' <summary>
    ''' Clears the parsed tables and any pending unparsed text, so later lookups find nothing until
    ''' new blocks arrive.
    ''' </summary>
    Public Overrides Sub Reset()
      _LastTab = Nothing
      TabResults.Clear()
      _NonProcessedJSON = ""
    End Sub

    ''' <summary>
    ''' Pieces are only appended here. An object may be split across several calls, and nothing is
    ''' parsed until DeserialiseAllICan runs.
    ''' </summary>
    Sub AddResultBlock(pieceOfJSONCollection As String)
      If pieceOfJSONCollection Is Nothing Then Exit Sub
      _NonProcessedJSON &= pieceOfJSONCollection
    End Sub

    <NonSerialized()>
    Private _NonProcessedJSON As String
    ''' <summary>
    ''' Returns False only when no text is pending. Each pass removes one object from the front of
    ''' the buffer, and the loop stops once a pass removes nothing or the buffer is empty. Text left
    ''' over from an incomplete object stays buffered for the next call.
    ''' </summary>
    Function DeserialiseAllICan() As Boolean

      If DBTools.S0(_NonProcessedJSON) Then Return False

      Dim strLen As Integer = 0
      Do
        Dim psIndex = _NonProcessedJSON.IndexOf("{")
        If DBTools.S0(_NonProcessedJSON) OrElse psIndex < 0 Then Exit Do

        Dim jlen As String = _NonProcessedJSON.Substring(0, psIndex)
        Dim jstr As String = ""
        strLen = _NonProcessedJSON.Length
        Dim nL As Integer = 0

        ' Length-prefixed framing: the digits before the first "{" give the object's length. For
        ' "13{...}rest", psIndex is 2 and nL is 13, so the object is characters 2 to 14 and the
        ' buffer resumes at index 15.
        If psIndex > 0 AndAlso Integer.TryParse(jlen, nL) Then

          If Not Integer.TryParse(jlen, nL) Then Return False
          ' If the prefixed object has not fully arrived, the method returns True at once and
          ' keeps the buffer. This also skips the update notification below.
          If psIndex + nL > _NonProcessedJSON.Length Then Return True

          jstr = _NonProcessedJSON.Substring(psIndex, nL)

          _AddJSONObject(jstr)

          _NonProcessedJSON = _NonProcessedJSON.Substring(psIndex + nL)

        Else
          ' Without a numeric prefix, the braces are counted from the start of the buffer. Braces
          ' inside quoted strings are ignored, and a backslash skips the character after it, so an
          ' escaped quote does not toggle the string state.
          Dim InStr = False
          Dim curlBrCount As Integer = 0

          For ii = 0 To strLen - 1

            Dim ch = _NonProcessedJSON(ii)

            If ch = "\" Then
              ii += 1 : Continue For
            ElseIf ch = """" Then
              InStr = Not InStr
            End If

            If InStr = False Then
              If ch = "{" Then
                curlBrCount += 1
              ElseIf ch = "}" Then
                curlBrCount -= 1

                ' When the count returns to zero, everything up to and including this brace is cut
                ' off as one object, including any text before the first "{". If no brace ever
                ' balances, nothing is removed and the outer loop ends.
                If curlBrCount = 0 Then
                  jstr = _NonProcessedJSON.Substring(0, ii + 1)
                  _NonProcessedJSON = _NonProcessedJSON.Substring(ii + 1)
                  _AddJSONObject(jstr)
                  GoTo L1
                End If
              End If
            End If
          Next

L1:
        End If

      Loop While strLen <> _NonProcessedJSON.Length And _NonProcessedJSON.Length <> 0

      ' Update all values depending on me!!!
      DynS?.OnResultContainerUpdated(Me)

      Return True
    End Function


    ''' <summary>
    ''' The value ID is used directly as a column name.
    ''' </summary>
    Public Overrides Function GetNRowsByID(valueID As String) As Integer
      If DBTools.S0(valueID) Then Return 0

      Dim clN As String = valueID

      Return GetColumnNRows(clN)

    End Function

    ''' <summary>
    ''' Passes the source ID, split on ".", through FirstInSplit to find the table by its database
    ''' name. An unknown table gives an empty key name, and GetValue then returns Nothing for it.
    ''' </summary>
    Private Function _GetCorrespondingPKey(tabColumnName As String) As String
      Dim table = Me.DB.FindTableByDBName(DBTools.FirstInSplit(tabColumnName, "."))
      If table Is Nothing Then Return ""
      Return table.PKeyName(True)
    End Function

    ''' <summary>
    ''' The first table holding a matching column decides the count, comparing names without regard
    ''' to case. A table whose Data does not divide evenly into rows reports 0.
    ''' </summary>
    Protected Function GetColumnNRows(colName As String) As Integer
      If DBTools.S0(colName) Then Return 0

      colName = colName.ToLower()

      For Each tr In TabResults.Values
        For Each colname2 In tr.Columns
          If colname2.ToLower() = colName Then
            Return tr.NRows()
          End If
        Next
      Next

      Return 0
    End Function


    ''' <summary>
    ''' Reads the primary-key column of the value's table from the same row number. This assumes the
    ''' key column and the value come from one result table.
    ''' </summary>
    Public Function GetPKey(value As DBValue, rNum As Integer) As String
      If value Is Nothing Then Return ""
      Dim pKeyName = _GetCorrespondingPKey(value.SrcID)

      Return GetValue(pKeyName, rNum)
    End Function

    ''' <summary>
    ''' Returns the row unchanged.
    ''' </summary>
    Public Function GetHierarchyParentRow(value As DBValue, rNum As Integer)
      Return rNum
    End Function

    ''' <summary>
    ''' Data is a flat, row-major list, so a cell sits at column index + row × NCols. With Columns
    ''' [a, b, c], row 2 of column b is Data(1 + 2 × 3) = Data(7). A row past the end, or a negative
    ''' row, gives Nothing.
    ''' </summary>
    Public Overrides Function GetValue(valID As String, Optional row As Integer = 0) As Object

      Dim clN As String = valID
      If DBTools.S0(clN) Or row < 0 Then Return Nothing

      clN = clN.ToLower()
      '' Find the tab result where I exist and return the value 
      For Each tr As DBTabResult In TabResults.Values

        Dim ii As Integer = 0
        For Each colname In tr.Columns
          If colname.ToLower = clN Then
            If tr.NRows() - 1 < row Then Return Nothing
            Return tr.Data(ii + row * tr.NCols())
          End If
          ii += 1
        Next
      Next

      Return Nothing
    End Function

    ''' <summary>
    ''' With no parent action, every source ID counts as existing. With one, only IDs in its
    ''' GetAllSrcIDs(True) list count.
    ''' </summary>
    Public Overrides Function DataExists(srcID As String)
      If Me.ParentAction Is Nothing Then Return True

      If TypeOf Me.ParentAction Is DBActionBase Then
        Dim srcIDS = CType(ParentAction, DBActionBase).GetAllSrcIDs(True)
        If srcIDS IsNot Nothing AndAlso srcIDS.Contains(srcID) Then
          Return True
        End If

        Return False
      End If

      Return True
    End Function

    ''' <summary>
    ''' Collects every NCols-th cell, starting at the column's index. With Columns [a, b] and Data
    ''' [1, 2, 3, 4], column b gives ["2", "4"]. A table with no valid rows gives Nothing rather
    ''' than an empty list.
    ''' </summary>
    Function GetColumnData(colName As String) As List(Of String)
      If DBTools.S0(colName) Then Return Nothing

      colName = colName.ToLower()

      For Each tr In TabResults.Values
        Dim ind As Integer = 0

        For Each colname2 In tr.Columns
          If colname2.ToLower() = colName Then
            If tr.NRows() < 1 Then Return Nothing

            Dim l As List(Of String) = New List(Of String)
            Dim nColsL = tr.NCols()
            Dim i As Integer = 0

            For Each cell In tr.Data
              If i Mod nColsL = ind Then l.Add(cell)
              i += 1
            Next

            Return l

          End If

          ind += 1
        Next
      Next

      Return Nothing
    End Function
#End Region

#Region "Subclasses"
    ''' <summary>
    ''' One result table as read from JSON: column names, the cells in row-major order, and
    ''' optionally a parent table name with one parent row entry per row.
    ''' </summary>
    Protected Class DBTabResult
      Public Columns As List(Of String)

      Public Data As List(Of String)
      Public ParentTRName As String
      Public ParentRows As List(Of String)

      Sub New()

      End Sub

      Sub BeforeUsing()
        If Me.Columns Is Nothing Then Exit Sub

        ' Iterates backwards so that RemoveAt does not shift the indices still to be visited.
        For i = Me.Columns.Count - 1 To 0 Step -1
          If Me.Columns(i) Is Nothing OrElse Me.Columns(i) = "" Then Me.Columns.RemoveAt(i)
        Next
      End Sub

      Function NCols() As Integer
        If Columns Is Nothing Then Return 0
        Return Columns.Count
      End Function

      ''' <summary>
      ''' Counts only whole rows. With 3 columns and 7 cells, 7 \ 3 = 2, but 2 × 3 ≠ 7, so the
      ''' result is 0 rather than a partial row.
      ''' </summary>
      Function NRows() As Integer
        Dim colCount = NCols()
        If colCount < 1 Then Return 0

        If Data Is Nothing OrElse Data.Count < colCount Then Return 0

        Dim rowCount As Integer = Data.Count \ colCount

        If rowCount * colCount <> Data.Count Then Return 0

        Return rowCount
      End Function

      Function Correct() As Boolean
        ' Valid when the table has a name and, if ParentRows is present, exactly one parent entry
        ' per row.
        If Me.Name = "" OrElse (ParentRows IsNot Nothing AndAlso ParentRows.Count <> NRows()) Then Return False
        Return True
      End Function

      Function Name() As String
        If NCols() < 1 Then Return ""
        Return Columns(0)
      End Function

      Function ParentName() As String

        Dim rowCount = NRows()

        ' No parent list, or a list whose length differs from a nonzero row count, gives an empty
        ' parent name. This lets AddMoreRows compare parents by name alone.
        If ParentRows Is Nothing OrElse (rowCount > 0 AndAlso ParentRows.Count <> rowCount) Then
          Return ""
        End If

        Return ParentTRName
      End Function


      Sub AddMoreRows(tr As DBTabResult)
        ' Rows are merged only when the incoming table is valid, has at least one row, and matches
        ' both the column count and the parent name. This keeps the combined row-major Data
        ' aligned.
        If tr Is Nothing OrElse tr.Correct() = False OrElse tr.NRows() < 1 OrElse tr.NCols() <> Me.NCols() OrElse tr.ParentName() <> Me.ParentName() Then
          Exit Sub
        End If

        Me.Data.AddRange(tr.Data)

        ' Parent rows are appended only when both tables carry a parent list.
        If Me.ParentRows IsNot Nothing AndAlso tr.ParentRows IsNot Nothing Then
          Me.ParentRows.AddRange(tr.ParentRows)
        End If
      End Sub
    End Class

#End Region

  End Class


  ''' <summary>
  ''' Adds only a constructor over DataContainerDB.
  ''' </summary>
  <Serializable()>
  Public Class DataContainer
    Inherits DataContainerDB

    Sub New(ds As PageDynStructure, action As DBActionBase)
      MyBase.New(ds, action)
    End Sub

  End Class

  ''' <summary>
  ''' Base for every container that DBValue objects can link to through SrcContainer and SrcID.
  ''' </summary>
  <Serializable()>
  Public MustInherit Class DataContainerBase
    Implements IDBSerializableAdv

    ''' <summary>
    ''' Not serialized. OnDynAllDeserialized restores it from the page structure it receives.
    ''' </summary>
    <NonSerialized()>
    Private _DynS As PageDynStructure
    Public Property DynS As PageDynStructure
      Get
        Return _DynS
      End Get
      Set(value As PageDynStructure)
        _DynS = value
      End Set
    End Property

    Private _ParentAction As DBActionBase
    Public Property ParentAction As DBActionBase
      Get
        Return _ParentAction
      End Get
      Set(value As DBActionBase)
        _ParentAction = value
      End Set
    End Property

    ''' <summary>
    ''' When set, OnDynAllDeserialized uses this name to look up the parent action again in the
    ''' page's action list.
    ''' </summary>
    Private _Serial_ParentActionName As String

    ''' <summary>
    ''' This is basically Parent Action Name, only if I have parent action
    ''' </summary>
    ''' <returns></returns>
    Private _Name As String

    ''' <summary>
    ''' A parent action's name overrides the stored name. The setter still writes _Name, but that
    ''' value stays hidden while a parent action is present.
    ''' </summary>
    Public Overridable Property Name As String
      Get
        If _ParentAction IsNot Nothing Then Return _ParentAction.Name
        Return _Name
      End Get
      Set(value As String)
        _Name = value
      End Set
    End Property

    ''' <summary>
    ''' IsEmpty means that I NEVER made any calls to it, so tr datacontainer is probably not needed
    ''' </summary>
    ''' <returns></returns>
    Public Overridable Function IsEmpty() As Boolean
      Return False
    End Function

    <System.Runtime.Serialization.OnSerializing()>
    Private Sub OnSerializing(context As System.Runtime.Serialization.StreamingContext)
      ' The dynamic serializing hook runs only while WEDynamic.DBFunctionalityActivated is set.
      ' The deserialized hook below always runs.
      If DBElem.WEDynamic.DBFunctionalityActivated Then OnDynSerializing(context)
    End Sub

    <System.Runtime.Serialization.OnDeserialized()>
    Private Sub OnDeserialized(context As System.Runtime.Serialization.StreamingContext)
      OnDynDeserialized(context)
    End Sub

    Private Sub OnDynSerializing(context As System.Runtime.Serialization.StreamingContext) Implements IDBSerializable.OnDynSerializing
      ' Copies the effective name, which may be the parent action's name, into _Name so that it is
      ' serialized.
      _Name = Name
      Dim ds = _DynS
    End Sub

    Private Sub OnDynDeserialized(context As System.Runtime.Serialization.StreamingContext) Implements IDBSerializable.OnDynDeserialized
      ' Registers this container with DBSerialization.NeedUpdate, with both flags False.
      DBSerialization.NeedUpdate(Me, False, False)
    End Sub


    Friend Overridable Sub SetInherited(parentLevel As Integer, Optional ds As PageDynStructure = Nothing) Implements IDBSerializableAdv.SetInherited
      ' Prefixes "B:" once per parent level, for example level 2 turns "Orders" into "B:B:Orders".
      ' A level below 1, or a name that already starts with "B:", leaves it unchanged, so names
      ' are never prefixed twice.
      If parentLevel < 1 OrElse Name.StartsWith("B:") Then Exit Sub
      If DBTools.S1(Me.Name) Then Me.Name = DBTools.StrRepeat("B:", parentLevel) & Me.Name
      If DBTools.S1(_Serial_ParentActionName) Then _Serial_ParentActionName = DBTools.StrRepeat("B:", parentLevel) & _Serial_ParentActionName

      ' A container with neither a parent action nor a parent action name is registered in the
      ' page's special containers under its prefixed name.
      If ds IsNot Nothing AndAlso DBTools.S0(_Serial_ParentActionName) AndAlso _ParentAction Is Nothing Then ds.DynSpecialContainers(Name) = Me
    End Sub

    ''' <summary>
    ''' All Dyn Serializable must implemt this one
    ''' </summary>
    ''' <param name="Mode">
    ''' 0 - Init at the start of serialization.
    ''' 1 - at the end Of initialisation, before SpecInit
    ''' 2 - after SpecInit, after initialisation
    ''' 3 - later after initialisation
    ''' </param>
    Friend Overridable Sub OnDynAllDeserialized(ds As PageDynStructure, parentLevel As Integer, mode As DBSerialization.EnuDeserializeMode) Implements IDBSerializableAdv.OnDynAllDeserialized
      ' A page structure passed in replaces the stored one. Without either, the method does
      ' nothing.
      If ds Is Nothing Then
        ds = _DynS
      ElseIf Not ds.Equals(_DynS) Then
        _DynS = ds
      End If

      If ds Is Nothing Then Exit Sub

      ' A stored parent action name is looked up again among ds.DynActions. Otherwise a container
      ' without a parent registers itself under Name in DynSpecialContainers.
      If DBTools.S1(_Serial_ParentActionName) Then
        _ParentAction = PageDynStructure.DynFindByName(_Serial_ParentActionName, ds.DynActions)
      ElseIf _ParentAction Is Nothing Then
        ds.DynSpecialContainers(Name) = Me
      End If
    End Sub


    Friend Overridable Sub OnListOfElemIDsUpdated(oldToNewElemID As Dictionary(Of String, String))
    End Sub

    ''' <summary>
    ''' An empty source ID prints as "----". Otherwise the ID itself is returned.
    ''' </summary>
    Public Overridable Function PrintNameWithInfo(srcID As String) As String
      If DBTools.S0(srcID) Then Return "----"
      Return srcID
    End Function

    Public Overridable Function PrintDetailedInfo(srcID As String, Optional typeInfo As Integer = 0, Optional ignoreFItem As DBFormattedItem = Nothing) As String
      If DBTools.S0(srcID) Then Return ""

      Dim s As String = ""
      ' Users are looked up by the full ID, container name "." source ID. The header line is added
      ' only when at least one user is found.
      Dim id = Name & "." & srcID
      Dim l = DynS.DynFindSrcUsersNames(id, True, ignoreFItem)

      If l IsNot Nothing AndAlso l.Count > 0 Then
        s &= My.Resources.Text.Other._0129 & ":" & Environment.NewLine
        For Each u In l
          s &= "  " & u & Environment.NewLine
        Next
      End If

      Return s
    End Function

#Region "Values"

    ''' <summary>
    ''' When an action is given, its DynS is used and ds is ignored.
    ''' </summary>
    Public Sub New(ds As PageDynStructure, Optional action As DBActionBase = Nothing)
      If action IsNot Nothing Then
        _DynS = action.DynS
        Me.ParentAction = action
      Else
        _DynS = ds
      End If
    End Sub

    Public Overridable Sub Reset()

    End Sub

    Function GetNRows(value As DBValue) As Integer
      If value Is Nothing Then Return 0

      Return GetNRowsByID(value.SrcID)
    End Function

    ''' <summary>
    ''' The base reports no rows. Unless a subclass overrides this, NewValue with onlyIfDataExists
    ''' always returns Nothing.
    ''' </summary>
    Public Overridable Function GetNRowsByID(valueID As String) As Integer
      Return 0
    End Function


    Public Overridable Function NewValue(valID As String, valType As EnuDBType, Optional onlyIfDataExists As Boolean = False) As DBValue
      If onlyIfDataExists AndAlso Me.GetNRowsByID(valID) < 1 Then
        Return Nothing
      End If

      ' The new value is created on this container's page and linked to this container under
      ' valID.
      Dim v As New DBValue(Me.DynS, valType)
      Me.LinkValue(v, valID)

      Return v
    End Function

    Public Overridable Function CreateAndLinkValue(valType As EnuDBType, valID As String) As DBValue
      Return NewValue(valID, valType)
    End Function

    Public Overridable Sub LinkValue(value As DBValue, valID As String)
      If value Is Nothing Then Exit Sub

      value.SrcContainer = Me
      value.SrcID = valID
    End Sub

    Public Overridable Sub UnLinkValueIfLinked(value As DBValue)
      ' Only values currently linked to this container are cleared, so values linked to other
      ' containers keep their sources.
      If value Is Nothing OrElse Me.Equals(value.SrcContainer) = False Then Exit Sub

      value.SrcContainer = Nothing
      value.SrcID = Nothing

    End Sub

    ''' <summary>
    ''' Unlinks every value in the page that still points to this container. Without a page, nothing
    ''' is unlinked.
    ''' </summary>
    Public Overridable Sub Dispose()
      If DynS Is Nothing Then Exit Sub

      For Each v In DynS.DynValues
        If Me.Equals(v.SrcContainer) Then UnLinkValueIfLinked(v)
      Next

    End Sub

    ''' <summary>
    ''' The base contributes nothing to JSON output.
    ''' </summary>
    Public Overridable Function JSONGatherData(Optional jsonContainer As Dictionary(Of String, Object) = Nothing) As Object
      Return Nothing
    End Function

    ''' <summary>
    ''' You need to extend these to extend what is retreived by getValue
    ''' </summary>
    ''' <param name="valID"></param>
    ''' <param name="row"></param>
    ''' <returns></returns>
    Public MustOverride Function GetValue(valID As String, Optional row As Integer = 0) As Object

    ''' <summary>
    ''' This is used in ActionBase and in DBTableView to filter values
    ''' </summary>
    ''' <param name="srcID"></param>
    ''' <returns></returns>
    Public MustOverride Function DataExists(srcID As String)

#End Region


  End Class


  ''' <summary>
  ''' Named lists of DBFormattedItem, kept in the Data dictionary inherited from NamedDataContainer.
  ''' </summary>
  <Serializable()>
  Public Class FormattedItemContainer
    Inherits NamedDataContainer

    Public Const ContainerName = "FormattedItems"

    Public Shared Function NewItem(ds As PageDynStructure, name As String, formatString As String, Optional defaultValue As String = Nothing, Optional arVals() As DBValue = Nothing) As DBFormattedItem
      Return DBFormattedItem.Create(ds, name, formatString, defaultValue, arVals)
    End Function

    ''' <summary>
    ''' Falls back to "FormattedItems" while no name is set.
    ''' </summary>
    Public Overrides Property Name As String
      Get
        If DBTools.S0(MyBase.Name) Then
          Return ContainerName
        Else
          Return MyBase.Name
        End If
      End Get
      Set(value As String)
        MyBase.Name = value
      End Set
    End Property

    Protected Overrides Function DefaultAutoName() As String
      Return "FItem1"
    End Function

    Sub New(ds As PageDynStructure)
      MyBase.new(ds)
    End Sub

    Public Function GetItem(name As String) As DBFormattedItem
      Return CType(MyBase.GetSingleItem(name), DBFormattedItem)
    End Function

    ''' <summary>
    ''' Searches every item list in turn. An empty ID, or no match, gives Nothing.
    ''' </summary>
    Public Function FindItemByUniqueID(id As String) As DBFormattedItem
      If DBTools.S0(id) Then Return Nothing

      For Each l In Data
        If l.Value IsNot Nothing Then
          For Each fItem As DBFormattedItem In l.Value
            If fItem IsNot Nothing AndAlso fItem.DSIUniqueID = id Then Return fItem
          Next
        End If
      Next

      Return Nothing
    End Function

    ''' <summary>
    ''' The item is disposed before it is removed from the base collection.
    ''' </summary>
    Public Overrides Sub Remove(id As String)
      Dim ditem = GetItem(id)
      If ditem IsNot Nothing Then ditem.Dispose()

      MyBase.Remove(id)
    End Sub

    ''' <summary>
    ''' With onlyReuseable set, items linked to an HTML modifier are left out. Keys that do not
    ''' resolve to an item are always skipped.
    ''' </summary>
    Public Overrides Function GetAllSrcIDs(Optional onlyReuseable As Boolean = True, Optional tp As Type = Nothing) As List(Of String)
      Dim l As New List(Of String)
      For Each id In Data.Keys
        Dim fItem As DBFormattedItem = GetItem(id)
        If fItem IsNot Nothing Then
          If fItem.LinkedToHTMLModifier = False OrElse onlyReuseable = False Then l.Add(id)
        End If
      Next
      Return l
    End Function

    ''' <summary>
    ''' Describes the item by its format string if there is one. Otherwise it falls back to the
    ''' first used value's full source ID, then the default value, then "(--)".
    ''' </summary>
    Public Overrides Function PrintNameWithInfo(srcID As String) As String
      If DBTools.S0(srcID) Then Return "----"

      Dim fItem As DBFormattedItem = GetItem(srcID)
      If fItem Is Nothing Then Return srcID

      Dim s As String = " : format = " & fItem.Format(Nothing)

      If DBTools.S0(fItem.Format(Nothing)) Then
        If fItem.UsedValues.Count > 0 AndAlso DBTools.S1(fItem.UsedValues(0).GetFullSrcID()) Then
          s = " <= " & fItem.UsedValues(0).GetFullSrcID()
        ElseIf DBTools.S1(fItem.DefaultValue(Nothing)) Then : s = " : default = " & fItem.DefaultValue(Nothing)
        Else : s = " (--)"
        End If
      End If
      Return srcID & s
    End Function

    Public Overrides Function PrintDetailedInfo(srcID As String, Optional typeInfo As Integer = 0, Optional ignoreFItem As DBFormattedItem = Nothing) As String
      Dim fItem As DBFormattedItem = GetItem(srcID)
      If fItem Is Nothing Then Return "(--)"

      Dim s As String = ""
      Dim s0 As String = ""
      Dim ff = fItem.Format(Nothing)

      If DBTools.S0(ff) Then
        If fItem.UsedValues.Count > 0 AndAlso DBTools.S1(fItem.UsedValues(0).GetFullSrcID()) Then
          s0 = "Simple <= " & fItem.UsedValues(0).GetFullSrcID()
        ElseIf DBTools.S1(fItem.DefaultValue(Nothing)) Then : s0 = " : default = " & fItem.DefaultValue(Nothing)
        Else : s0 = " (--)"
        End If

      Else
        ' A multi-line format starts on its own line. Each used value is then listed as P0, P1 and
        ' so on, in order.
        If ff.Contains(Environment.NewLine) Then ff = Environment.NewLine & ff
        s0 = "Format = " & ff
        Dim s00 As String = ""
        Dim i As Integer = 0
        For Each v In fItem.UsedValues
          s00 &= Environment.NewLine & "P" & i.ToString() & "=" & v.GetFullSrcID()
          i += 1
        Next
        s0 &= s00
      End If

      s &= s0 & Environment.NewLine

      Dim l = DynS.DynFindSrcUsersNames(fItem.FullID(), True, ignoreFItem)

      ' Flags an item as probably unused only when nothing on the page refers to it and it is not
      ' linked to an HTML modifier.
      If l Is Nothing OrElse l.Count <= 0 Then
        If Not fItem.LinkedToHTMLModifier Then
          s &= "Probably not used on this page" & Environment.NewLine
        End If
      End If

      Dim s1 = MyBase.PrintDetailedInfo(srcID, typeInfo, ignoreFItem)
      s &= s1

      Return s
    End Function

#Region "JSON Utils"
    ''' <summary>
    ''' For formatted items also returns their format string 
    ''' </summary>
    ''' <returns></returns>
    Public Overrides Function JSONGatherData(Optional jsonContainer As Dictionary(Of String, Object) = Nothing) As Object
      ' An empty container gives Nothing. Otherwise each item adds its own entries through
      ' JSONAdd, and the result is stored under the container name when a target dictionary is
      ' given.
      If Data.Count < 1 Then Return Nothing

      Dim o As New Dictionary(Of String, Object)

      For Each fIList In Data.Values
        For Each fItem As DBFormattedItem In fIList
          fItem.JSONAdd(o)
        Next
      Next

      If jsonContainer IsNot Nothing Then jsonContainer(Name) = o

      Return o
    End Function
#End Region

    ''' <summary>
    ''' Adds nothing to the base handling.
    ''' </summary>
    Friend Overrides Sub OnListOfElemIDsUpdated(oldToNewElemID As Dictionary(Of String, String))

      MyBase.OnListOfElemIDsUpdated(oldToNewElemID)
    End Sub

  End Class


End Namespace
