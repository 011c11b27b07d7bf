Imports System.Runtime.Serialization

Imports Newtonsoft.Json

Imports zenleTro.DB
Imports zenleTro.DB.DBTools
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.Actions
Imports zenleTro.DB.DBElem
Imports zenleTro.DB.DBValues
Imports zenleTro.DB.Exchange
Imports zenleTro.DB.Packs
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Elements.Packs

Namespace WebElement

''' <summary>
''' Keeps structure and items for dynamic pages. Add new items to the corresponding lists and fill-in variables
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class PageDynStructure
    Implements System.IDisposable

#Region "Disposing"

    ''' <summary>
    ''' The lazy getters recreate empty collections, so reading DynEvents, DynValues,
    ''' DynSpecialContainers and similar properties after Dispose returns new empty objects rather
    ''' than failing.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        _Page = Nothing

        _DynEvents = Nothing
        _DynActionPacks = Nothing
        _DynActions = Nothing
        _DynFilters = Nothing
        _DynConditions = Nothing
        _DynValues = Nothing
        _SpecialContainers = Nothing

        _Serial_All = Nothing
        _Serial_All_BinarySerialized = Nothing
        _DeserializedByPage = Nothing
        _DeserializedLayers = Nothing
    End Sub

#End Region

#Region "Fields & Props"

    Private _Page As Page

    ''' <summary>
    ''' This field is not marked NonSerialized, so the activated state is saved with the page, while
    ''' IsDynamic below is False again after every load.
    ''' </summary>
    Private _Activated As Boolean

    Public ReadOnly Property Activated As Boolean
        Get
            Return _Activated
        End Get
    End Property

    <NonSerialized()> _
    Private _IsDynamic As Boolean

    Public Property IsDynamic As Boolean
        Get
            Return _IsDynamic
        End Get
        Set(ByVal value As Boolean)
            _IsDynamic = value
        End Set
    End Property


    Public Property Page As Page
        Get
            Return _Page
        End Get
        Set(ByVal value As Page)
            _Page = value
        End Set
    End Property

    Friend Property DeserializedLayers As Dictionary(Of Page, Boolean)
        Get
            ' Keyed by Page instance and created on first read.
            If (_DeserializedLayers Is Nothing) Then _DeserializedLayers = New Dictionary(Of Page, Boolean)

            Return _DeserializedLayers
        End Get
        Set(ByVal value As Dictionary(Of Page, Boolean))
            _DeserializedLayers = value
        End Set
    End Property

    <NonSerialized()> _
    Private _LastLayerPath As String

    Friend Property LastLayerPath As String
        Get
            Return _LastLayerPath
        End Get
        Set(ByVal value As String)
            _LastLayerPath = value
        End Set
    End Property

#Region "Dynamic items are lists because we keep the order"

#Region "DYNAMIC Actions, filters, conditions, events & values"

    ''' <summary>
    ''' Removing from Events, Actions packs and Actions lists will make the item "deserted", meaning that it
    ''' will not be returned any more, when added to a list again a new copy will be made in the binary serialization
    ''' </summary>
    ''' <remarks></remarks>
    <NonSerialized()> _
    Private _DynEvents As List(Of IDAUnit)

    Public Property DynEvents As List(Of IDAUnit)
        Get
            If (_DynEvents) Is Nothing Then _DynEvents = New List(Of IDAUnit)

            Return _DynEvents
        End Get
        Set(ByVal value As List(Of IDAUnit))
            _DynEvents = value
        End Set
    End Property

    <NonSerialized()> _
    Private _DynActionPacks As List(Of IDAUnit)

    Public Property DynActionPacks As List(Of IDAUnit)
        Get
            If (_DynActionPacks) Is Nothing Then _DynActionPacks = New List(Of IDAUnit)

            Return _DynActionPacks
        End Get
        Set(ByVal value As List(Of IDAUnit))
            _DynActionPacks = value
        End Set
    End Property

    <NonSerialized()> _
    Private _DynActions As List(Of IDAUnit)

    Public Property DynActions As List(Of IDAUnit)
        Get
            If (_DynActions) Is Nothing Then _DynActions = New List(Of IDAUnit)

            Return _DynActions
        End Get
        Set(ByVal value As List(Of IDAUnit))
            _DynActions = value
        End Set
    End Property

    <NonSerialized()> _
    Private _DynFilters As List(Of IDAUnit)

    Public Property DynFilters As List(Of IDAUnit)
        Get
            If (_DynFilters) Is Nothing Then _DynFilters = New List(Of IDAUnit)

            Return _DynFilters
        End Get
        Set(ByVal value As List(Of IDAUnit))
            _DynFilters = value
        End Set
    End Property

    <NonSerialized()> _
    Private _DynConditions As List(Of IDAUnit)

    Public Property DynConditions As List(Of IDAUnit)
        Get
            If (_DynConditions) Is Nothing Then _DynConditions = New List(Of IDAUnit)

            Return _DynConditions
        End Get
        Set(ByVal value As List(Of IDAUnit))
            _DynConditions = value
        End Set
    End Property

#End Region

    <NonSerialized()> _
    Private _DynValues As List(Of DBValue)

    Public Property DynValues As List(Of DBValue)
        Get
            If (_DynValues) Is Nothing Then _DynValues = New List(Of DBValue)

            Return _DynValues
        End Get
        Set(ByVal value As List(Of DBValue))
            _DynValues = value
        End Set
    End Property

#End Region

    <NonSerialized()> _
    Private _DynCurrentIterZoneLevel As Integer

    Public Property DynCurrentIterZoneLevel As Integer
        Get
            Return _DynCurrentIterZoneLevel
        End Get
        Set(ByVal value As Integer)
            _DynCurrentIterZoneLevel = value
        End Set
    End Property

    Private _LastPackPrefix As String

    ''' <summary>
    ''' Stores the last page prefix from a Pack's point of view
    ''' </summary>
    ''' <remarks></remarks>
    Public Property LastPackPrefix As String
        Get
            ' Never returns Nothing; an unset prefix reads as "".
            If (_LastPackPrefix Is Nothing) Then _LastPackPrefix = ""

            Return _LastPackPrefix
        End Get
        Set(ByVal value As String)
            _LastPackPrefix = value
        End Set
    End Property

    Public Property LastCreatedPackID As String

    Private _HistoryPackIDs As Dictionary(Of String, String)

    Public Property HistoryPackIDs As Dictionary(Of String, String)
        Get
            If (_HistoryPackIDs Is Nothing) Then _HistoryPackIDs = New Dictionary(Of String, String)

            Return _HistoryPackIDs
        End Get
        Set(ByVal value As Dictionary(Of String, String))
            _HistoryPackIDs = value
        End Set
    End Property

    Public Sub AddPackToHistory(id As String, fullname As String, Optional storeAsLastCreatedPack As Boolean = True)
        ' An existing id is overwritten with the new fullname.
        HistoryPackIDs(id) = fullname

        If (storeAsLastCreatedPack) Then LastCreatedPackID = id
    End Sub

#End Region

    <NonSerialized()> _
    Private _SpecialContainers As Dictionary(Of String, DataContainerBase)

    <NonSerialized()> _
    Private _DynVarFilesNeedUpdate As Boolean

    <NonSerialized()> _
    Private _DynCurrentVarJSON As Object

    ''' <summary>
    ''' Should be called whenever a page is loading as dynamic, it will initialize and enable access
    ''' to retrieve various dynamic items
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Activate()
        ' Only the first call loads the database and creates the containers; later calls do
        ' nothing.
        If (Not _Activated) Then
            _Activated = True

            '' make sure the database is loaded
            DBDatabase.LoadIfNecessary()

            InitSpecialContainers()
        End If
    End Sub

    ''' <summary>
    ''' Data Containers are intermediary containers for data coming from other Containers
    ''' Special Data containers store data in specific locations, like the Data Base, HTML document forms of
    ''' the client web browser...
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DynSpecialContainers As Dictionary(Of String, DataContainerBase)
        Get
            If (_SpecialContainers Is Nothing) Then
                _SpecialContainers = New Dictionary(Of String, DataContainerBase)
            End If

            Return _SpecialContainers
        End Get
        Set(value As Dictionary(Of String, DataContainerBase))
            _SpecialContainers = value
        End Set
    End Property

    ''' <summary>
    ''' The empty With blocks only read each property, and the getter creates the container when its
    ''' key is missing. Existing containers are kept.
    ''' </summary>
    Public Sub InitSpecialContainers()
        '' init the constant values
        With DynConstContainer
        End With

        '' init the HTML inputs
        With DynHTMLInputContainer
        End With

        With DynFormattedItemContainer
        End With

        '' init the Page Object for the Event triggering
        With DynEventParamsContainer
        End With

        '' init the PageParams, from URL and shared with other pages (session, cookies)
        With DynPageParamsContainer
        End With

        '' init the Session variables shared between pages
        With DynSessionContainer
        End With

        '' init the cookie values shared between pages
        With DynCookieContainer
        End With

        With DynAutoContainer
        End With
    End Sub

    ''' <summary>
    ''' Should be called when the container rc has been modified, will look into the values for source containers that
    ''' are or use rc, and call those value's onChange method
    ''' </summary>
    ''' <param name="rc"></param>
    ''' <remarks></remarks>
    Public Sub OnResultContainerUpdated(rc As DataContainerBase)
        ' Only values whose SrcContainer equals rc are notified; values with no source container
        ' are skipped.
        If (rc Is Nothing) Then Exit Sub

        '' go through all values and call the onChange of those values depending on that container
        For Each value As DBValue In DynValues
            If (value.SrcContainer Is Nothing OrElse Not rc.Equals(value.SrcContainer)) Then Continue For

            '' found match
            value.OnChange()
        Next
    End Sub

    Public Property DynConstContainer As ConstSrcContainer
        Get
            ' This key is also the name DynGetSrcContainer matches against the first part of a
            ' source name.
            If (Not DynSpecialContainers.ContainsKey("ConstVals")) Then
                DynSpecialContainers("ConstVals") = New ConstSrcContainer(Me)
            End If

            Return DirectCast(DynSpecialContainers("ConstVals"), ConstSrcContainer)
        End Get
        Set(value As ConstSrcContainer)
            ' Assigning Nothing keeps the key, so the getter then returns Nothing instead of
            ' creating a new container.
            DynSpecialContainers("ConstVals") = value
        End Set
    End Property

    Public Property DynHTMLInputContainer As HTMLValSrcContainer
        Get
            If (Not DynSpecialContainers.ContainsKey("FormInputs")) Then
                DynSpecialContainers("FormInputs") = New HTMLValSrcContainer(Me)
            End If

            Return DirectCast(DynSpecialContainers("FormInputs"), HTMLValSrcContainer)
        End Get
        Set(value As HTMLValSrcContainer)
            DynSpecialContainers("FormInputs") = value
        End Set
    End Property

    Public Property DynFormattedItemContainer As FormattedItemContainer
        Get
            Dim cName As String = "FormattedItems"

            If (Not DynSpecialContainers.ContainsKey(cName)) Then
                DynSpecialContainers(cName) = New FormattedItemContainer(Me)
            End If

            Return DirectCast(DynSpecialContainers(cName), FormattedItemContainer)
        End Get
        Set(value As FormattedItemContainer)
            DynSpecialContainers("FormattedItems") = value
        End Set
    End Property

    Public Property DynEventParamsContainer As EventParamContainer
        Get
            Dim cName As String = "EventParams"

            If (Not DynSpecialContainers.ContainsKey(cName)) Then
                DynSpecialContainers(cName) = New EventParamContainer(Me)
            End If

            Return DirectCast(DynSpecialContainers(cName), EventParamContainer)
        End Get
        Set(value As EventParamContainer)
            DynSpecialContainers("EventParams") = value
        End Set
    End Property

    Public Property DynPageParamsContainer As PageParamContainer
        Get
            Dim cName As String = "URLParams"

            If (Not DynSpecialContainers.ContainsKey(cName)) Then
                DynSpecialContainers(cName) = New PageParamContainer(Me)
            End If

            Return DirectCast(DynSpecialContainers(cName), PageParamContainer)
        End Get
        Set(value As PageParamContainer)
            DynSpecialContainers("URLParams") = value
        End Set
    End Property

    Public Property DynSessionContainer As SessionContainer
        Get
            Dim cName As String = "Session"

            If (Not DynSpecialContainers.ContainsKey(cName)) Then
                DynSpecialContainers(cName) = New SessionContainer(Me)
            End If

            Return DirectCast(DynSpecialContainers(cName), SessionContainer)
        End Get
        Set(value As SessionContainer)
            DynSpecialContainers("Session") = value
        End Set
    End Property

    Public Property DynCookieContainer As CookieContainer
        Get
            Dim cName As String = "Cookie"

            If (Not DynSpecialContainers.ContainsKey(cName)) Then
                DynSpecialContainers(cName) = New CookieContainer(Me)
            End If

            Return DirectCast(DynSpecialContainers(cName), CookieContainer)
        End Get
        Set(value As CookieContainer)
            DynSpecialContainers("Cookie") = value
        End Set
    End Property

    Public Property DynAutoContainer As AutoContainer
        Get
            Dim cName As String = "AutoVals"

            If (Not DynSpecialContainers.ContainsKey(cName)) Then
                DynSpecialContainers(cName) = New AutoContainer(Me)
            End If

            Return DirectCast(DynSpecialContainers(cName), AutoContainer)
        End Get
        Set(value As AutoContainer)
            DynSpecialContainers("AutoVals") = value
        End Set
    End Property

    ''' <summary>
    ''' Should return the DataContsiner base that has the required name, or nothing
    ''' will first look into the conatainers in Special containers, and then in containers defined by actions
    ''' </summary>
    ''' <param name="name"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DynGetSrcContainer(name As String) As DataContainerBase
        ' Only the part of name that FirstInSplit returns before "." is matched, first against the
        ' special-container keys and then against each action's container Name. An action that
        ' throws is skipped.
        If (S0(name)) Then Return Nothing

        Dim fName As String = FirstInSplit(name, ".")

        '' first look into the special containers
        If (DynSpecialContainers.ContainsKey(fName)) Then Return DynSpecialContainers(fName)

        '' look into the actions
        For Each act As DBActionBase In DynActions
            Try
                Dim c As DataContainerBase = act.GetContainer()

                If (c Is Nothing) Then Continue For

                '' found a result container
                If (c.Name = fName) Then Return c
            Catch ex As Exception
                OEBug.Capture(ex)
            End Try
        Next

        Return Nothing
    End Function

    Public Function DynGetAllSources(Optional onlyReuseable As Boolean = True) As List(Of String)
        Dim res As New List(Of String)


        For Each act As DBActionBase In DynActions
            Dim sources As List(Of String) = act.GetAllSrcIDs(onlyReuseable)

            If (sources Is Nothing) Then Continue For

            '' add them to the list
            For Each s As String In sources
                res.Add(s)
            Next
        Next

        '' look into the special data containers, which will be found by Page.DataContainer
        For Each c As NamedDataContainer In DynSpecialContainers.Values
            Dim sources As List(Of String) = c.GetAllSrcIDs(onlyReuseable)

            If (sources Is Nothing) Then Continue For

            '' add them to the list
            For Each s As String In sources
                ' Container IDs are prefixed with the container's Name, so ID "x" in a container
                ' named "C" becomes "C.x". Action IDs are added as they are, and duplicates are
                ' kept.
                res.Add(c.Name & "." & s)
            Next
        Next

        Return res
    End Function

    ''' <summary>
    ''' Will retrieve the list of formatted items throughout the containers list
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetAllFormattedItems() As List(Of DBFormattedItem)
        Dim res As New List(Of DBFormattedItem)

        '' go through all the containers to find the formatted item containers
        For Each item As NamedDataContainer In DynSpecialContainers.Values
            If (Not TypeOf (item) Is FormattedItemContainer) Then Continue For

            '' found one
            Dim cont As FormattedItemContainer = DirectCast(item, FormattedItemContainer)

            '' add all items obtained in that container
            Dim IDs As List(Of String) = cont.GetAllSrcIDs(False, Nothing)

            If (IDs Is Nothing) Then Continue For

            '' fetch the result from the list of IDs
            For Each s As String In IDs
                Dim res_item As DBFormattedItem = cont.GetItem(s)

                ' An item reached through several IDs or containers is added only once.
                If (res_item Is Nothing OrElse res.Contains(res_item)) Then Continue For

                res.Add(res_item)
            Next

        Next

        Return res
    End Function

    ''' <summary>
    ''' Returns a new list on each call, so callers may remove items from the live lists while
    ''' looping over it.
    ''' </summary>
    Public Function GetAllDynStructItems(Optional withFormattedItems As Boolean = True) As List(Of IDynStructItem)
        Dim res As New List(Of IDynStructItem)

        For Each item As IDynStructItem In DynActionPacks
            res.Add(item)
        Next

        For Each item As IDynStructItem In DynActions
            res.Add(item)
        Next

        For Each item As IDynStructItem In DynConditions
            res.Add(item)
        Next

        For Each item As IDynStructItem In DynEvents
            res.Add(item)
        Next

        For Each item As IDynStructItem In DynFilters
            res.Add(item)
        Next

        For Each item As IDynStructItem In DynValues
            res.Add(item)
        Next

        If (withFormattedItems) Then
            Dim items As List(Of DBFormattedItem) = GetAllFormattedItems()

            For Each item As IDynStructItem In items
                res.Add(item)
            Next
        End If

        Return res
    End Function

    ''' <summary>
    ''' Finds the first user of a DBValue, returning either a DBFormattedItem, a Filter, a Condition or a DBAction
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DynFindDBValueUser(value As DBValue, Optional weElementsToTest As List(Of ElementBase) = Nothing) As Object
        If (value Is Nothing) Then Return Nothing

        ' Every lookup below runs inside this Try. An exception is captured and the function
        ' returns Nothing, which GetUnusedValues treats as "no user", so CleanUnusedValues then
        ' disposes that value.
        Try
            '' look into the formatted items
            Dim fItems As List(Of DBFormattedItem) = GetAllFormattedItems()

            For Each fItem As DBFormattedItem In fItems
                If (fItem.UsedValues.Contains(value)) Then Return fItem
            Next

            '' look into filters
            Dim ll As List(Of IDAUnit) = DynFilters

            ' Only filters with no parent in this list are tested; nested filters are not tested
            ' directly.
            For Each filter As DBFilter In ll
                If (filter.FindParent(ll) Is Nothing AndAlso filter.AllUsedValues.Contains(value)) Then Return filter
            Next

            '' look into conditions
            ll = DynConditions

            For Each cond As DBCondition In ll
                If (cond.FindParent(ll) Is Nothing AndAlso cond.AllUsedValues.Contains(value)) Then Return cond
            Next

            '' look into actions
            ll = DynActions

            For Each act As DBActionBase In ll
                '' test for specific items
                If (act.GetParams IsNot Nothing AndAlso act.GetParams.ContainsValue(value)) Then Return act

                '' Modify -> test all SQL columns
                If (TypeOf act Is DBAModify) Then
                    Dim modSQL As DBModify = DirectCast(act, DBAModify).SQLModify()

                    If (modSQL IsNot Nothing) Then
                        For Each sqlItem As DBSQLColumnItem In modSQL.ColumnItems
                            If (value.Equals(sqlItem.SourceValue)) Then Return act
                        Next
                    End If
                End If
            Next

            '' look into Web Elements for unused params from values
            If (weElementsToTest IsNot Nothing) Then
                ' Web elements are searched last and only when a list is given. A match returns
                ' the element, not the property.
                For Each weElem As ElementBase In weElementsToTest
                    If (TypeOf (weElem) Is WEDynamic) Then
                        Dim weDyn As WEDynamic = DirectCast(weElem, WEDynamic)
                        Dim dbEl As DBElement = weDyn.DBEl

                        If (dbEl IsNot Nothing) Then
                            For Each prop As DBElementProperty In dbEl.Properties
                                If (prop.Values.Contains(value)) Then Return weElem
                            Next
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            OEBug.Capture(ex)
        End Try

        Return Nothing
    End Function

    Public Function DynPrintDBValueUser(valUser As Object, Optional withInfo As Boolean = True, Optional MaxInfoLen As Integer = -1) As String
        Dim res As String = ""
        If (valUser Is Nothing) Then Return res

        If (TypeOf valUser Is DBFilter) Then
            res = "FILTERS." & DirectCast(valUser, DBFilter).Name(True)
        ElseIf (TypeOf valUser Is DBCondition) Then
            res = "CONDITIONS." & DirectCast(valUser, DBCondition).Name(True)
        ElseIf (TypeOf valUser Is DBActionBase) Then
            res = "ACTIONS." & DirectCast(valUser, DBActionBase).Name(True)
        ElseIf (TypeOf valUser Is DBFormattedItem) Then
            Dim fItem As DBFormattedItem = DirectCast(valUser, DBFormattedItem)
            Dim ID As String = fItem.FullID()

            If (withInfo AndAlso fItem.LinkedToHTMLModifier) Then
                Dim elemID As String = AllExceptFirstInSplit(ID, ".")

                elemID = FirstInSplit(elemID, ".")

                '' linke to an HTML element attribute
                Dim elem As ElementBase = _Page.FindElementByID(elemID)

                '' test for the existence of the element
                If (elem IsNot Nothing) Then
                    ID = ID & " (elem. """ & elem.Name & """)"
                End If
            End If

            res = ID
        ElseIf (TypeOf valUser Is ElementBase) Then
            res = "ELEMENTS." & DirectCast(valUser, ElementBase).ID & ".UnusedProperties"
        Else
            Return res
        End If

        '' apply the max number of characters
        If (MaxInfoLen > 0 AndAlso res.Length > MaxInfoLen) Then
            ' For example, MaxInfoLen 20 on a 30-character name keeps the first 8 characters,
            ' "..." and the last 10. When MaxInfoLen is 10 or less, postLen drops below 1 and only
            ' MaxInfoLen - 1 leading characters plus "..." remain; MaxInfoLen 6 gives 5 characters
            ' and "...".
            Dim preLen As Integer = 8
            Dim postLen As Integer = MaxInfoLen - preLen - 2

            If (postLen < 1) Then
                preLen = MaxInfoLen - 1
                postLen = 0
            End If

            res = res.Substring(0, preLen) + "..." + res.Substring(res.Length - postLen, postLen)
        End If

        Return res
    End Function

    ''' <summary>
    ''' Will check which output objects are using the src container, the output objects returned can be either
    ''' a DBFormattedItem, a Filter, a Condition or a DBAction
    ''' </summary>
    ''' <param name="fullSrcID">specific source ID (begins with "A:" or "B:"</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DynFindSrcUsers(fullSrcID As String) As List(Of Object)
        ' Returns Nothing for an empty ID but a list otherwise. A user is added once for each
        ' matching value, so repeats are possible.
        If (S0(fullSrcID)) Then Return Nothing

        Dim res As New List(Of Object)

        '' look into values
        For Each value As DBValue In DynValues
            If (Not value.FindAllSrcIDs.Contains(fullSrcID)) Then Continue For

            Dim user As Object = DynFindDBValueUser(value)

            If (user Is Nothing) Then Continue For

            res.Add(user)
        Next

        Return res
    End Function

    Public Function DynFindSrcUsersNames(fullSrcID As String, _
                                         Optional withInfo As Boolean = True, _
                                         Optional fItemToIgnore As DBFormattedItem = Nothing) As List(Of String)

        Dim users As List(Of Object) = DynFindSrcUsers(fullSrcID)

        ' Returns Nothing when there are no users. The list can still come back empty if every
        ' name is filtered out.
        If (users Is Nothing OrElse users.Count < 1) Then Return Nothing

        Dim resList As New List(Of String)

        For Each user As Object In users
            If (TypeOf user Is DBFormattedItem) AndAlso (user.Equals(fItemToIgnore)) Then Continue For

            Dim uName As String = DynPrintDBValueUser(user, withInfo)

            If (Not S1(uName)) Then Continue For

            resList.Add(uName)
        Next

        Return resList
    End Function

    ''' <summary>
    ''' Always returns a list (may be empty, never returns Nothing)
    ''' Will check which dynamic items use the specified Dynamic Condition
    ''' </summary>
    ''' <param name="cond">the searched condition</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DynFindConditionUsers(cond As DBCondition) As List(Of Object)
        Dim res As New List(Of Object)
        If (cond Is Nothing) Then Return res

        Dim allItems As List(Of IDynStructItem) = GetAllDynStructItems()

        If (allItems Is Nothing) Then Return res

        '' test all items for usage of the condition
        For Each item As IDynStructItem In allItems
            ' The condition itself is skipped, so it is never reported as its own user.
            If (cond.Equals(item)) Then Continue For

            Dim condList As List(Of IDynStructItem) = item.DSIAllUsedItems()

            If (condList Is Nothing OrElse Not condList.Contains(cond)) Then Continue For

            '' item passed all tests -> condition is used by this item
            res.Add(item)
        Next

        Return res
    End Function

    Public Function DynFindConditionUserNames(cond As DBCondition, Optional withInfo As Boolean = True) As List(Of String)
        Dim users As List(Of Object) = DynFindConditionUsers(cond)

        If (users Is Nothing OrElse users.Count < 1) Then Return Nothing

        Dim resList As New List(Of String)

        For Each user As Object In users
            Dim uName As String = DynPrintDBValueUser(user, withInfo)

            If (Not S1(uName)) Then Continue For

            resList.Add(uName)
        Next

        Return resList
    End Function

    ''' <summary>
    ''' Retrieves the DynStruct item having the unique ID specified by the id
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FindItemByUniqueID(id As String) As IDynStructItem
        If (S0(id)) Then Return Nothing

        Dim l As List(Of IDynStructItem) = GetAllDynStructItems()

        '' go through all items to find the corresponding one
        For Each item As IDynStructItem In l
            ' Items are searched in GetAllDynStructItems order: packs, actions, conditions,
            ' events, filters, values, then formatted items. The first matching ID wins.
            If (item.DSIUniqueID = id) Then Return item
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Retrieves the DBValue having the unique ID specified by the id
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FindDBValueByUniqueID(id As String) As DBValue
        If (S0(id)) Then Return Nothing

        Dim l As List(Of DBValue) = DynValues

        '' go through all items to find the corresponding one
        For Each item As DBValue In l
            If (item.DSIUniqueID = id) Then Return item
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Will create a list of unused DBValues, that can be deleted
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetUnusedValues() As List(Of DBValue)
        Dim elements As List(Of ElementBase) = Nothing

        If (Page IsNot Nothing) Then
            ' Passing the page elements lets WEDynamic properties count as users; without a Page,
            ' only the dynamic structure is searched.
            elements = Page.GetElementsCache
        End If

        Dim res As New List(Of DBValue)

        For Each value As DBValue In DynValues
            Dim user As Object = DynFindDBValueUser(value, elements)

            '' found used object
            If (user Is Nothing) Then
                res.Add(value)
            ElseIf (TypeOf user Is DBFormattedItem) Then
                '' map unused attributes of HTML elements
                If (DirectCast(user, DBFormattedItem).LinkedToHTMLModifier) Then

                End If
            End If
        Next

        Return res
    End Function

    ''' <summary>
    ''' Will remove unused dynamic values from the Dynamic Values list. Returns the number of values removed
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CleanUnusedValues() As Integer
        Dim l As List(Of DBValue) = GetUnusedValues()

        If (l Is Nothing) Then Return 0

        '' Dispose of all unused values
        For Each item As DBValue In l
            ' Only Dispose is called here. This method does not remove the value from DynValues
            ' itself, and the count returned is the number disposed.
            item.Dispose()
        Next

        Return l.Count
    End Function

    ''' <summary>
    ''' Will create a list of formatted items linked to attributes of an HTML element that no longer exists
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetLostFormattedItems() As List(Of DBFormattedItem)
        Dim res As New List(Of DBFormattedItem)
        If (Page Is Nothing) Then Return res

        '' get all formatted items
        Dim fItems As List(Of DBFormattedItem) = GetAllFormattedItems()
        If (fItems Is Nothing) Then Return res

        '' get all elements of the HTML Page
        Dim allElements As List(Of ElementBase) = Nothing

        If (Page IsNot Nothing) Then
            allElements = Page.GetElementsCache
        End If
        If (allElements Is Nothing) Then Return res

        '' go through all formatted items to see if they are attached to an HTML Element
        '' that is no longer present in the page
        For Each fItem As DBFormattedItem In fItems
            ' Inherited read-only items and items not linked to an HTML modifier are never
            ' reported.
            If (fItem.InheritedReadOnly() OrElse Not fItem.LinkedToHTMLModifier) Then Continue For

            Dim id As String = fItem.ID

            If (S0(id)) Then Continue For   '' test for imposible case

            '' special OE Bug with VAR + NOT FOUND Variables prioritaires
            If (Not id.Contains("WE")) Then
                Continue For
            End If


            '' looking for "\.WEXXXXXXXXXXXX\."
            Dim fStart As Integer = id.IndexOf("WE")
            ' The element ID runs from the first "WE" up to the next ".", so "A.WE1.B" gives
            ' "WE1". IDs with no "." after "WE" are skipped.
            Dim fEnd As Integer = id.IndexOf(".", fStart)

            If (fEnd <= 0) Then
                '' this case should never occur
                Continue For
            End If

            '' test the existence of the element ID
            Dim elemID As String = id.Substring(fStart, fEnd - fStart)
            Dim elem As ElementBase = Page.FindElementByID(elemID)

            '' found element -> no need to be removed
            '' add item to the list
            If (elem Is Nothing AndAlso Not res.Contains(fItem)) Then res.Add(fItem)
        Next

        Return res
    End Function

    ''' <summary>
    ''' Will remove formatted Items that have been linked to attributes of an HTML element that no longer exists
    ''' will return the number of items removed
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CleanLostFormattedItems() As Integer
        Dim l As List(Of DBFormattedItem) = GetLostFormattedItems()

        If (l Is Nothing) Then Return 0

        For Each item As DBFormattedItem In l
            ' As with values, only Dispose is called, and the count returned is the number of
            ' items disposed.
            item.Dispose()
        Next

        Return l.Count
    End Function

    Public Function DynUpdateLinks(linksPage As LinksManager.LinksPage, export As Boolean) As Boolean
        ' Returns False only when the functionality is off. The main DB is marked modified when
        ' its global info reports changed links.
        If (Not DBElem.WEDynamic.DBFunctionalityActivated) Then Return False

        '' go through all special sorce containers that are ConstSrcContainers, to check for links updating
        For Each container As DataContainerBase In DynSpecialContainers.Values
            If (TypeOf (container) Is ConstSrcContainer) Then
                DirectCast(container, ConstSrcContainer).UpdateLinks(linksPage, export)
            End If
        Next

        '' go through the values in the database
        If (DBSrc.DBDatabase.MainDB IsNot Nothing) Then
            Dim gi As DB.DynGlobalInfo = DBSrc.DBDatabase.MainDB.GlobalInfo

            If (gi IsNot Nothing) Then
                If (gi.UpdateLinks(linksPage, export)) Then DBSrc.DBDatabase.MainDB.SetModified()
            End If
        End If

        Return True
    End Function

    Private Sub _DynJSONAddSpecialContainers(json As JavaScriptObject)
        Try
            ' The page is set for the length of the gather and reset in Finally, even when a
            ' container throws. On failure "Containers" is not added.
            LinksManager.Link.CurrentlyGeneratedPage = Me.Page
            Dim jsonContainers As New JavaScriptObject

            '' add all containers to the JSON
            For Each cont In DynSpecialContainers
                cont.Value.JSONGatherData(jsonContainers)
            Next

            json("Containers") = jsonContainers
        Catch ex As Exception
            OEBug.Capture(ex)
        Finally
            LinksManager.Link.CurrentlyGeneratedPage = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Should be called from end render, before json is generated
    ''' </summary>
    ''' <param name="AllElements"></param>
    ''' <remarks></remarks>
    Public Function DynJSONGatherAll(Optional AllElements As List(Of ElementBase) = Nothing, Optional PreRenderToUpdate As Boolean = False)
        ' Returns Nothing when not activated, which DynAddToVarConf turns into the NeedUpdate
        ' marker.
        If (Not _Activated) Then Return Nothing

        If (AllElements Is Nothing) Then
            AllElements = _Page.GetElementsCache
        End If

        Dim json As New JavaScriptObject

        '' draw all html blocs
        Dim html As New Dictionary(Of String, Object)

        '' create a new collection for the dynamic elements
        '' go through all elements
        For Each elem As ElementBase In AllElements
            '' check for a dynamic element
            If (elem.IsDynamic) Then
                ' Elements with IsDynamic set are assumed to be WEDynamic; the cast throws
                ' otherwise.
                Dim weDyn As WEDynamic = DirectCast(elem, WEDynamic)

                '' should not be necessary, but somehow some of the dynamic elements
                '' have not been pre rendered - this is a test in case
                If (PreRenderToUpdate) Then weDyn.PreRenderToInitialize()

                '' close all iteration zones -> in case the user forgot to close some
                weDyn.DBEl.MergeIterationZonesOnEndExportRender()

                ' The data is gathered only after the optional pre-render and the zone merge, so
                ' it reflects closed iteration zones.
                Dim data As Object = weDyn.DBEl.JSONGatherData(False)

                If (data IsNot Nothing) Then
                    html(elem.ID) = data
                End If
            End If
        Next

        json("DynElements") = html

        '' dynamic values
        Dim values As New List(Of String)

        For Each val As DBValue In DynValues
            If (val Is Nothing) Then
                ' A Nothing value still gets a Nothing entry, so position i in "DynValues" always
                ' matches position i in the DynValues list.
                values.Add(Nothing)
            Else
                values.Add(val.GetFullSrcID())
            End If
        Next
        json("DynValues") = values

        Dim cats As List(Of Object)

        '' dynamic action packs
        cats = New List(Of Object)
        For Each acPack As DBActionPack In DynActionPacks
            Dim data As Object = acPack.JSONGatherData()
            If (data Is Nothing) Then Continue For

            cats.Add(data)
        Next
        json("DynActionPacks") = cats

        '' Dynamic Actions
        cats = New List(Of Object)
        For Each action As DBActionBase In DynActions
            Dim data As Object = action.JSONGatherData()
            If (data Is Nothing) Then Continue For

            cats.Add(data)
        Next
        json("DynActions") = cats

        '' dynamic events
        cats = New List(Of Object)

        '' sort events by priority
        DynEvents.Sort(Function(a, b) (DirectCast(b, DBEvent).Priority).CompareTo(DirectCast(a, DBEvent).Priority))

        ' DynEvents has just been sorted in place, highest Priority first because b is compared to
        ' a. The live list keeps this order after the export.
        For Each dynEvent As DBEvent In DynEvents
            Dim data As Object = dynEvent.JSONGatherData()
            If (data Is Nothing) Then Continue For

            cats.Add(data)
        Next
        json("DynEvents") = cats

        '' dynamic filters
        cats = New List(Of Object)
        For Each filter As DBFilter In DynFilters
            Dim data As Object = filter.JSONGatherData()
            If (data Is Nothing) Then Continue For

            cats.Add(data)
        Next
        json("DynFilters") = cats

        '' dynamic conditions, if any
        cats = New List(Of Object)
        For Each filter As DBCondition In DynConditions
            Dim data As Object = filter.JSONGatherData()
            If (data Is Nothing) Then Continue For

            cats.Add(data)
        Next
        ' Unlike the other lists, "DynConditions" is left out when it is empty, so readers of the
        ' JSON must allow it to be missing.
        If (cats.Count > 0) Then json("DynConditions") = cats

        '' Add the special containers, database tables
        _DynJSONAddSpecialContainers(json)

        '' dynamic page Relative Path => used in PHP code generation
        json("PageRelPath") = _PathToRoot()

        '' added OE Version information
        json("OEVersion") = Tools.Various.FormatedOEVersion("-")
        json("DefCultureTrueCode") = LangCodeByInd(LangDefaultIndInList, True)

        Return json
    End Function

    Private Sub FinalizeExportRender(allElements As List(Of ElementBase))
        ' On failure _DynCurrentVarJSON keeps its earlier value; DynAddToVarConf resets it to
        ' Nothing after each use.
        If (_Page.RenderMode = Page.EnuTypeRenderMode.Export _
AndAlso allElements IsNot Nothing _
AndAlso IsPageDynamic(allElements, True)) Then

            Try
                _DynCurrentVarJSON = DynJSONGatherAll(allElements)
            Catch ex As Exception
                OEBug.Capture(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Will add to the export conf the config values that will need to be stored in the page's configuration file
    ''' Also returns DirectCode to be used before image and after page rendering
    ''' or nothing if the page is tagged as not having any dynamic content
    ''' </summary>
    ''' <param name="AllElements"></param>
    ''' <param name="directCode"></param>
    ''' <remarks>Never to be called by core coder</remarks>
    Friend Sub DynAddToVarConf(VarConf As Dictionary(Of String, Dictionary(Of String, Object)), AllElements As List(Of ElementBase), ByRef directCode As String, _
                               Optional forJavaScript As Boolean = False)

        '' create new conf items
        '' retrieve the variables from the json
        directCode = ""

        ' directCode is already "", so every early exit returns empty code. This test uses
        ' afterRender False, and FinalizeExportRender tests again with True.
        If (Not IsPageDynamic(AllElements, False)) Then Exit Sub

        '' no variables to send
        If (VarConf Is Nothing) Then Exit Sub

        '' only add this if in export mode
        If (_Page.RenderMode <> zenleTro.WebElement.Page.EnuTypeRenderMode.Export) Then Exit Sub

        '' gather JSON for all elements
        FinalizeExportRender(AllElements)

        ' This replaces any earlier dynamic section in the conf.
        VarConf("OEConfDynamic") = New Dictionary(Of String, Object)

        ' This is Nothing when DynJSONGatherAll did not run or failed. The cast needs
        ' _DynCurrentVarJSON to hold a JavaScriptObject.
        Dim json As Dictionary(Of String, Object) = DirectCast(_DynCurrentVarJSON, JavaScriptObject)

        If (json Is Nothing OrElse json.Count < 1) Then
            ' The marker and the flag below make the next SupplementaryActionsOnEndRender parse
            ' the HTML inputs again, even when forceUpdate is False.
            VarConf("OEConfDynamic")("NeedUpdate") = "NeedUpdate"

            '' because no variables are found, there will maybe be the need to 
            _DynVarFilesNeedUpdate = True

            Exit Sub
        End If

        '' add PHP DirectCode functions from dynamic formatted items
        If (Not forJavaScript) Then
            ' PHP functions are appended only for PHP output. With forJavaScript, any gathered
            ' DirectCode is passed on as it is.
            If (Not json.ContainsKey("DirectCode")) Then
                json("DirectCode") = ""
            End If

            json("DirectCode") &= DBFormattedItem.TransformCodeInFormatToPHPFunctions(DirectCast(json, JavaScriptObject))

            '' Add PHP DirectCode Inline code from PHP custom code action
            json("DirectCode") &= DBAPHPCustom.PHPCustomCodeToPHPFunctions(DirectCast(json, JavaScriptObject))
        End If

        '' add them to the new conf
        For Each s As String In json.Keys
            ' DirectCode goes back through the ByRef parameter and is never copied into the conf.
            If (s = "DirectCode") Then
                directCode = CStr(json(s))
            Else
                VarConf("OEConfDynamic")(s) = json(s)
            End If
        Next

        '' reset the current json variable for possible other exports
        _DynCurrentVarJSON = Nothing
    End Sub

    Private Sub _ParseHTMLInputs(AllElements As List(Of ElementBase), PageCode As String)
        If (S0(PageCode)) Then Exit Sub

        '' find the body section
        Dim sIndex As Integer = PageCode.LastIndexOf("<body")
        Dim nextIndex As Integer = PageCode.LastIndexOf("</body")

        ' Both tags are looked up from the end. The slice starts at the last "<body" and stops
        ' just before the last "</body", so the closing tag is excluded.
        If (sIndex < 0 Or nextIndex < sIndex) Then
            '' Body section not found
            Exit Sub
        End If

        '' get the page content
        Dim pageContent As String = PageCode.Substring(sIndex, nextIndex - sIndex)

        Dim analys As New DynHTMLAnalyser(pageContent, AllElements)

        DynHTMLInputContainer.SetFromHTMLAnalyser(analys)
    End Sub

    ''' <summary>
    ''' Should be called from Page.EndRender, manipulates elements when required,
    ''' will also take care to fetch AllElements if there are none provided
    ''' </summary>
    ''' <param name="AllElements"></param>
    ''' <param name="PageCode"></param>
    ''' <remarks>Never to be called by core coder</remarks>
    Friend Sub SupplementaryActionsOnEndRender(AllElements As List(Of ElementBase), PageCode As String, pageCulture As String, _
                                               Optional forceUpdate As Boolean = True)

        '' supplementary actions on end render vary with the scripting language
        If (Not _Activated OrElse pageCulture <> "DEFAULT") Then Exit Sub


        ' forceUpdate defaults to True, so parsing runs on every call unless a caller passes
        ' False. The flag is cleared before parsing, so a parse that fails is not retried on its
        ' own.
        If (_DynVarFilesNeedUpdate OrElse forceUpdate) Then
            _DynVarFilesNeedUpdate = False

            '' parse the html and fill-in the HTML section
            _ParseHTMLInputs(AllElements, PageCode)
        End If
    End Sub

    ''' <summary>
    ''' Will look for action code that is Iteraton zones and parse it
    ''' </summary>
    ''' <param name="AllElements"></param>
    ''' <param name="PageCode"></param>
    ''' <param name="pageCulture"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function DynProcessIterationZones(AllElements As List(Of ElementBase), PageCode As String, pageCulture As String) As String
        Dim szFirst As Integer = -1
        Dim szNext As Integer = 0
        Dim hasIteratZoneInside As Boolean = False

        Const szTagFirst As String = "<?php $oeIter['"
        Const szTagNext As String = "?>"

        '' the First tag can have two different forms: "<? $oeIter['" or "<?php $oeIter['"
        For count As Integer = 1 To 64
            ' At most 64 openings are scanned. The loop only records that a zone exists, and
            ' PageCode is returned unchanged.
            szFirst = PageCode.IndexOf(szTagFirst, szNext)
            If (szFirst < 0) Then Exit For

            hasIteratZoneInside = True

            '' found potential end, set the current end position
            szNext = PageCode.IndexOf(szTagNext, szFirst)
            If (szNext < 0) Then Exit For

            '' adjust the end position
            szNext += szTagNext.Length

            '' there is no need to process the iteration zone as it has been pre-rendered
        Next

        '' if there was at least one zone, for each element keep the zone for the selected PageCulture
        If (hasIteratZoneInside) Then
            ' Zones are trimmed to the page culture only when at least one zone tag was found.
            For Each elem As ElementBase In AllElements
                If (elem.IsDynamic) Then
                    DirectCast(elem, WEDynamic).DBEl.KeepIterationZonesForCulture(pageCulture)
                End If
            Next
        End If

        Return PageCode
    End Function

    Public Shared Function DynUniqueName(l As List(Of IDAUnit), thisEl As IDAUnit, pref As String, Optional currentName As String = "") As String
        If (l Is Nothing OrElse thisEl Is Nothing OrElse String.IsNullOrEmpty(pref)) Then Return ""

        '' found list
        '' check for the current variable's name
        If (S1(currentName)) Then
            pref = currentName
        Else
            ' With no currentName, the first candidate is pref followed by "1", so "Filter" tries
            ' "Filter1" first. An existing currentName is kept when no other item holds it.
            pref &= "1"
        End If

        Dim name As String = pref

        '' make sure the prefix is available
        Do
            Dim prefPassed As Boolean = True

            For Each act As IDAUnit In l
                ' thisEl is excluded, so an item never conflicts with its own name. Names are read
                ' with False here but with True in DynFindByName.
                If (act.Name(False) = name AndAlso Not act.Equals(thisEl)) Then
                    prefPassed = False
                    Exit For
                End If
            Next

            '' test if passed
            If (prefPassed) Then Exit Do

            '' increment name
            name = IncName(name)
        Loop

        Return name
    End Function

    Public Shared Function DynFindByName(pName As String, l As List(Of IDAUnit)) As IDAUnit
        If (l Is Nothing OrElse S0(pName)) Then Return Nothing

        '' found list, try to find the searched action
        For Each act As IDAUnit In l
            If (act.Name(True) = pName) Then Return act
        Next

        '' was nothing
        Return Nothing
    End Function

#Region "PHP export"

    Private Function _IsPageDynamic(elements As List(Of ElementBase), afterRender As Boolean) As Boolean
        If (Not WEDynamic.DBFunctionalityActivated) Then Return False

        If (Not _Activated) Then Return False

        '' has dynamic events => is dynamic
        If (DynEvents.Count > 0) Then Return True

        ' Dynamic events alone make the page dynamic, even with no elements. Otherwise at least
        ' one WEDynamic must answer True for afterRender.
        If (elements Is Nothing OrElse elements.Count < 1) Then Return False

        For Each elem As ElementBase In elements
            If (TypeOf (elem) Is WEDynamic AndAlso CType(elem, WEDynamic)(afterRender)) Then Return True
        Next

        Return False
    End Function

    ''' <summary>
    ''' Should be set before ending the render
    ''' </summary>
    ''' <param name="elements"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsPageDynamic(elements As List(Of ElementBase), afterRender As Boolean) As Boolean
        Return _IsPageDynamic(elements, afterRender)
    End Function

    ''' <summary>
    ''' Returns relative path to the root of the web Site, empty string if no paranet directories
    ''' shared with page rendering modifications
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function PathToRoot(page As Page, Optional slash As String = "/")
        ' For example, a DataPagePath of "\a\b\page.php" becomes "a/b/page.php" with two
        ' separators, which gives "../../". A page at the root gives "".
        If (page Is Nothing) Then Return ""

        Dim pageDir As String = page.DataPagePath

        '' no path
        If (String.IsNullOrEmpty(pageDir)) Then Return ""

        '' remove the leading /
        pageDir = pageDir.Replace("\", "/")
        If (pageDir.StartsWith("/")) Then pageDir = pageDir.Substring(1)

        '' count the number of "/"
        pageDir = StrRepeat("../", CountSubstr(pageDir, "/"))

        '' pass to "\" if necessary
        If (slash <> "/") Then pageDir = pageDir.Replace("/", slash)

        Return pageDir
    End Function

    ''' <summary>
    ''' Returns relative path from the root folder, empty string if no parent directories
    ''' </summary>
    ''' <param name="page"></param>
    ''' <param name="slash"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function PathFromRoot(page As Page, Optional slash As String = "/")
        ' The result is the parent directory with a trailing "/", or "" when there is none.
        If (page Is Nothing) Then Return ""

        Dim pageDir As String = page.DataPagePath

        '' no path
        If (String.IsNullOrEmpty(pageDir)) Then Return ""

        '' get the parent directory
        pageDir = Tools.Path.GetParentDirectory(pageDir)

        '' test for no path
        If (S0(pageDir)) Then
            pageDir = ""
        ElseIf (Not pageDir.EndsWith("/")) Then
            pageDir = pageDir & "/"
        End If

        '' pass to "\" if necessary
        If (slash <> "/") Then pageDir = pageDir.Replace("/", slash)

        Return pageDir
    End Function

    ''' <summary>
    ''' Will return the web site root url, beginning with http:// or https:// and ending with "/"
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SiteRootURL() As String
        If (Tools.Common.GlobalConfiguration Is Nothing) Then Return ""

        Dim ftpc As WebSite.Connection.FTPConnection = TryCast(Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection, WebSite.Connection.FTPConnection)

        Dim s As String = ftpc.WebSiteUrl

        If (S1(s) AndAlso s.Length > 8 AndAlso (s.StartsWith("http://") OrElse s.StartsWith("https://"))) Then
            If (Not s.EndsWith("/") AndAlso s.LastIndexOf("/", 8) > 0) Then
                Dim index As Integer = s.LastIndexOf("/", 8)

                '' test if the item is a directory (if there is no more (.) in the rest of the string
                If (s.LastIndexOf(".", 8) > index) Then
                    '' no more (.) !
                    s = s.Substring(0, index)
                End If
            End If

            ' A non-empty result always ends with "/".
            If (s.EndsWith("/")) Then Return s
            '' add the / at the end if not there
            Return s & "/"
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Returns "../" relative paths, for working with posible sub-directories and sole server files
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function _PathToRoot() As String
        ' CStr is needed because PathToRoot declares no return type and returns Object.
        Return CStr(PathToRoot(_Page))
    End Function

    ''' <summary>
    ''' Should be called when starting to write the HTML code of the page
    ''' </summary>
    ''' <param name="pageCode"></param>
    ''' <remarks></remarks>
    Friend Function RenderPHPDynPageBegin(pageCode As String) As Object
        Dim writeStr As String = ""

        '' add code for debug if necessary
        If (WEDynamic.DBFunctionalityDebug) Then
            writeStr &= "$oephpDebugMode = true;" & Environment.NewLine
        End If


        Const rPath As String = "WEFiles/Server/DB/"
        ' The DB folder is relative to the site root, so the page's "../" prefix goes in front of
        ' it. A page two folders deep includes "../../WEFiles/Server/DB/OEDB.php".
        Dim newPath As String = _PathToRoot() & rPath

        '' add inclusion of the php file that were exported
        writeStr &= "	require_once """ & Tools.Path.GetFileOrFolderName(_Page.VarPhpFilePath, True) & """;" & Environment.NewLine
        writeStr &= "	include_once """ & newPath & "OEDB.php"";"

        ' writeStr always holds the two include lines at this point, so the PHP block is put in
        ' front of all page output whenever pageCode is not Nothing.
        If (Not String.IsNullOrEmpty(writeStr) AndAlso pageCode IsNot Nothing) Then
            pageCode = "<?php" & Environment.NewLine & writeStr & Environment.NewLine & "?>" & pageCode
        End If

        Return pageCode
    End Function

    ''' <summary>
    ''' Should be called when generating the HTML header inline code, will add any modification
    ''' of the header inline code that is generated during the page generation
    ''' </summary>
    ''' <param name="writer"></param>
    ''' <remarks></remarks>
    Friend Sub RenderPHPDynHeaderInline(writer As zenleTro.WebElement.Common.HtmlWriter)
        _Page.DynRenderAddPhpBlock(writer, "	if (isset($oeHeaderInlineCode)) echo $oeHeaderInlineCode;", False)
    End Sub

    ''' <summary>
    ''' Should be called after the beginning of the <BODY> tag has been rendered,
    ''' will add any modification that has been applied to the beginning body inline code during page render
    ''' </summary>
    ''' <param name="writer"></param>
    ''' <remarks></remarks>
    Friend Sub RenderPHPDynBodyInline(writer As zenleTro.WebElement.Common.HtmlWriter)
        _Page.DynRenderAddPhpBlock(writer, "	if (isset($oeStartBodyInlineCode)) echo $oeStartBodyInlineCode;", False)
    End Sub

#End Region

    ''' <summary>
    ''' This method should be called from Page.EndRender, when finishing rendering, will take the render code in pageCode
    ''' and transform it with the dynamic page functionality in mind
    ''' </summary>
    ''' <param name="pageCode"></param>
    ''' <param name="allElements"></param>
    ''' <remarks></remarks>
    Public Sub OnEndRender(ByRef pageCode As String, allElements As List(Of ElementBase))
        '' if dynamic code has been activated, update IsDynamic
        If (Me.IsDynamic) Then
            ' IsDynamic is only re-evaluated when it is already True, so it can drop to False here
            ' but is never raised.
            Me.IsDynamic = Me.IsPageDynamic(allElements, True)

            '' if page is dynamic will have corresponding code added for export PHP
            '' the code that is added is required to avoid the download of the .php/server version file
            If (Me.IsDynamic AndAlso _Page.RenderMode = Page.EnuTypeRenderMode.Export AndAlso _Page.ServerSiteScripting = Page.EnuServerSiteScripting.Php) Then
                ' Order matters here. The PHP header is prepended first, the iteration zone check
                ' runs on that code, and the HTML inputs are parsed from the final code.
                ' SupplementaryActionsOnEndRender does nothing for any culture other than
                ' "DEFAULT".
                pageCode = CStr(RenderPHPDynPageBegin(pageCode))

                '' the code in itration zones is pre-rendered, no need to apply the zones
                pageCode = DynProcessIterationZones(allElements, pageCode, _Page.Culture)

                '' will update code, not depending on the status of DBDyn expert/debug
                SupplementaryActionsOnEndRender(allElements, pageCode, _Page.Culture, True)
            End If
        End If

        If (WEDynamic.DBFunctionalityExpert) Then
            If (WEDynamic.DBFunctionalityDebug) Then
            End If
        End If
    End Sub

    Friend Sub ResetInheritedItems()
        '' copy all dynamic structure items except for formatted items
        Dim allDynItems As List(Of IDynStructItem) = GetAllDynStructItems()

        If (allDynItems IsNot Nothing) Then
            ' allDynItems is a separate list, so removing items from the live lists inside this
            ' loop does not disturb it.
            For Each item As IDynStructItem In allDynItems
                If (TypeOf (item) Is DBABase) Then
                    '' item type is dynamic action
                    Dim dbAbase As DBABase = DirectCast(item, DBABase)

                    '' remove the item if it is signed as inherited (serialized in another page)
                    If (dbAbase.InheritedReadOnly()) Then
                        Dim list As List(Of IDAUnit) = dbAbase.GetParentList()

                        If (list IsNot Nothing) Then list.Remove(dbAbase)
                    End If

                ElseIf (TypeOf (item) Is DBValue) Then
                    '' item type is dynamic value
                    Dim dVal As DBValue = DirectCast(item, DBValue)

                    '' remove the item if inherited by another page
                    If (dVal.Inherited) Then
                        DynValues.Remove(DirectCast(dVal, DBValue))
                    End If
                End If
            Next
        End If

        '' reset all containers
        For Each c As DataContainerBase In DynSpecialContainers.Values
            '' look into all containers

            '' test for a non reset container
            If (c IsNot Nothing AndAlso c.Name.Contains("B:")) Then c.Reset()
        Next
    End Sub

#Region "Serialization, binary"

#Region "SP structure of serialization"

    ''' <summary>
    ''' a New Dynamic Action will be compiled in every page in which it is added to a list of actions contained in specific pages
    ''' </summary>
    ''' <remarks></remarks>
    <NonSerialized()> _
    Private _Deserialized As Boolean

    <NonSerialized()> _
    Private _DeserializedByPage As Dictionary(Of Page, Boolean)
    <NonSerialized()> _
    Private _DeserializedLayers As Dictionary(Of Page, Boolean)

    ''' <summary>
    ''' _Serial_All is only read on load, where it is moved into _Serial_All_New. The dynamic lists
    ''' are NonSerialized and are saved only inside _Serial_All_BinarySerialized.
    ''' </summary>
    Private _Serial_All As Dictionary(Of String, Object)

    <NonSerialized()> _
    Private _Serial_All_New As Dictionary(Of String, Object)

    ''' <summary>
    ''' Shorter version of serialized items, will deallocate a bit
    ''' </summary>
    ''' <remarks></remarks>
    Private _Serial_All_BinarySerialized() As Byte

#End Region

    ''' <summary>
    ''' Always returns a list of items that depend directly from their parent's
    ''' </summary>
    ''' <param name="listName"></param>
    ''' <param name="list"></param>
    ''' <remarks></remarks>
    Private Sub _DynSerializeItems(listName As String, list As List(Of IDAUnit))
        ' An empty list writes no key, so on load the existing list is kept rather than cleared.
        ' Items whose name, read with True, starts with "B:" are left out.
        If (list Is Nothing OrElse list.Count < 1) Then Exit Sub

        Dim newList As New List(Of IDAUnit)

        For Each item As IDAUnit In list
            '' do not save values from the reusable containers
            If (item.Name(True).StartsWith("B:")) Then Continue For

            newList.Add(item)
        Next

        _Serial_All_New(listName) = newList
    End Sub

    Private Sub _DynSerializeDBValues()
        If (_DynValues Is Nothing OrElse _DynValues.Count < 1) Then Exit Sub

        ' copy all child items that depend directly from their the parents'
        Dim newList As New List(Of DBValue)

        ' Inherited values are left out. When every value is inherited, no key is written at all.
        For Each item As DBValue In _DynValues
            ' only serialize from parent items
            If (item.Inherited) Then Continue For

            newList.Add(item)
        Next

        If (newList.Count < 1) Then Exit Sub

        _Serial_All_New("_DynValues") = newList
    End Sub

    Private Sub _DynSerializeSpecialContainers()
        If (_SpecialContainers Is Nothing OrElse _SpecialContainers.Count < 1) Then Exit Sub

        '' copy all shared containers
        Dim newList As New Dictionary(Of String, DataContainerBase)

        For Each cont As KeyValuePair(Of String, DataContainerBase) In _SpecialContainers
            ' Empty containers are skipped only while nothing else has been written yet.
            ' OnDynSerializing writes events, actions, filters, conditions and values first, so a
            ' page with any of those also saves its empty containers, and this call has to stay
            ' last.
            If (cont.Value Is Nothing) Then Continue For

            '' skip empty containers only if there had been no previous serialization
            If (cont.Value.IsEmpty AndAlso _Serial_All_New.Count < 1) Then Continue For

            If (S0(cont.Key) OrElse cont.Key.StartsWith("B:")) Then Continue For

            newList(cont.Key) = cont.Value
        Next

        If (newList.Count <= 0) Then Exit Sub

        _Serial_All_New("_SpecialContainers") = newList
    End Sub

    ''' <summary>
    ''' Will deserialize an item from the specified list name and reset the item list
    ''' </summary>
    ''' <param name="listName"></param>
    ''' <param name="list"></param>
    ''' <remarks></remarks>
    Private Sub _DynDeserializeItems(listName As String, ByRef list As List(Of IDAUnit))
        If (_Serial_All_New.ContainsKey(listName)) Then
            Dim tmp As Object = _Serial_All_New(listName)

            ' A missing key or an empty stored list leaves the current list untouched. Because
            ' list is ByRef, passing the field assigns the field itself.
            If (Not tmp Is Nothing AndAlso Not tmp.Count < 1) Then list = DirectCast(tmp, List(Of IDAUnit))
        End If
    End Sub

    Private Sub _DynDeserializeDBValues()
        ' A stored value of another type throws here. The Try in OnDynAfterDeserialized captures
        ' it, and the lists restored after this one are then left as they were.
        If (_Serial_All_New.ContainsKey("_DynValues")) Then _DynValues = DirectCast(_Serial_All_New("_DynValues"), List(Of DBValue))
    End Sub

    Private Sub _DynDeserializeSpecialContainers()
        '' reinit special containers
        InitSpecialContainers()

        ' The containers were first recreated with defaults. Stored ones replace them by key, and
        ' keys that were not stored keep their fresh default.
        If (_Serial_All_New.ContainsKey("_SpecialContainers")) Then
            Dim newList As Dictionary(Of String, DataContainerBase) = DirectCast(_Serial_All_New("_SpecialContainers"), Dictionary(Of String, DataContainerBase))

            For Each cont As KeyValuePair(Of String, DataContainerBase) In newList
                If (cont.Value Is Nothing) Then Continue For

                '' assign the container to it's ID key => which will transfer the proper DB reference
                DynSpecialContainers(cont.Key) = cont.Value
            Next
        End If

    End Sub

    ''' <summary>
    ''' When any guard below exits, _Serial_All_BinarySerialized keeps whatever it held, so the
    ''' previously stored structure is written again unchanged.
    ''' </summary>
    <OnSerializing()>
    Protected Sub OnDynSerializing(context As StreamingContext)
        '' do not serialize if DBElem functionality has been deactivated
        If (Not WEDynamic.DBFunctionalityActivated) Then Exit Sub

        '' do not serialize if page has not successfuly been activated
        If (Not _Activated) Then Exit Sub

        '' do not serialize if page had not been deserialized first
        If (Not _Deserialized) Then Exit Sub

        ' A new dictionary is built on every save, so a list that became empty since the last save
        ' leaves no key behind.
        _Serial_All_New = New Dictionary(Of String, Object)

        Try
            '' serialize, order is important as some items refer to others

            '' Events must be serialized first, because of ACtion mutual link between action and events
            _DynSerializeItems("_DynEvents", _DynEvents)

            '' action packs before normal actions, there is a link formed between action and pack action
            _DynSerializeItems("_DynActionPacks", _DynActionPacks)

            '' Actions, filters and conditions
            _DynSerializeItems("_DynActions", _DynActions)
            _DynSerializeItems("_DynFilters", _DynFilters)
            _DynSerializeItems("_DynConditions", _DynConditions)

            '' values the last so that we can avoid double copies
            _DynSerializeDBValues()

            '' shared data containers
            _DynSerializeSpecialContainers()

            '' now serialize that most simple way
            If (_Serial_All_New Is Nothing OrElse _Serial_All_New.Count < 1) Then
                ' Nothing here makes the next OnDynAfterDeserialized take the branch that only
                ' creates the default containers.
                _Serial_All_BinarySerialized = Nothing
            Else
                ' Because the dynamic lists are NonSerialized, this byte array is the only place
                ' they are stored.
                _Serial_All_BinarySerialized = Serialization.SerializeToByteArray(_Serial_All_New)
            End If

            '' the database may have been modified (if n binding items where created) -> save it if necessary
            DBSrc.DBDatabase.SaveIfNecessary()
        Catch ex As Exception
            ' The exception is captured and not rethrown, so the page save goes on. If the failure
            ' came before the assignment above, the byte array keeps its previous value.
            OEBug.Capture(ex, True, True, "Dyn Serialize page")
        End Try
    End Sub

    <OnDeserialized()>
    Protected Sub OnDynDeserialized(context As StreamingContext)
        '' does nothing, the real deserialization of the present structure is made
        '' from the binary serialization, previously completed through the IDAUnit deserialization
    End Sub

    ''' <summary>
    ''' Should be called w henever the master page, links to a new template 
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub ResetLayerBuffering()
        DeserializedLayers = New Dictionary(Of Page, Boolean)
    End Sub

    ''' <summary>
    ''' Makes the distinction, between a master page, serializing all items of all the pages contained in the page file
    ''' from the items serialized in specific pages (like templates), which will refuse to serialize dynamic actions, and events
    ''' that have been serialized during a layer's deserialization
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub OnDynAfterDeserialized(Optional ByVal masterPage As Page = Nothing)
        ' This flag is set first, so even the early exits below leave the structure allowed to
        ' serialize later.
        _Deserialized = True

        '' initialize collections that are non serializable
        If (_DeserializedByPage Is Nothing) Then
            _DeserializedByPage = New Dictionary(Of Page, Boolean)
            _DeserializedLayers = New Dictionary(Of Page, Boolean)
        End If

        '' reset id changes on Container Serialization/Deserialization
        If (Me.Equals(masterPage)) Then
            DBSerialization.ResetTrackingIDChanges()
        End If

        '' exit if the DBElem Functionality has been deactivated
        If (Not WEDynamic.DBFunctionalityActivated) Then Exit Sub

        '' test for a PHP page and activate it if necessary
        If (Me.Page IsNot Nothing AndAlso Me.Page.ServerSiteScripting = zenleTro.WebElement.Page.EnuServerSiteScripting.Php) Then
            ' PHP pages become activated here without going through Activate. The database is
            ' loaded just below, and the containers are created only on the paths that reach
            ' InitSpecialContainers or _DynDeserializeSpecialContainers.
            _Activated = True
        End If

        '' load the DB
        Try
            DBDatabase.LoadIfNecessary()

            '' soft fix
            If (_Serial_All IsNot Nothing) Then
                _Serial_All_New = _Serial_All
                _Serial_All = Nothing
            End If

            '' test to see if the deserialization should be limited to the master page ONLY
            If (_Activated AndAlso masterPage IsNot Nothing AndAlso Not masterPage.Equals(_Page)) Then
                '' test to see if the master page root contains this page's root
                ''  , if not do not deserialize this page but serialize it's items
                Dim deserialize As Boolean = Not _DeserializedByPage.ContainsKey(masterPage) OrElse Not masterPage.DB.DeserializedLayers.ContainsKey(_Page)

                '' after the creation of a new layer for a page, the master page is still in edit mode for the layers, the code breaks
                '' this is why deserialization is authorized after
                If (Not deserialize) Then
                    '' test to see if the template has changed, 
                    '' in case the master template link is not the same than last time, but we should not destroy dynamic structure
                    '' on the fly.
                    Dim masterTemplateRoot As String = masterPage.PageTemplateLink.GetLink()

                    ' A changed master template link forces deserialization of this layer and
                    ' clears the master's record of deserialized layers.
                    If (Not StringEqual(masterTemplateRoot, masterPage.DB.LastLayerPath)) Then
                        '' set deserializ to true
                        deserialize = True

                        '' set the new layer path
                        masterPage.DB.LastLayerPath = masterTemplateRoot

                        '' reset the trace of deserialized layers
                        masterPage.DB.ResetLayerBuffering()
                    End If
                End If

                ' A layer page is restored only the first time a given master page deserializes
                ' it, or after the master's template link changed. Otherwise its items are only
                ' assigned to the page and the stored structure is dropped.
                If (deserialize) Then
                    _DeserializedByPage(masterPage) = True
                    '' set the flag for deserialized layer
                    masterPage.DB.DeserializedLayers(_Page) = True
                Else
                    DBSerialization.AssignLastItemsToPage(_Page)
                    _Serial_All_New = Nothing   '' breaks the link with the binary serialized items

                    Exit Sub
                End If
            Else
                '' page is master page
                '' test if a template has changed => reset deserialized layers buffers
                Dim masterTemplateRoot As String = masterPage.PageTemplateLink.GetLink()

                ' A changed template link on the master clears its layer record, so every layer is
                ' deserialized once more.
                If (Not StringEqual(masterTemplateRoot, masterPage.DB.LastLayerPath)) Then
                    '' renew the instanciation of the DeserializedLayers structure
                    _DeserializedLayers = New Dictionary(Of Page, Boolean)
                    masterPage.DB.LastLayerPath = masterTemplateRoot
                End If
            End If

            ' When the structure is not activated or nothing was stored, only the default
            ' containers are created and the lists keep their current content.
            If (Not _Activated OrElse (_Serial_All_BinarySerialized Is Nothing AndAlso _Serial_All_New Is Nothing)) Then
                InitSpecialContainers()

                DBSerialization.AssignLastItemsToPage(_Page)

                Exit Sub
            End If

            ' deserialize items
            If (_Serial_All_BinarySerialized IsNot Nothing) Then
                ' Afterwards the byte array is cleared only for non-template pages; a template
                ' keeps it, so it can be deserialized from it again.
                _Serial_All_New = Serialization.DeserializeFromByteArray(_Serial_All_BinarySerialized, New Serialization.BinderPage, False, False)
            End If

            '' deserialize every object's ID, or retrieve existing objects from memory
            DBSerialization.AssignLastItemsToPage(_Page)

            '' erase the binary serialization of items, that might not be no longer necessary
            If (Page IsNot Nothing AndAlso Not Page.IsTemplate) Then
                '' page is not a template -> erase binary items
                _Serial_All_BinarySerialized = Nothing
            End If

            ' An empty result leaves every list as it was.
            If (_Serial_All_New Is Nothing OrElse _Serial_All_New.Count < 1) Then
                _Serial_All_New = Nothing
                Exit Sub
            End If
        Catch ex As Exception
            OEBug.Capture(ex)

            _Serial_All_New = Nothing

            Exit Sub
        End Try

        '' deserialize all items
        Try
            ' Clean the buffers that keep track of deserialized layers 
            ResetLayerBuffering()

            ' deserialize containers
            _DynDeserializeSpecialContainers()

            ' deserialize dynamic Values
            _DynDeserializeDBValues()

            '' deserialize actions
            _DynDeserializeItems("_DynEvents", _DynEvents)
            ' Items are restored after the containers and values, the reverse of the order in
            ' which they are saved.
            _DynDeserializeItems("_DynActionPacks", _DynActionPacks)
            _DynDeserializeItems("_DynActions", _DynActions)
            _DynDeserializeItems("_DynFilters", _DynFilters)
            _DynDeserializeItems("_DynConditions", _DynConditions)

        Catch ex As Exception
            OEBug.Capture(ex)
        End Try

        ' The intermediate dictionary is not kept once deserialization has finished.
        _Serial_All_New = Nothing
    End Sub

#End Region

#Region "WPacks Shared parameters management"

    Public Function GetAllWEPacks() As List(Of WEPack)
        Dim res As New List(Of WEPack)

        If (Page Is Nothing) Then Return res

        '' get all elements of the page
        Dim elems As List(Of ElementBase) = Page.GetElementsCache

        For Each elem As ElementBase In elems
            If (TypeOf (elem) Is WEPack) Then res.Add(DirectCast(elem, WEPack))
        Next

        Return res
    End Function

    ''' <summary>
    ''' Returns true if there had been a Shared parameter defined at least for one pack in the list
    ''' </summary>
    ''' <param name="wePacks"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetAndApplyAllSharedParamsOnPage(Optional wePacks As List(Of WEPack) = Nothing) As Boolean
        If (Page Is Nothing) Then Return False

        Dim res As Boolean = False

        '' retrieve the list of packs if necessary
        If (wePacks Is Nothing) Then wePacks = GetAllWEPacks()

        ' Every pack is processed, even after one has returned True.
        For Each wePack As WEPack In wePacks
            If (SetAndApplyAllSharedParamsInWEPack(wePack)) Then res = True
        Next

        Return res
    End Function

    Public Function SetAndApplyAllSharedParamsInWEPack(wePack As WEPack) As Boolean
        If (Page Is Nothing OrElse wePack Is Nothing) Then Return False

        '' found pack
        '' are there any samples ?
        Return wePack.InitSharedParamsFromSamples(True, Nothing)
    End Function

#End Region

#Region "Clean actions for create/deleting elements"

    ''' <summary>
    ''' Will remove IDs of elements that are to be removed for all objects with has a LockDelete set to true
    ''' </summary>
    ''' <param name="remainingIDs"></param>
    ''' <remarks></remarks>
    Private Sub RemoveIDsOfDeletedElements_Recursive(elementsBeingDeleted As List(Of ElementBase), remainingIDs As List(Of String))
        ' An element with LockDelete keeps its own ID and the IDs under it, since the recursion
        ' does not enter it. For example, deleting a box with a locked child removes the box's ID
        ' and those of its unlocked children, while the locked child and everything below it stay
        ' in remainingIDs. remainingIDs must not be Nothing.
        If (elementsBeingDeleted Is Nothing) OrElse Not remainingIDs.Count > 0 Then Exit Sub

        '' go through all the elements being removed
        For Each elemBeingDeleted As ElementBase In elementsBeingDeleted
            '' test the LockDelete property, in such case remove the IDs
            If (Not elemBeingDeleted.LockDelete) Then
                '' this element could be safely deleted, along with it's child elements, test them for LockDelete
                remainingIDs.Remove(elemBeingDeleted.ID)
                RemoveIDsOfDeletedElements_Recursive(elemBeingDeleted.FindAllElements, remainingIDs)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Should be called when deleting packs, will check all dynamic actions that might reference this pack
    ''' will also check the pack's contents
    ''' </summary>
    ''' <param name="elementsBeingDeleted"></param>
    ''' <param name="allElements"></param>
    ''' <remarks></remarks>
    Friend Sub DeletePacksThatLostAllElements(elementsBeingDeleted As List(Of ElementBase), Optional allElements As List(Of ElementBase) = Nothing)
        '' exit if the DBElem Functionality has been deactivated
        If (Not WEDynamic.DBFunctionalityActivated) Then Exit Sub

        '' retrieve All elements of the page if not set, after a sobre delete
        If (allElements Is Nothing) Then allElements = Me.Page.GetElementsCache(False)

        If (allElements Is Nothing) Then Exit Sub

        '' find all the packs in the elements
        Dim packs As New List(Of WEPack)

        '' the list of remaining IDs at the end of the process of removing elements
        ' should have lost all the IDs contained by the LockDelete element branches,
        ' but keeping the ones owned normally
        Dim remainingIDs As New List(Of String)
        For Each elem As ElementBase In allElements
            remainingIDs.Add(elem.ID)

            If (Not TypeOf (elem) Is WEPack) Then Continue For

            '' test for a non empty list of objects in pack
            Dim wPck As WEPack = DirectCast(elem, WEPack)

            ' Packs with no listed elements are never candidates, so a pack that is already empty
            ' is left alone.
            If (wPck.PackContents.ListElemID.Count > 0) Then packs.Add(DirectCast(elem, WEPack))
        Next

        '' none found
        If (packs.Count < 1) Then Exit Sub

        '' remove the IDs that are going to be erased, to find out empty packs
        RemoveIDsOfDeletedElements_Recursive(elementsBeingDeleted, remainingIDs)

        '' go through all the packs, from the last one
        For i As Integer = packs.Count - 1 To 0 Step -1
            Dim pck As WEPack = packs(i)
            ' A pack counts as emptied only when none of its element IDs remain; one surviving ID
            ' is enough to keep it.
            Dim hasElem As Boolean = True

            '' go through all the Elements' IDs in the pack
            For Each elemID As String In pck.PackContents.ListElemID
                If (remainingIDs.Contains(elemID)) Then
                    hasElem = False

                    Exit For
                End If
            Next

            '' if pack has no more elements, ACtions should be deactivated for the pack
            '' or removed entirely
            If (hasElem) Then
                '' in case the element is flagged for deletion, add it to the elements being deleted, at the top
                '' of the list for instant export render
                If (elementsBeingDeleted IsNot Nothing) Then
                    '' test if the element has not yet been placed in the list
                    If (Not elementsBeingDeleted.Contains(pck)) Then
                        elementsBeingDeleted.Insert(0, pck)
                    End If
                Else
                    ' Without a list of elements being deleted, the emptied pack is removed at
                    ' once.
                    DBPackManager.RemoveWEPack(pck)
                End If
            End If
        Next
    End Sub

#End Region


    Friend Sub OnListOfIDsUpdated(idChanges As Dictionary(Of String, String))
        '' update all elements, in case an element has been referenced in local model properties
        Dim allElems As List(Of ElementBase) = Page.GetElementsCache(False)

        For Each elem As ElementBase In allElems
            elem.OnListOfIDsUpdated(idChanges)
        Next

        '' update the containers
        For Each dCont As DataContainerBase In DynSpecialContainers.Values
            ' Containers whose Name starts with "B:" are not updated. Page must be set before this
            ' is called.
            If (dCont Is Nothing OrElse dCont.Name.StartsWith("B:")) Then Continue For

            dCont.OnListOfElemIDsUpdated(idChanges)
        Next
    End Sub

    ''' <summary>
    ''' The containers exist from construction onward, before Activate is called.
    ''' </summary>
    Public Sub New(page As Page)
        _Page = page

        InitSpecialContainers()
    End Sub

End Class
End Namespace
