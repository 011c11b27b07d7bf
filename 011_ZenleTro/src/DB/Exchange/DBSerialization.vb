' Collects page-level values into named containers for event parameters, URL parameters, session,
' cookie and computed automatic values, and builds parameterised database requests and
' single-table DELETE statements. DBRequest keeps request text with "?" placeholders, and its
' Values and ValueTypes grow in step, one entry per placeholder. DBSerialization holds only Shared
' state: items are queued per level while pages deserialize, each level is closed with
' AssignLastItemsToPage, and everything is replayed once in UpdateAfterDeserialization. That
' method resets the queues after success or failure. ID renames are tracked apart from this, then
' normalised and applied to a page's DB.
Option Strict Off
Imports zenleTro.CommonNetTools.CommonNetTools
Imports zenleTro.CommonDBTools.CommonDB
Imports zenleTro.DB.DBValues
Imports zenleTro.DB.DBElem

Namespace DB.Exchange
    ''' <summary>
    ''' Each container in this file overrides Name so that the getter returns its own ContainerName
    ''' constant instead of the stored base name whenever S0 holds for that base name; the setter
    ''' always writes through to the base.
    ''' </summary>
    <Serializable()>
    Public Class EventParamContainer
        Inherits DB.Exchange.NamedDataContainer
        Public Const ContainerName = "EventParams"

        Public Overrides Property Name As String
            Get
                If S0(MyBase.Name) Then Return ContainerName
                Return MyBase.Name
            End Get
            Set(value As String)
                MyBase.Name = value
            End Set
        End Property

        Public Sub New(ds As WebElement.PageDynStructure)
            MyBase.New(ds)
        End Sub

        ''' <summary>
        ''' Both optional arguments are ignored here; the IDs come from the page's element cache and
        ''' are the element.property strings built by GetAllDynPropertiesAvailableAsParams. Without
        ''' a structure or page the result is Nothing rather than an empty list.
        ''' </summary>
        Public Overrides Function GetAllSrcIDs(Optional onlyReuseable As Boolean = True, Optional tp As Type = Nothing) As List(Of String)
            If DynS Is Nothing OrElse DynS.Page Is Nothing Then Return Nothing
            Return GetAllDynPropertiesAvailableAsParams(DynS.Page.GetElementsCache(True))
        End Function

        ''' <summary>
        ''' Searches for all dynamic properties defined at the page level (for user input). <br/>
        ''' The properties must  be stored into a dynamic element and have the flag AvailableAsEventParameter set to true<br/>
        ''' The parameters are listed after page load or postback.
        ''' </summary>
        ''' <param name="allElements"></param>
        ''' <returns></returns>
        Public Shared Function GetAllDynPropertiesAvailableAsParams(allElements As List(Of WebElement.Elements.ElementBase)) _
            As List(Of String)
            ' Nothing in gives Nothing out, while a list without flagged properties on dynamic
            ' elements gives an empty list. Example: element "grid1" with one flagged property
            ' that has two type fields adds "grid1." & Prop.Name(0) and "grid1." & Prop.Name(1).
            If allElements Is Nothing Then Return Nothing
            Dim Result As New List(Of String)
            For Each el In allElements
                If Not TypeOf el Is WEDynamic Then Continue For
                Dim WEDEl = CType(el, WEDynamic)
                ' Dynamic elements that have no DB element contribute nothing.
                If WEDEl.DBEl Is Nothing Then Continue For
                For Each Prop In WEDEl.DBEl.Properties
                    If Not Prop.AvailableAsEventParameter Then Continue For
                    Dim Index As Int32 = (-1)
                    For Each tpField In Prop.TypeFields
                        Index += 1
                        ' One entry per type field: the element ID, a dot, and Prop.Name(Index). Index
                        ' starts at -1, so the first field uses 0.
                        Result.Add(el.ID & "." & Prop.Name(Index))
                    Next
                Next
            Next
            Return Result
        End Function
        ''' <summary>
        ''' in terms of the event, user input refers to values that were processed on the server.
        ''' </summary>
        ''' <param name="id"></param>
        ''' <returns></returns>
        Public Shared Function GetPropertyByParamName(id As String,
                                                      allElements As List(Of WebElement.Elements.ElementBase)) _
            As DBElem.DBElementProperty
            ' The id must contain a dot. FirstPart is compared with element IDs, and SecondPart,
            ' cut once more at a dot, is the name handed to GetProperty.
            If S0(id) OrElse allElements Is Nothing Then Return Nothing
            If id.IndexOf(".") < 0 Then Return Nothing
            Dim FirstPart As String = FirstInSplit(id, ".")
            Dim SecondPart As String = AllExceptFirstInSplit(id, ".")
            SecondPart = FirstInSplit(SecondPart, ".")
            ' The first element whose ID matches and that is a WEDynamic decides the result;
            ' matching elements of other types are skipped, and no match gives Nothing.
            For Each el In allElements
                If Not el.ID = FirstPart Then Continue For
                If Not TypeOf el Is WEDynamic Then Continue For
                Return CType(el, WEDynamic).DBEl.GetProperty(SecondPart)
            Next
            Return Nothing
        End Function

    End Class
    ''' <summary>
    ''' Container that stores values of parameters typed directly into the URL. <br/>
    ''' the parameters are listed after page load and do not change later.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()>
    Public Class PageParamContainer
        Inherits DB.Exchange.NamedDataContainer
        Public Const ContainerName = "URLParams"
        Public Overrides Property Name As String
            Get
                If S0(MyBase.Name) Then Return ContainerName
                Return MyBase.Name
            End Get
            Set(value As String)
                MyBase.Name = value
            End Set
        End Property
        Public Sub New(ds As WebElement.PageDynStructure)
            MyBase.New(ds)
        End Sub
        ''' <summary>
        ''' Data is returned to the caller, but only a Nothing entry is written under Name into
        ''' jsonContainer, so the key appears there without values; when S0 holds for Name nothing
        ''' is written and Nothing is returned.
        ''' </summary>
        Public Overrides Function JSONGatherData(Optional jsonContainer As Dictionary(Of String, Object) = Nothing) As Object
            If S0(Name) Then Return Nothing
            If jsonContainer IsNot Nothing Then
                jsonContainer.Item(Name) = Nothing
            End If
            Return Data
        End Function
    End Class
    ''' <summary>
    ''' No parameters here, serves to write values to page <Session>.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()>
    Public Class SessionContainer
        Inherits DB.Exchange.NamedDataContainer
        Public Const ContainerName = "Session"
        Public Overrides Property Name As String
            Get
                If S0(MyBase.Name) Then Return ContainerName
                Return MyBase.Name
            End Get
            Set(value As String)
                MyBase.Name = value
            End Set
        End Property
        Public Sub New(ds As WebElement.PageDynStructure)
            MyBase.New(ds)
        End Sub

        ''' <summary>
        ''' Gathers exactly as PageParamContainer does: Data to the caller, a Nothing entry under
        ''' Name in jsonContainer.
        ''' </summary>
        Public Overrides Function JSONGatherData(Optional jsonContainer As Dictionary(Of String, Object) = Nothing) As Object
            If S0(Name) Then Return Nothing
            If jsonContainer IsNot Nothing Then
                jsonContainer.Item(Name) = Nothing
            End If
            Return Data
        End Function
    End Class
    ''' <summary>
    ''' No parameters here, serves to write values to page <Cookie>.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()>
    Public Class CookieContainer
        Inherits DB.Exchange.NamedDataContainer
        Public Const ContainerName = "Cookie"

        Public Overrides Property Name As String
            Get
                If S0(MyBase.Name) Then Return ContainerName
                Return MyBase.Name
            End Get
            Set(value As String)
                MyBase.Name = value
            End Set
        End Property

        Public Sub New(ds As WebElement.PageDynStructure)
            MyBase.New(ds)
        End Sub

        ''' <summary>
        ''' Gathers exactly as PageParamContainer does: Data to the caller, a Nothing entry under
        ''' Name in jsonContainer.
        ''' </summary>
        Public Overrides Function JSONGatherData(Optional jsonContainer As Dictionary(Of String, Object) = Nothing) As Object
            If S0(Name) Then Return Nothing
            If jsonContainer IsNot Nothing Then
                jsonContainer.Item(Name) = Nothing
            End If
            Return Data
        End Function
    End Class

    ''' <summary>
    ''' Serves to create auto-values: PagePath, SiteRootURL etc.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()>
    Public Class AutoContainer
        Inherits DB.Exchange.NamedDataContainer

        Public Const ContainerName = "AutoVals"
        Public Overrides Property Name As String
            Get
                If S0(MyBase.Name) Then Return ContainerName
                Return MyBase.Name
            End Get
            Set(value As String)
                MyBase.Name = value
            End Set
        End Property

        ''' <summary>
        ''' Not serialized, so after deserialization it reads False and the next GetAllSrcIDs
        ''' rebuilds the keys before listing them.
        ''' </summary>
        <NonSerialized>
        Private _SourcesUpdated As Boolean

        ''' <summary>
        ''' Does nothing while DynS is not activated, leaving Data and the flag as they were.
        ''' Otherwise it clears Data and re-adds the thirteen fixed keys, so their IDs exist even
        ''' before any value is computed; calculate=True then fills the computable ones.
        ''' </summary>
        Protected Sub FillData(calculate As Boolean)
            If Not DynS.Activated Then Return
            Data.Clear()
            AddData("PathToRoot", "", False)
            AddData("PathFromRoot", "", False)
            AddData("PageName", "", False)
            AddData("PageID", "", False)
            AddData("SiteRootURL", "", False)
            AddData("HashSalt", "", False)
            AddData("CaptchaOk", "", False)
            AddData("SecurPostTokenOk", "", False)
            AddData("CurrIterationRow", "", False)
            AddData("PageCulture", "", False)
            AddData("PageLocalization", "", False)
            AddData("PageLanguage", "", False)
            AddData("CurrTimeStamp", "", False)
            If calculate Then CalculateData()
            _SourcesUpdated = True

        End Sub
        ''' <summary>
        ''' Computes six keys: both paths, SiteRootURL, PageName, PageID, and HashSalt only when
        ''' MainDB exists. CaptchaOk, SecurPostTokenOk, CurrIterationRow, the three culture/language
        ''' keys and CurrTimeStamp keep the value FillData gave them. An empty Data, as left when
        ''' FillData returned early, stops it here.
        ''' </summary>
        Protected Sub CalculateData()
            If DynS Is Nothing OrElse DynS.Page Is Nothing OrElse Data.Count < 1 Then Return
            Set1Row("PathToRoot", WebElement.PageDynStructure.PathToRoot(DynS.Page, "/"))
            Set1Row("PathFromRoot", WebElement.PageDynStructure.PathFromRoot(DynS.Page, "/"))
            Set1Row("SiteRootURL", WebElement.PageDynStructure.SiteRootURL)
            If DBSrc.DBDatabase.MainDB IsNot Nothing Then Set1Row("HashSalt", DBSrc.DBDatabase.MainDB.GlobalInfo.Salt)
            Dim PageName = zenleTro.Tools.Path.GetFileOrFolderName(DynS.Page.DataPagePath, False)
            If S0(PageName) Then PageName = ""
            Set1Row("PageName", PageName)
            Set1Row("PageID", DynS.Page.Serial)
        End Sub

        Public Sub New(ds As WebElement.PageDynStructure)
            MyBase.New(ds)
            ' Construction only registers the keys; page-dependent values are not read until a
            ' gather.
            FillData(False)
        End Sub

        Public Overrides Function JSONGatherData(Optional jsonContainer As Dictionary(Of String, Object) = Nothing) As Object
            ' Values are recomputed on every gather, so the JSON reflects the page at that moment
            ' rather than at construction.
            FillData(True)
            Return MyBase.JSONGatherData(jsonContainer)
        End Function

        Public Overrides Function GetAllSrcIDs(Optional onlyReuseable As Boolean = True, Optional tp As Type = Nothing) As List(Of String)
            If _SourcesUpdated Then
                Return MyBase.GetAllSrcIDs(onlyReuseable, tp)
            Else
                FillData(False)
                Return MyBase.GetAllSrcIDs(onlyReuseable, tp)
            End If
        End Function

    End Class

    ''' <summary>
    ''' One request: Code holds the text with "?" markers, Values holds the bound values in marker
    ''' order, and ValueTypes gets each value's type code appended in the same order. The default
    ''' type is RTSQL.
    ''' </summary>
    <Serializable()>
    Public Class DBRequest
        Public Type As EnuDBRequestType
        Public Code As String
        Public Values As List(Of String)
        Public ValueTypes As String
        Public Sub New(Optional tp As EnuDBRequestType = EnuDBRequestType.RTSQL)
            Type = tp
            Code = ""
            Values = Nothing
            ValueTypes = ""
        End Sub
        Private Function _SQLType(t As DB.DBSrc.EnuDBType) As String
            Return DB.DBSrc.DBTypes.SQLType(t)
        End Function

        ''' <summary>
        ''' The suffix is added only when S1 holds for both v and suffix. With no vt given, the type
        ''' is inferred from the final string: Nothing gives "i", a leading double quote "s", an
        ''' Int32 "i", a Double "d", anything else "s". Example: "42" then "abc" makes ValueTypes
        ''' "is"; "10" with suffix "%" becomes "10%", fails both parses and is typed "s".
        ''' Double.TryParse uses the current culture.
        ''' </summary>
        Public Sub AddValue(v As String, Optional vt As String = "", Optional suffix As String = Nothing)
            If Values Is Nothing Then Values = New List(Of String)
            If S1(v) AndAlso S1(suffix) Then v &= suffix
            Values.Add(v)
            If S0(vt) Then
                If v Is Nothing Then
                    vt = "i"
                ElseIf v.StartsWith("""") Then
                    vt = "s"
                Else
                    Dim ValueInt As Int32
                    If Int32.TryParse(v, ValueInt) Then
                        vt = "i"
                    Else
                        Dim ValueDouble As Double
                        If Double.TryParse(v, ValueDouble) Then
                            vt = "d"
                        Else
                            vt = "s"
                        End If
                    End If
                End If
            End If
            ValueTypes &= vt
        End Sub

        ''' <summary>
        ''' A Nothing column returns "Error" and adds no value; otherwise the column's SQL type is
        ''' passed, so the value's type is taken from the column.
        ''' </summary>
        Public Function AddValueCorrespColumn(v As String, column As DB.DBSrc.DBColumn) As String
            If column Is Nothing Then Return "Error"
            Dim We_Type As String = _SQLType(column.SType)
            AddValue(v, We_Type)
            Return "?"
        End Function

        ''' <summary>
        ''' Returning "?" lets a caller add the value and splice its marker into Code in one
        ''' expression; markers and values are matched purely by order.
        ''' </summary>
        Public Function AddVPHolder(v As String, Optional vtype As String = "", Optional suffix As String = Nothing) As String
            AddValue(v, vtype, suffix)
            Return "?"
        End Function

        ''' <summary>
        ''' Used for adding a link to a DBValue
        ''' </summary>
        ''' <param name="v"></param>
        ''' <param name="usePrimaryKey"></param>
        ''' <param name="suffix"></param>
        ''' <param name="type">Actual data type. (which can be different from the default DBValue type)</param>
        ''' <returns></returns>
        Public Function AddLinkedVPHolder(v As zenleTro.DB.DBValues.DBValue,
                                          Optional usePrimaryKey As Boolean = False,
                                          Optional suffix As String = Nothing,
                                          Optional type As DBSrc.EnuDBType = DB.DBSrc.EnuDBType.tUndefined) As String
            ' The stored value is a reference token, not the data: "__VAL" or "__PK" followed by
            ' IndexInPage, e.g. IndexInPage 7 with usePrimaryKey gives "__PK7". The SQL type comes
            ' from v.Type unless a type other than tUndefined is given.
            Dim Prefix As String = "__VAL"
            If type = DBSrc.EnuDBType.tUndefined Then type = v.Type
            If usePrimaryKey Then Prefix = "__PK"
            AddValue(Prefix & v.IndexInPage.ToString, _SQLType(type), suffix)
            Return "?"
        End Function
        Public Function ValueCount() As Int32
            If Values Is Nothing Then Return 0
            Return Values.Count
        End Function
    End Class
End Namespace

Namespace DB.Exchange
    ''' <summary>
    ''' All state is Shared, so every caller in the process shares it, and each list is created on
    ''' first access. Reset clears everything except IDChangesChain, which has its own reset.
    ''' </summary>
    Public Class DBSerialization
        ''' <summary>
        ''' The chosen mode is passed through unchanged to each item's OnDynAllDeserialized.
        ''' </summary>
        Enum EnuDeserializeMode
            dmPageInit = 0
            dmPaste = 1
            dmUnPack = 2
        End Enum

        Private Shared _CurrUpdateList As List(Of IDBSerializableAdv)
        Private Shared _CurrUpdateListLater As List(Of IDBSerializableAdv)
        Private Shared _CurrUpdateEnd As List(Of IDBSerializableAdv)
        Private Shared _LastUpdateList As List(Of IDBSerializableAdv)
        Private Shared _ListFItemsNeedRefresh As List(Of DB.DBValues.DBFormattedItem)
        Private Shared _ListDBElNeedSync As List(Of DB.DBElem.DBElement)
        Private Shared _PageUpdateList As Dictionary(Of WebElement.Page, List(Of IDBSerializableAdv))
        Private Shared _PageHierarchy As List(Of WebElement.Page)
        Private Shared _IDChangesChain As Dictionary(Of String, String)

        Protected Shared Property CurrUpdateList As List(Of IDBSerializableAdv)
            Get
                If _CurrUpdateList Is Nothing Then _CurrUpdateList = New List(Of IDBSerializableAdv)
                Return _CurrUpdateList
            End Get
            Set(value As List(Of IDBSerializableAdv))
                _CurrUpdateList = value
            End Set
        End Property
        Public Shared Property CurrUpdateListLater As List(Of IDBSerializableAdv)
            Get
                If _CurrUpdateListLater Is Nothing Then _CurrUpdateListLater = New List(Of IDBSerializableAdv)
                Return _CurrUpdateListLater
            End Get
            Set(value As List(Of IDBSerializableAdv))
                _CurrUpdateListLater = value
            End Set
        End Property
        Public Shared Property CurrUpdateEnd As List(Of IDBSerializableAdv)
            Get
                If _CurrUpdateEnd Is Nothing Then _CurrUpdateEnd = New List(Of IDBSerializableAdv)
                Return _CurrUpdateEnd
            End Get
            Set(value As List(Of IDBSerializableAdv))
                _CurrUpdateEnd = value
            End Set
        End Property
        Public Shared Property LastUpdateList As List(Of IDBSerializableAdv)
            Get
                If _LastUpdateList Is Nothing Then _LastUpdateList = New List(Of IDBSerializableAdv)
                Return _LastUpdateList
            End Get
            Set(value As List(Of IDBSerializableAdv))
                _LastUpdateList = value
            End Set
        End Property
        Public Shared Property ListFItemsNeedRefresh As List(Of DB.DBValues.DBFormattedItem)
            Get
                If _ListFItemsNeedRefresh Is Nothing Then _ListFItemsNeedRefresh = New List(Of DB.DBValues.DBFormattedItem)
                Return _ListFItemsNeedRefresh
            End Get
            Set(value As List(Of DB.DBValues.DBFormattedItem))
                _ListFItemsNeedRefresh = value
            End Set
        End Property
        Public Shared Property ListDBElNeedSync As List(Of DB.DBElem.DBElement)
            Get
                If _ListDBElNeedSync Is Nothing Then _ListDBElNeedSync = New List(Of DB.DBElem.DBElement)
                Return _ListDBElNeedSync
            End Get
            Set(value As List(Of DB.DBElem.DBElement))
                _ListDBElNeedSync = value
            End Set
        End Property
        Protected Shared Property PageUpdateList As Dictionary(Of WebElement.Page,
            List(Of IDBSerializableAdv))
            Get
                If _PageUpdateList Is Nothing Then _PageUpdateList = New Dictionary(Of WebElement.Page, List(Of IDBSerializableAdv))
                Return _PageUpdateList
            End Get
            Set(value As Dictionary(Of WebElement.Page, List(Of IDBSerializableAdv)))
                _PageUpdateList = value
            End Set
        End Property
        Protected Shared Property PageHierarchy As List(Of WebElement.Page)
            Get
                If _PageHierarchy Is Nothing Then _PageHierarchy = New List(Of WebElement.Page)
                Return _PageHierarchy
            End Get
            Set(value As List(Of WebElement.Page))
                _PageHierarchy = value
            End Set
        End Property
        Public Shared Property IDChangesChain As Dictionary(Of String, String)
            Get
                If _IDChangesChain Is Nothing Then _IDChangesChain = New Dictionary(Of String, String)
                Return _IDChangesChain
            End Get
            Set(value As Dictionary(Of String, String))
                _IDChangesChain = value
            End Set
        End Property

        Friend Shared Sub Reset()
            CurrUpdateList.Clear()
            CurrUpdateListLater.Clear()
            CurrUpdateEnd.Clear()
            LastUpdateList.Clear()
            ListFItemsNeedRefresh.Clear()
            ListDBElNeedSync.Clear()
            PageUpdateList.Clear()
            PageHierarchy.Clear()
        End Sub

        ''' <summary>
        ''' Lists are chosen in priority order: afterOthers goes to LastUpdateList, then
        ''' atTheEndOfLevel to CurrUpdateEnd, then any DBValue to CurrUpdateListLater, and
        ''' everything else to CurrUpdateList. Duplicates are checked only in the chosen list.
        ''' Nothing is queued while DB functionality is off.
        ''' </summary>
        Friend Shared Sub NeedUpdate(item As IDBSerializableAdv,
                                     Optional afterOthers As Boolean = False,
                                     Optional atTheEndOfLevel As Boolean = False)
            If Not DBElem.WEDynamic.DBFunctionalityActivated Then Return
            Dim CurrList = CurrUpdateList
            If afterOthers Then
                CurrList = LastUpdateList
            ElseIf atTheEndOfLevel Then
                CurrList = CurrUpdateEnd
            ElseIf TypeOf item Is DBValues.DBValue Then
                CurrList = CurrUpdateListLater
            End If

            If CurrList.Contains(item) Then Return
            CurrList.Add(item)
        End Sub
        Friend Shared Sub ScheduleRefreshFItem(fItem As DB.DBValues.DBFormattedItem)
            If Not DBElem.WEDynamic.DBFunctionalityActivated Then Return
            If fItem Is Nothing OrElse ListFItemsNeedRefresh.Contains(fItem) Then Return
            ListFItemsNeedRefresh.Add(fItem)
        End Sub
        ''' <summary>
        ''' Only dynamic elements that have a DB element are queued, each DB element once.
        ''' </summary>
        Friend Shared Sub ScheduleElementSyncWithPage(el As WebElement.Elements.ElementBase)
            If Not DBElem.WEDynamic.DBFunctionalityActivated Then Return
            If Not el.IsDynamic Then Return
            Dim dbe = CType(el, WEDynamic).DBEl
            If dbe Is Nothing OrElse ListDBElNeedSync.Contains(dbe) Then Return
            ListDBElNeedSync.Add(dbe)
        End Sub
        ''' <summary>
        ''' The level's items are merged in the order current, later, end, so DBValues run after the
        ''' level's other items and end items last. A second call for the same page replaces its
        ''' list. Fresh lists start the next level, and inserting at index 0 keeps PageHierarchy
        ''' ordered from the most recently assigned page back to the first.
        ''' </summary>
        Friend Shared Sub AssignLastItemsToPage(page As WebElement.Page)
            If Not DBElem.WEDynamic.DBFunctionalityActivated Then Return
            If page Is Nothing Then Return
            CurrUpdateList.AddRange(CurrUpdateListLater)
            CurrUpdateList.AddRange(CurrUpdateEnd)
            PageUpdateList(page) = CurrUpdateList
            CurrUpdateList = New List(Of IDBSerializableAdv)
            CurrUpdateListLater = New List(Of IDBSerializableAdv)
            CurrUpdateEnd = New List(Of IDBSerializableAdv)
            PageHierarchy.Insert(0, page)
        End Sub
        ''' <summary>
        ''' The top page is the first one ever assigned, which sits last because pages are inserted
        ''' at the front. With an empty hierarchy any non-Nothing page counts as top.
        ''' </summary>
        Friend Shared Function IsTopPage(page As WebElement.Page) As Boolean
            If page Is Nothing Then Return False
            If PageHierarchy.Count < 1 Then Return True
            Return page.Equals(PageHierarchy(PageHierarchy.Count - 1))
        End Function
        Friend Shared Sub UpdateAfterDeserialization(masterPage As WebElement.Page, mode As EnuDeserializeMode)
            If Not DBElem.WEDynamic.DBFunctionalityActivated Then
                Reset()
                Return
            End If
            Try
                ' Items queued without any AssignLastItemsToPage call are assigned to masterPage
                ' so they still get processed.
                If PageUpdateList.Count < 1 AndAlso CurrUpdateList.Count > 0 Then AssignLastItemsToPage(masterPage)
                Dim CurrLevel As Boolean = True
                If PageUpdateList.Count >= 1 Then
                    ' Levels count down along PageHierarchy. Example: hierarchy [P3, P2, P1] with
                    ' masterPage P1 on top gives levels 2, 1, 0. If masterPage is not the top
                    ' page, each level is one higher (3, 2, 1), and masterPage.DB's inherited
                    ' items are reset once, before the first page that has items.
                    Dim Level As Int32 = PageHierarchy.Count
                    Dim ClearPreviousLevelRef As Boolean = False
                    If Not IsTopPage(masterPage) Then
                        Level += 1
                        If masterPage IsNot Nothing AndAlso masterPage.DB IsNot Nothing
                            ClearPreviousLevelRef = True
                        End If
                    End If
                    ' first update the pages
                    For Each page In PageHierarchy
                        ' Cleared per page so the refresh at the end of this iteration covers only
                        ' formatted items scheduled while this page's items ran.
                        ListFItemsNeedRefresh.Clear()
                        Level -= 1
                        If Level < 0 Then Level = 0
                        If Not PageUpdateList.ContainsKey(page) Then Continue For
                        Dim ListOfItems = PageUpdateList(page)
                        If ListOfItems.Count < 1 Then Continue For
                        ' if the page is the current page, and it has some items with inheritance to update
                        ' then let's reset the chain at the topmost level in order to avoid bad references and unsynchronized instances
                        If ListOfItems.Count > 0 Then
                            If ClearPreviousLevelRef Then
                                masterPage.DB.ResetInheritedItems
                                ClearPreviousLevelRef = False
                            End If
                        End If
                        ' Two passes: every item receives its level and DB through SetInherited
                        ' before any OnDynAllDeserialized runs, so callbacks can rely on the other
                        ' items already being set.
                        For Each item In ListOfItems
                            item.SetInherited(Level, masterPage.DB)
                        Next
                        For Each item In ListOfItems
                            item.OnDynAllDeserialized(masterPage.DB, Level, mode)
                        Next

                        For Each fitem In ListFItemsNeedRefresh
                            fitem.RefreshUsedValues(masterPage.DB)
                        Next
                    Next
                End If
                ' dbe SynchroniseWithCurrentPage
                If ListDBElNeedSync.Count > 0 Then
                    For Each dbl In ListDBElNeedSync
                        dbl.SynchroniseWithCurrentPage(CurrLevel)
                    Next
                End If
                ' and now set the iteminHierarchy references
                If LastUpdateList.Count > 0 Then
                    Dim TheList = LastUpdateList
                    For Each item In TheList
                        item.SetInherited(0, masterPage.DB)
                    Next
                    For Each item In TheList
                        item.OnDynAllDeserialized(masterPage.DB, 0, mode)
                    Next
                End If
            Catch ex As Exception
                ' Exceptions are captured rather than rethrown, and the remaining steps of this
                ' run are skipped.
                OEBug.Capture(ex, True, True, "")
            End Try
            ' Reset runs after success or failure, so queued items never carry into the next
            ' deserialization; IDChangesChain is left untouched.
            Reset()
        End Sub

        Friend Shared Sub ResetTrackingIDChanges()
            IDChangesChain.Clear()
        End Sub
        ''' <summary>
        ''' Self-mappings are ignored, and a later change for the same oldID overwrites the earlier
        ''' target.
        ''' </summary>
        Friend Shared Sub IDChangesAdd(oldID As String, newID As String)
            If S0m(oldID, newID, "1", "1") OrElse oldID = newID Then Return
            IDChangesChain(oldID) = newID
        End Sub
        ''' <summary>
        ''' Collapses chains so each old ID points straight at its final ID: {A:B, B:C, C:D} becomes
        ''' {A:C, C:D}, then {A:D}. Each round leaves the For Each before changing the dictionary,
        ''' because changing it during enumeration would throw. The loop stops once no value is also
        ''' a key.
        ''' </summary>
        Friend Shared Sub IDChangesNormalise()
            Do
                Dim OldID = "", NewIDInChain As String = ""
                Dim NewID As String = ""
                For Each pair In IDChangesChain
                    If Not IDChangesChain.ContainsKey(pair.Value) Then Continue For
                    OldID = pair.Key
                    NewIDInChain = pair.Value
                    NewID = IDChangesChain(NewIDInChain)
                    Exit For
                Next
                If S0(OldID) Then Exit Do
                IDChangesChain.Remove(NewIDInChain)
                IDChangesChain(OldID) = NewID
            Loop
        End Sub

        ''' <summary>
        ''' The map goes to page.DB.OnListOfIDsUpdated and is then cleared. With no page, no DB or
        ''' no changes it is kept for a later call.
        ''' </summary>
        Friend Shared Sub IDChangesApply(page As WebElement.Page)
            If page Is Nothing OrElse page.DB Is Nothing OrElse IDChangesChain.Count < 1 Then Return
            page.DB.OnListOfIDsUpdated(IDChangesChain)
            ResetTrackingIDChanges()
        End Sub

    End Class


End Namespace

Namespace DB.Exchange
    ''' <summary>
    ''' Builds a DELETE for exactly one table from Filter. SqlParts is not serialized and is
    ''' refilled on each generation.
    ''' </summary>
    <Serializable()>
    Public Class DBDelete
        Inherits DB.Exchange.DBSQLBase
        <NonSerialized> Protected SqlParts As Dictionary(Of String, String)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overrides Sub Reset(Optional resetResults As Boolean = False)
            MyBase.Reset(resetResults)
        End Sub

        Private Sub _InitSqlParts()
            If SqlParts Is Nothing Then SqlParts = New Dictionary(Of String, String)
            SqlParts("Table") = ""
            SqlParts("WHERE") = ""
        End Sub

        ''' <summary>
        ''' Generation fails when the base fails, there is no Filter, the filter touches anything
        ''' other than exactly one table, or that table has no DBName.
        ''' </summary>
        Protected Overrides Function GenerateSQL() As Boolean
            GeneratedSQLStr = ""
            If Not MyBase.GenerateSQL Then Return False
            If Filter Is Nothing Then Return False
            Dim Tables = Filter.GetParticipatingTables
            If Tables Is Nothing OrElse Tables.Count <> 1 Then Return False
            Dim Table = Tables(0)
            If S0(Table.DBName) Then Return False
            Dim RQ = RequestPack.AddSQL("")
            _InitSqlParts()
            SqlParts("Table") = DBTools.SQLName(Table.DBName)
            ' Filter.Generate receives the same RequestPack the SQL entry was just added to.
            SqlParts("WHERE") = Filter.Generate(GenerationMode, RequestPack)
            ' Parentheses are stripped only for this check: "(1)" or "((*))" reduce to "1" or "*"
            ' and generation is refused, so a WHERE of just 1, which matches every row, never
            ' yields a DELETE.
            Dim Cond = SqlParts("WHERE").Replace("(", "").Replace(")", "")
            If Cond = "1" OrElse Cond = "*" Then Return False
            Dim SQL = ""
            SQL = String.Format("DELETE FROM {0} WHERE {1}", SqlParts("Table"), SqlParts("WHERE"))
            RQ.Code = SQL
            ' GeneratedSQLStr holds the script of the whole pack, not only this DELETE, and
            ' success is reported by RequestPack.Ready.
            GeneratedSQLStr = RequestPack.GetScriptStr
            Return RequestPack.Ready
        End Function
    End Class

End Namespace
