' Bundles page elements, dynamic structure items, constant values and the database columns and
' relations they use, so they can be written to a file or byte array and later restored into a
' page. Packing goes through AddElement, AddDynItems, AddConstantData and AddTablesAndRelations,
' and the shared helpers serialize the result. After a restore, OnAfterDeserialize rebinds
' constants and dynamic items under a new prefix, AddMissingDBColumns and AddMissingRelations
' rebuild the schema in the main database, and the element-ID bookkeeping lets UpdateOtherSources
' rewrite references. StoreOldElemIDs has to run before element IDs change and
' StoreElementIDsChange after, because that state is not serialized and lives only on the restored
' instance.
Imports zenleTro.DB.Actions
Imports zenleTro.DB.DBLinks
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.DBValues
Imports zenleTro.DB.Exchange
Imports zenleTro.Tools.Common
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebElement.Page

Namespace DB.Packs
    ''' <summary>
    ''' Marked Serializable so the whole pack passes through zenleTro.Serialization, while the
    ''' fields marked NonSerialized hold per-unpack working state that is not carried in the
    ''' serialized form.
    ''' </summary>
    <Serializable()>
    Public Class DBElementPack

#Region "shared"


        ''' <summary>
        ''' Returns Nothing instead of throwing when the name fails the S0 check or OEIO does not
        ''' report the file as existing. A file holding any other type makes the DirectCast raise an
        ''' InvalidCastException.
        ''' </summary>
        Friend Shared Function LoadFile(fileName As String) As DBElementPack
            If S0(fileName) OrElse OEIO.File.Exists(fileName, True, True) <> OESuccess.Yes Then Return Nothing
            Return DirectCast(zenleTro.Serialization.DeserializeFile(fileName, zenleTro.Serialization.EnuFileType.Undefined, Nothing), DBElementPack)
        End Function

        ''' <summary>
        ''' Deserializes with a BinderPage binder. A Nothing array yields Nothing, and the result is
        ''' cast the same way as in LoadFile.
        ''' </summary>
        Friend Shared Function DeserializePack(packSerialized As Byte()) As DBElementPack
            If packSerialized Is Nothing Then Return Nothing
            Return DirectCast(zenleTro.Serialization.DeserializeFromByteArray(packSerialized, New zenleTro.Serialization.BinderPage(), False, False), DBElementPack)
        End Function

        ''' <summary>
        ''' Creates the parent directory when it is missing, then writes the file. True only means
        ''' the arguments passed the checks, because the serializer's outcome is not inspected.
        ''' </summary>
        Friend Shared Function SaveFile(pack As DBElementPack, fileName As String) As Boolean
            If pack Is Nothing OrElse S0(fileName) Then Return False
            Dim dir = zenleTro.Tools.Path.GetParentDirectory(fileName)
            If OEIO.Directory.Exists(dir, True, True) <> OESuccess.Yes Then OEIO.Directory.CreateDirectory(dir, True, True)
            zenleTro.Serialization.SerializeFile(pack, fileName)
            Return True
        End Function

        ''' <summary>
        ''' Counterpart of DeserializePack; a Nothing pack returns Nothing.
        ''' </summary>
        Public Shared Function SerializePack(pack As DBElementPack) As Byte()
            If pack Is Nothing Then Return Nothing
            Return zenleTro.Serialization.SerializeToByteArray(pack, False)
        End Function


#End Region

        Private _Elements As List(Of ElementBase)
        Private _DynItems As List(Of IDynStructItem)
        Private _Constants As Dictionary(Of String, Object)

        ''' <summary>
        ''' Column type per column key. Keys are later split at the first dot into table and column
        ''' parts by FirstInSplit and AllExceptFirstInSplit.
        ''' </summary>
        Private _Columns As Dictionary(Of String, EnuDBType)
        ''' <summary>
        ''' Parameters per column key, captured alongside Columns and reapplied to recreated columns
        ''' in AddMissingDBColumns.
        ''' </summary>
        Private _ColumnsParams As Dictionary(Of String, Dictionary(Of String, Object))
        Private _StoredRelations As List(Of DBTableRelStored)

        Private _ParamValuesSpecified As Boolean
        ''' <summary>
        ''' Items registered through SetItemAsParam, keyed by their DSIUniqueID.
        ''' </summary>
        Private _ParamDynItems As Dictionary(Of String, IDynStructItem)

        ''' <summary>
        ''' Language code the pack content was written in. ApplyDefaultLangAfterUnpack compares it
        ''' with the target language to decide whether the default-language data needs updating.
        ''' </summary>
        Private _DefaultLangCode As String = GlobalConfiguration.ListLanguage.GetDefaultLanguage.TrueCode

        ''' <summary>
        ''' The fields from here on are working state for one pack or unpack pass and are not
        ''' carried in the serialized form.
        ''' </summary>
        <NonSerialized()> Private _SrcIDsToRemove As List(Of String)
        ''' <summary>
        ''' Maps each element instance to the ID it had before insertion; StoreOldElemIDs fills it.
        ''' </summary>
        <NonSerialized()> Private _PackElemID As Dictionary(Of ElementBase, String)
        ''' <summary>
        ''' Old-to-new element ID map, built by StoreElementIDsChange and read by
        ''' UpdateOtherSources.
        ''' </summary>
        <NonSerialized()> Private _OldToNewElemID As Dictionary(Of String, String)
        ''' <summary>
        ''' Names of string constants whose value may be an element ID that UpdateOtherSources has
        ''' to remap.
        ''' </summary>
        <NonSerialized()> Private _ConstToUpdateAfterUnpack As List(Of String)
        <NonSerialized()> Private _PackPrefix As String

        Friend Sub New()
        End Sub

        ''' <summary>
        ''' This getter and the other collection getters recreate their backing store whenever it is
        ''' Nothing, so a read never returns Nothing, even after Nothing was assigned.
        ''' </summary>
        Friend Property Elements As List(Of ElementBase)
            Get
                If _Elements Is Nothing Then _Elements = New List(Of ElementBase)
                Return _Elements
            End Get
            Set(value As List(Of ElementBase))
                _Elements = value
            End Set
        End Property

        Friend Property DynItems As List(Of IDynStructItem)
            Get
                If _DynItems Is Nothing Then _DynItems = New List(Of IDynStructItem)
                Return _DynItems
            End Get
            Set(value As List(Of IDynStructItem))
                _DynItems = value
            End Set
        End Property

        Friend Property Constants As Dictionary(Of String, Object)
            Get
                If _Constants Is Nothing Then _Constants = New Dictionary(Of String, Object)
                Return _Constants
            End Get
            Set(value As Dictionary(Of String, Object))
                _Constants = value
            End Set
        End Property

        Friend Property ParamValuesSpecified As Boolean
            Get
                Return _ParamValuesSpecified
            End Get
            Set(value As Boolean)
                _ParamValuesSpecified = value
            End Set
        End Property

        Public Property PackPrefix() As String
            Get
                ' Never returns Nothing; an unset prefix reads as an empty string.
                If _PackPrefix Is Nothing Then _PackPrefix = ""
                Return _PackPrefix
            End Get
            Set(value As String)
                _PackPrefix = value
            End Set
        End Property


        Public Property SrcIDsToRemove As List(Of String)
            Get
                If _SrcIDsToRemove Is Nothing Then _SrcIDsToRemove = New List(Of String)
                Return _SrcIDsToRemove
            End Get
            Set(value As List(Of String))
                _SrcIDsToRemove = value
            End Set
        End Property

        Public Property OldToNewElemID As Dictionary(Of String, String)
            Get
                If _OldToNewElemID Is Nothing Then _OldToNewElemID = New Dictionary(Of String, String)
                Return _OldToNewElemID
            End Get
            Set(value As Dictionary(Of String, String))
                _OldToNewElemID = value
            End Set
        End Property

        Public Property Columns As Dictionary(Of String, EnuDBType)
            Get
                If _Columns Is Nothing Then _Columns = New Dictionary(Of String, EnuDBType)
                Return _Columns
            End Get
            Set(value As Dictionary(Of String, EnuDBType))
                _Columns = value
            End Set
        End Property

        Public Property ColumnsParams As Dictionary(Of String, Dictionary(Of String, Object))
            Get
                If _ColumnsParams Is Nothing Then _ColumnsParams = New Dictionary(Of String, Dictionary(Of String, Object))
                Return _ColumnsParams
            End Get
            Set(value As Dictionary(Of String, Dictionary(Of String, Object)))
                _ColumnsParams = value
            End Set
        End Property

        Public Property StoredRelations As List(Of DBTableRelStored)
            Get
                If _StoredRelations Is Nothing Then _StoredRelations = New List(Of DBTableRelStored)
                Return _StoredRelations
            End Get
            Set(value As List(Of DBTableRelStored))
                _StoredRelations = value
            End Set
        End Property

        Friend Property ParamDynItems As Dictionary(Of String, IDynStructItem)
            Get
                If _ParamDynItems Is Nothing Then _ParamDynItems = New Dictionary(Of String, IDynStructItem)
                Return _ParamDynItems
            End Get
            Set(value As Dictionary(Of String, IDynStructItem))
                _ParamDynItems = value
            End Set
        End Property

        Public Property ConstToUpdateAfterUnpack As List(Of String)
            Get
                If _ConstToUpdateAfterUnpack Is Nothing Then _ConstToUpdateAfterUnpack = New List(Of String)
                Return _ConstToUpdateAfterUnpack
            End Get
            Set(value As List(Of String))
                _ConstToUpdateAfterUnpack = value
            End Set
        End Property


#Region "manage items"

        ''' <summary>
        ''' An instance already present, checked with List.Contains, is not added a second time.
        ''' </summary>
        Friend Sub AddElement(el As ElementBase)
            If Elements.Contains(el) Then Return

            Elements.Add(el)

        End Sub

        ''' <summary>
        ''' Appends without checking for duplicates. A Nothing list makes AddRange throw
        ''' ArgumentNullException.
        ''' </summary>
        Friend Sub AddDynItems(items As List(Of IDynStructItem))
            DynItems.AddRange(items)
        End Sub

        ''' <summary>
        ''' Captures the current value of one constant source under its full source ID. Without a
        ''' passed container, the container is looked up from the page structure, and anything other
        ''' than a ConstSrcContainer is ignored. The container is queried with the name from
        ''' AllExceptFirstInSplit, while the key stored in Constants stays the full ID.
        ''' </summary>
        Friend Sub AddConstantData(srcID As String, ds As PageDynStructure, Optional constContainer As ConstSrcContainer = Nothing)
            If S0(srcID) OrElse ds Is Nothing Then Return
            If constContainer Is Nothing Then
                Dim c = ds.DynGetSrcContainer(srcID)
                If c Is Nothing OrElse Not TypeOf c Is ConstSrcContainer Then Return
                constContainer = DirectCast(c, ConstSrcContainer)
            End If
            Dim name = AllExceptFirstInSplit(srcID, ".")
            Dim value = constContainer.GetValue(name, -1)


            Constants(srcID) = value
        End Sub

        ''' <summary>
        ''' Columns of every non-Nothing table are recorded first. A Nothing tabList returns before
        ''' the relations, so relations are only stored when tabList is present.
        ''' </summary>
        Friend Sub AddTablesAndRelations(tabList As List(Of DBTable), relList As List(Of DBTableRelation))
            If tabList Is Nothing Then Return
            For Each tbl In tabList
                If Not tbl Is Nothing Then AddAllTableColumns(tbl.DBName())
            Next

            If relList Is Nothing Then Return
            For Each rel In relList
                AddTableRelation(rel)
            Next
        End Sub

        ''' <summary>
        ''' Reads the live definition from DBDatabase.MainDB and skips Auto and Combo tables. The
        ''' first type and parameters seen for a column key win, so a repeated key in a later source
        ''' does not overwrite them.
        ''' </summary>
        Private Sub AddAllTableColumns(dbTableName As String)
            If S0(dbTableName) OrElse DBDatabase.MainDB Is Nothing Then Return
            Dim tab = DBDatabase.MainDB.FindTableByDBName(dbTableName)
            If tab Is Nothing OrElse tab.Auto OrElse tab.Combo Then Return
            For Each src In tab.Sources
                For Each col In src.Columns
                    Dim colName = col.DBTabColumnName()
                    Dim colType = col.SType
                    If S1(colName) AndAlso Not Columns.ContainsKey(colName) Then
                        Columns(colName) = colType
                        ColumnsParams(colName) = col.JSONSerializeParams(False)
                    End If
                Next
            Next
        End Sub

        ''' <summary>
        ''' Auto relations are skipped. Others are kept as DBTableRelStored snapshots for
        ''' AddMissingRelations.
        ''' </summary>
        Private Sub AddTableRelation(relation As DBTableRelation)
            If relation Is Nothing OrElse relation.Auto Then Return
            Dim store As New DBTableRelStored(relation)
            StoredRelations.Add(store)
        End Sub

        ''' <summary>
        ''' Duplicates are allowed; OnAfterDeserialize only tests the list with Contains.
        ''' </summary>
        Private Sub MarkSrcIDToRemove(srcID As String)
            If S0(srcID) Then Return
            If _SrcIDsToRemove Is Nothing Then _SrcIDsToRemove = New List(Of String)
            _SrcIDsToRemove.Add(srcID)
        End Sub

#End Region

        ''' <summary>
        ''' Only elements and dynamic items count, so a pack holding just constants, columns or
        ''' relations still reports itself as empty.
        ''' </summary>
        Friend Function IsEmpty() As Boolean
            Return (Elements.Count < 1 AndAlso DynItems.Count < 1)
        End Function

        ''' <summary>
        ''' Has to run on the restored instance before UpdateOtherSources, because it fills
        ''' SrcIDsToRemove and ConstToUpdateAfterUnpack, which are not serialized. Each stored
        ''' constant key is re-prefixed through ModifySrcIDOnUnpack with packPref, and only keys
        ''' that then start with ConstVals. are written into the page's constant container.
        ''' </summary>
        Friend Sub OnAfterDeserialize(packPref As String, ds As PageDynStructure)
            ApplyDefaultLangAfterUnpack(Nothing)
            If Constants.Count > 0 Then
                For Each packSrcID In Constants.Keys
                    Dim srcID = DBPackManager.ModifySrcIDOnUnpack(packSrcID, packPref)

                    If srcID.StartsWith("ConstVals.") Then
                        Dim name = AllExceptFirstInSplit(srcID, ".")
                        Dim remove = False, updateExisting = False

                        ' The stored value is treated as a row list, and only its first entry
                        ' decides the handling. A Link that UpdateStoredLink cannot resolve
                        ' against the page drops the constant and marks its ID. A string is
                        ' written and queued, since it may hold an element ID to remap. Any other
                        ' value is written unchanged.
                        If Not Constants(packSrcID) Is Nothing AndAlso Constants(packSrcID).Count > 0 AndAlso Not Constants(packSrcID)(0) Is Nothing Then
                            Dim val = Constants(packSrcID)(0)
                            If TypeOf val Is Link Then
                                Dim l = DBPackManager.UpdateStoredLink(DirectCast(val, Link), ds.Page)
                                If l Is Nothing Then
                                    MarkSrcIDToRemove(srcID)
                                    remove = True
                                End If
                            ElseIf TypeOf val Is String Then
                                updateExisting = True
                            End If
                        End If


                        If Not remove Then
                            ds.DynConstContainer.SetDirectly(name, Constants(packSrcID))
                            If updateExisting Then
                                ConstToUpdateAfterUnpack.Add(name)
                            End If
                        End If
                    End If
                Next
            End If

            ' Dynamic items are unpacked after the constants, so a DBValue whose full source ID
            ' was marked above can be cleared here.
            If DynItems.Count > 0 Then
                For Each item In DynItems
                    item.DSIOnUnpack(packPref, DynItems, ds)
                    If TypeOf item Is DBValue Then
                        Dim v = DirectCast(item, DBValue)
                        Dim srcID = v.GetFullSrcID()
                        If S1(srcID) AndAlso SrcIDsToRemove.Contains(srcID) Then
                            v.SetBySrcID(Nothing, EnuDBType.tUndefined)
                        End If
                    End If
                Next
            End If

        End Sub

        ''' <summary>
        ''' When newL fails the S0 check, the global default is used. A pack with no recorded code,
        ''' or with the same code, just adopts the new one. Otherwise only the first two characters
        ''' are compared: stored en-US and new en-GB both give en, so the method returns and en-US
        ''' is kept, while stored en and new de call LsUpdateObjectDefLanguage before the code is
        ''' replaced.
        ''' </summary>
        Friend Sub ApplyDefaultLangAfterUnpack(Optional newL As String = Nothing)
            If S0(newL) Then newL = GlobalConfiguration.ListLanguage.GetDefaultLanguage.TrueCode
            If S0(newL) Then Return
            If S0(_DefaultLangCode) OrElse _DefaultLangCode = newL Then

                _DefaultLangCode = newL
                Return
            End If
            Dim oldL = _DefaultLangCode
            If oldL.Length > 2 Then oldL = oldL.Substring(0, 2)
            Dim newLL = newL
            If newLL.Length > 2 Then newLL = newLL.Substring(0, 2)
            If oldL = newLL Then Return

            UpdateLanguage.LsUpdateObjectDefLanguage(Me, _DefaultLangCode, newL)
            _DefaultLangCode = newL


        End Sub

#Region "missing db columns"

        ''' <summary>
        ''' Returns Nothing when the pack has no dynamic items. Otherwise it returns a copy of every
        ''' recorded column whose key passes S1, without checking the database; AddMissingDBColumns
        ''' does that check itself.
        ''' </summary>
        Friend Function FindMissingDBColumns() As Dictionary(Of String, EnuDBType)
            If DynItems.Count < 1 Then Return Nothing
            Dim d As New Dictionary(Of String, EnuDBType)

            If Not _Columns Is Nothing Then
                For Each kvp In _Columns
                    If S1(kvp.Key) Then d(kvp.Key) = kvp.Value
                Next
            End If
            Return d
        End Function

        ''' <summary>
        ''' For each recorded column not found by full name in the main database, the key is split
        ''' into a table part and a column part. A table that does not exist is created and given
        ''' that DB name. A new source's first column receives the stored parameters, or Nothing
        ''' when none were recorded.
        ''' </summary>
        Friend Sub AddMissingDBColumns()
            Dim missingColumns = FindMissingDBColumns()
            If missingColumns Is Nothing Then Return
            Dim mainDB = DBDatabase.MainDB
            If mainDB Is Nothing Then Return

            For Each column In missingColumns.Keys
                If mainDB.FindColumnByFullName(column) IsNot Nothing Then Continue For
                Dim tab = FirstInSplit(column, ".")
                Dim col = AllExceptFirstInSplit(column, ".")

                Dim currentTab = mainDB.FindTableByDBName(tab)
                If currentTab Is Nothing Then
                    currentTab = mainDB.NewTable(tab, True)
                    currentTab.ChangeDBNameSafe(tab, False)
                End If

                Dim colType = missingColumns(column)
                ' A tAutoInc column is not added as a source. Instead, the table's primary key
                ' column is renamed to the column part of the key.
                If colType <> EnuDBType.tAutoInc Then
                    Dim newSource = currentTab.NewSource(col, colType)
                    Dim params As Dictionary(Of String, Object) = Nothing
                    If ColumnsParams.ContainsKey(column) Then
                        params = ColumnsParams(column)
                    End If
                    If newSource IsNot Nothing Then
                        newSource.Columns(0).SetByJSONParams(params)
                    End If
                Else
                    currentTab.GetPKeyColumn().ColumnName(True) = col
                End If

            Next
        End Sub

        ''' <summary>
        ''' Does no existence check of its own; each stored relation is handed to RecreateRelation.
        ''' </summary>
        Friend Sub AddMissingRelations()
            For Each rel In StoredRelations
                rel.RecreateRelation(Nothing)
            Next
        End Sub

#End Region


        ''' <summary>
        ''' Records the element's current ID keyed by the instance, then recurses into template
        ''' child elements so nested elements are tracked as well.
        ''' </summary>
        Private Sub AddOrigElemID(elem As ElementBase)
            If elem Is Nothing Then Return
            _PackElemID(elem) = elem.ID
            If elem.Templates Is Nothing OrElse elem.Templates.Elements Is Nothing Then Return
            For Each el In elem.Templates.Elements
                AddOrigElemID(el)
            Next
        End Sub

        ''' <summary>
        ''' Pairs the recorded old ID with the element's present ID. An element that was not
        ''' recorded is skipped together with its template children.
        ''' </summary>
        Private Sub AddOldToNewElemIDPair(elem As ElementBase)
            If _PackElemID Is Nothing OrElse Not _PackElemID.ContainsKey(elem) Then Return
            Dim oldID = _PackElemID(elem)
            Dim newID = elem.ID
            OldToNewElemID(oldID) = newID
            If elem.Templates Is Nothing OrElse elem.Templates.Elements Is Nothing Then Return
            For Each el In elem.Templates.Elements
                AddOldToNewElemIDPair(el)
            Next
        End Sub

        ''' <summary>
        ''' Call this before the elements receive new IDs. It replaces any earlier snapshot, but an
        ''' empty Elements list returns early and leaves the previous snapshot in place.
        ''' </summary>
        Friend Sub StoreOldElemIDs()
            If Elements.Count < 1 Then Return
            _PackElemID = New Dictionary(Of ElementBase, String)
            For Each el In Elements
                AddOrigElemID(el)
            Next
        End Sub

        ''' <summary>
        ''' Call this after the IDs have changed. If StoreOldElemIDs never ran, nothing is recorded,
        ''' and a later pair with the same old ID overwrites an earlier one.
        ''' </summary>
        Friend Sub StoreElementIDsChange()
            For Each el In Elements
                AddOldToNewElemIDPair(el)
            Next
        End Sub

        ''' <summary>
        ''' Relies on OnAfterDeserialize and StoreElementIDsChange having run first. Any exception
        ''' is passed to OEBug.Capture and ends the whole pass, so the remaining items stay
        ''' unchanged.
        ''' </summary>
        Friend Sub UpdateOtherSources(ds As PageDynStructure)
            Try
                For Each item In DynItems
                    If TypeOf item Is DBValue Then
                        Dim val = DirectCast(item, DBValue)
                        Dim srcContainer = val.SrcContainer
                        If srcContainer Is Nothing OrElse Not TypeOf srcContainer Is NamedDataContainer OrElse
                            TypeOf srcContainer Is ConstSrcContainer OrElse
                            TypeOf srcContainer Is FormattedItemContainer Then Continue For
                        Dim oldID = val.GetFullSrcID()
                        Dim srcID = val.SrcID
                        ' For HTML value sources, each old/new ID pair in turn either replaces an
                        ' old element ID inside the source ID or sets the source ID to POST.
                        ' followed by its last segment.
                        If TypeOf srcContainer Is HTMLValSrcContainer Then
                            For Each old In OldToNewElemID
                                If srcID.Contains(old.Key) Then
                                    srcID = srcID.Replace(old.Key, old.Value)
                                Else
                                    srcID = "POST." & LastInSplit(srcID, ".")
                                End If
                            Next
                        End If

                        ' Re-adds the source to its named container and keeps the ID that AddData
                        ' returns, which may differ from the one requested.
                        val.SrcID = DirectCast(srcContainer, NamedDataContainer).AddData(srcID, Nothing, False)
                    End If
                Next

                ' A queued string constant is remapped only when it starts with WE and matches a
                ' recorded old element ID; other strings keep their value.
                For Each col In ConstToUpdateAfterUnpack
                    Dim cVals = ds.DynConstContainer.GetValue(col, 0)
                    If cVals Is Nothing OrElse Not TypeOf cVals Is String Then Continue For
                    Dim val = CStr(cVals)
                    If val.StartsWith("WE") AndAlso OldToNewElemID.ContainsKey(val) Then
                        ds.DynConstContainer.Set1Row(col, OldToNewElemID(val))
                    End If
                Next

                ' Each top-level element is then handed the whole old-to-new map through
                ' OnListOfIDsUpdated.
                For Each el In Elements
                    el.OnListOfIDsUpdated(_OldToNewElemID)
                Next

            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try
        End Sub
        ''' <summary>
        ''' Registering the same DSIUniqueID again keeps the first item. The returned ID is the key
        ''' GetParamItemByID expects, and a Nothing item throws when its DSIUniqueID is read.
        ''' </summary>
        Public Function SetItemAsParam(o As IDynStructItem) As String
            If Not ParamDynItems.ContainsKey(o.DSIUniqueID) Then
                _ParamDynItems(o.DSIUniqueID) = o
            End If
            Return o.DSIUniqueID
        End Function

        ''' <summary>
        ''' If the item's unique ID has changed since it was registered, the item is also stored
        ''' under its current ID, and the old key stays in place.
        ''' </summary>
        Public Function GetParamItemByID(id As String) As IDynStructItem
            If ParamDynItems.Count < 1 OrElse Not ParamDynItems.ContainsKey(id) Then Return Nothing
            Dim o = ParamDynItems(id)
            If o.DSIUniqueID <> id Then ParamDynItems(o.DSIUniqueID) = o
            Return o

        End Function

        ''' <summary>
        ''' Returns the distinct table parts of the column keys in the order first seen, or Nothing
        ''' rather than an empty list when no columns are recorded. For example, keys Orders.Total,
        ''' Orders.Qty and Users.Name give Orders and Users.
        ''' </summary>
        Public Function GetIncludedTableNames() As List(Of String)
            If Columns.Count < 1 Then Return Nothing
            Dim result As New List(Of String)
            For Each columnName In Columns.Keys
                Dim tabName = FirstInSplit(columnName, ".")
                If Not result.Contains(tabName) Then result.Add(tabName)
            Next
            Return result
        End Function

        ''' <summary>
        ''' Returns Nothing when tabName fails S0 or no columns are recorded. A table with no
        ''' matching keys yields an empty list, and a duplicated column part is kept once.
        ''' </summary>
        Public Function GetIncludedColumnShortNames(tabName As String) As List(Of String)
            If S0(tabName) OrElse Columns.Count < 1 Then Return Nothing
            Dim result As New List(Of String)
            For Each columnName In Columns.Keys
                If FirstInSplit(columnName, ".") <> tabName Then Continue For
                Dim col = AllExceptFirstInSplit(columnName, ".")
                If Not result.Contains(col) Then result.Add(col)
            Next
            Return result
        End Function

        ''' <summary>
        ''' The keys to rename are collected first because Columns cannot be changed while it is
        ''' being enumerated. A match needs the key to begin with the name plus a dot, so renaming
        ''' Orders to Sales turns Orders.Total into Sales.Total but leaves OrdersArchive.Total
        ''' alone. An existing entry under the new key is overwritten.
        ''' </summary>
        Public Sub ModifyTableNameDuringDeserialization(origName As String, newName As String)
            If S0(origName) OrElse S0(newName) OrElse origName = newName OrElse Columns.Count < 1 Then Return
            Dim modColumnNames As New List(Of String)
            For Each kvp In Columns
                If kvp.Key.IndexOf(origName & ".") = 0 Then
                    modColumnNames.Add(kvp.Key)
                End If
            Next

            For Each columnName In modColumnNames
                Dim newColumnName = newName & "." & AllExceptFirstInSplit(columnName, ".")
                Columns(newColumnName) = Columns(columnName)
                Columns.Remove(columnName)
            Next

            For Each rel In StoredRelations
                rel.OnModifyTableName(origName, newName)
            Next

            For Each item In DynItems
                If TypeOf item Is DBActionDataBase Then
                    DirectCast(item, DBActionDataBase).OnTableNameChangeDuringDeserialization(origName, newName)
                ElseIf TypeOf item Is DBValue Then
                    DirectCast(item, DBValue).OnTableNameChange(origName, newName)
                End If
            Next
        End Sub

        ''' <summary>
        ''' With a table name, both names are qualified before use. For example, table Orders with
        ''' Qty renamed to Amount moves the Orders.Qty entry to Orders.Amount, and the dynamic items
        ''' receive the qualified names together with tabName. Without a table name, the names are
        ''' used as given.
        ''' </summary>
        Public Sub ModifyColumnNameDuringDeserialization(tabName As String, origName As String, newName As String)
            If S0(origName) OrElse S0(newName) OrElse origName = newName OrElse Columns.Count < 1 Then Return
            If S1(tabName) Then
                origName = tabName & "." & origName
                newName = tabName & "." & newName
            End If

            If Columns.ContainsKey(origName) Then
                Columns(newName) = Columns(origName)
                Columns.Remove(origName)
            End If

            For Each item In DynItems
                If TypeOf item Is DBActionDataBase Then
                    DirectCast(item, DBActionDataBase).OnColumnNameChangeDuringDeserialization(tabName, origName, newName)
                ElseIf TypeOf item Is DBValue Then
                    DirectCast(item, DBValue).OnColumnNameChange(tabName, origName, newName)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Empty values are inserted at the front, so they come first in reverse order of
        ''' appearance. For example, items A, empty B and empty C give C, B, A.
        ''' </summary>
        Public Function GetAllDBValues() As List(Of DBValue)
            Dim result As New List(Of DBValue)

            Dim lst = DynItems
            If lst Is Nothing OrElse lst.Count < 1 Then Return result
            For Each item In lst
                If Not TypeOf item Is DBValue Then Continue For
                Dim val = DirectCast(item, DBValue)
                If val.Empty Then
                    result.Insert(0, val)
                Else
                    result.Add(val)
                End If
            Next

            Return result
        End Function

    End Class
End Namespace
