' Represents a structure event with a type, an optional type suffix and a priority, tied to a list
' of action packs. The packs are held as object references and are not serialized. Instead, their
' names are captured in _Serial_ActionPackNames before serialization, prefixed when the event is
' inherited or unpacked, and resolved back to the structure's packs by name after deserialization.
' JSON output, the text report and the used-items list all describe the event through its action
' packs.
Imports zenleTro.DB.Packs
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.DBValues
Imports zenleTro.DB.Framework
Imports System.Runtime.Serialization

Namespace DB.Actions

    ''' <summary>
    ''' Dynamic event object.
    ''' </summary>
    <Serializable()>
    Public Class DBEvent
        Inherits DBABase

        ''' <summary>
        ''' The stored Type string covers OnLoad and OnClick only; OnRequest maps to the generic
        ''' value.
        ''' </summary>
        Public Enum EnuEventType
            OnLoad = 0
            OnClick = 1
            OnRequest = 2
        End Enum

        Protected Overrides Function ParentList() As List(Of IDAUnit)
            Return If(DynS Is Nothing, Nothing, DynS.DynEvents)
        End Function

        Protected Overrides Function DefaultNamePrefix() As String
            Return "Event"
        End Function

        Dim _Type As EnuEventType
        Dim _TypeExtension As String

        ''' <summary>
        ''' Event type identifier used when storing to database
        ''' </summary>
        Public Overrides ReadOnly Property Type As String
            Get
                ' Builds the identifier used for storage. The suffix is appended only when S0
                ' returns True for it, and OnRequest or any other value yields the plain string
                ' "Event".
                Select Case _Type

                    Case EnuEventType.OnLoad
                        Dim mStr = "Event.OnLoad"
                        If S0(_TypeExtension) Then mStr &= _TypeExtension
                        Return mStr

                    Case EnuEventType.OnClick
                        Dim mStr = "Event.OnClick"
                        If S0(_TypeExtension) Then mStr &= _TypeExtension
                        Return mStr

                    Case Else
                        Return "Event"

                End Select

            End Get
        End Property

        Public Property EventType As EnuEventType
            Get
                Return _Type
            End Get
            Set(value As EnuEventType)
                _Type = value
            End Set
        End Property

        ''' <summary>
        ''' Not serialized, and rebuilt from _Serial_ActionPackNames in OnDynAllDeserialized. The
        ''' getter creates the list on first access, so it never returns Nothing.
        ''' </summary>
        <NonSerialized()> Dim _ActionPacks As List(Of DBActionPack)
        ''' <summary>
        ''' List of action packs used by event
        ''' </summary>
        Public Property ActionPacks As List(Of DBActionPack)
            Get
                If _ActionPacks Is Nothing Then _ActionPacks = New List(Of DBActionPack)
                Return _ActionPacks
            End Get
            Set(value As List(Of DBActionPack))
                _ActionPacks = value
            End Set
        End Property

        Public Sub AddActionPack(ByVal actionPack As DBActionPack)
            Me.ActionPacks.Add(actionPack)
        End Sub

        ''' <summary>
        ''' Replaces type and suffix together; leaving out the suffix resets it to an empty string.
        ''' </summary>
        Public Sub SetType(ByVal pType As EnuEventType, Optional suffix As String = "")
            _Type = pType
            _TypeExtension = suffix
        End Sub

        Dim _Priority As Integer
        ''' <summary>
        ''' Current priority
        ''' </summary>
        Public Overloads Property Priority As Integer
            Get
                Return _Priority
            End Get
            Set(value As Integer)
                _Priority = value
            End Set
        End Property

        ''' <summary>
        ''' New events start with an empty suffix and default to OnLoad.
        ''' </summary>
        Public Sub New(ByVal ds As WebElement.PageDynStructure, Optional pName As String = "", Optional pType As EnuEventType = EnuEventType.OnLoad)
            MyBase.New(ds, pName)
            SetType(pType, "")
        End Sub


        ''' <summary>
        ''' Creates an unnamed copy in the same structure with the same type, suffix and priority.
        ''' With cloneActionPacks each pack is cloned; otherwise the new list holds the same pack
        ''' objects as this event.
        ''' </summary>
        Public Overloads Function Clone(Optional ByVal cloneActionPacks As Boolean = False) As DBEvent
            Dim newEvent As New DBEvent(Me.DynS, "", _Type)
            newEvent._TypeExtension = _TypeExtension
            newEvent._Priority = _Priority

            If cloneActionPacks Then
                For Each acp In Me.ActionPacks
                    newEvent.ActionPacks.Add(acp.Clone())
                Next
            Else
                newEvent.ActionPacks.AddRange(Me.ActionPacks)
            End If

            Return newEvent
        End Function

        ''' <summary>
        ''' Gives the pack names for JSON, or Nothing when there are no packs.
        ''' </summary>
        Private Function _JSONActionPacks()
            If ActionPacks.Count < 1 Then Return Nothing
            Dim mList As New List(Of String)
            For Each mAP In ActionPacks
                mList.Add(mAP.Name)
            Next
            Return mList
        End Function
        ''' <summary>
        ''' Produces no JSON when the base returns Nothing or the event has no action packs;
        ''' otherwise it adds the list of pack names to the container.
        ''' </summary>
        Public Overrides Function JSONGatherData()
            If MyBase.JSONGatherData() Is Nothing Then Return Nothing
            If ActionPacks.Count < 1 Then Return Nothing
            JSONAddValue("ActionPacks", _JSONActionPacks)
            Return JsonContainer
        End Function

        '+++ SERIALIZATION / DESERIALIZATION

        Dim _Serial_ActionPackNames As List(Of String)

        ''' <summary>
        ''' Captures pack names only when DB functionality is active. The list is rebuilt when it
        ''' does not exist yet or when packs are present. An event with no resolved packs therefore
        ''' keeps previously stored names instead of losing them.
        ''' </summary>
        Protected Overrides Sub OnDynSerializing(context As StreamingContext)
            MyBase.OnDynSerializing(context)
            If DB.DBElem.WEDynamic.DBFunctionalityActivated Then
                If _Serial_ActionPackNames Is Nothing OrElse ActionPacks.Count >= 1 Then
                    _Serial_ActionPackNames = New List(Of String)
                    If ActionPacks.Count > 0 Then
                        For Each actP In ActionPacks
                            _Serial_ActionPackNames.Add(actP.Name)
                        Next
                    End If
                End If
            End If
        End Sub

        '+++ INHERITANCE -------------------------------->
        Friend Overrides Sub SetInherited(parentLevel As Integer, Optional ds As WebElement.PageDynStructure = Nothing)
            ' After the base inheritance step, each stored pack name gets a prefix built by
            ' StrRepeat from "B:" and parentLevel. Names stay unchanged when none are stored or
            ' parentLevel is below 1, and exceptions are swallowed.
            MyBase.SetInherited(parentLevel, ds)

            Try

                If (_Serial_ActionPackNames Is Nothing) OrElse _Serial_ActionPackNames.Count < 1 OrElse parentLevel < 1 Then
                    'NOP
                Else
                    Dim modPref As String = StrRepeat("B:", parentLevel) 'prefix which modifies names
                    For c = 0 To _Serial_ActionPackNames.Count - 1
                        _Serial_ActionPackNames(c) = modPref & _Serial_ActionPackNames(c)
                    Next
                End If

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Resolves the serialized action pack names to the action packs of the structure
        ''' </summary>
        Friend Overrides Sub OnDynAllDeserialized(ByVal ds As WebElement.PageDynStructure, ByVal parentLevel As Integer, ByVal mode As DB.Exchange.DBSerialization.EnuDeserializeMode)
            ' Each stored name is looked up in the structure's DynActionPacks, and names with no
            ' match are dropped without notice. Resolved packs are appended to any existing ones.
            ' The names are cleared afterwards only when a structure was given.
            MyBase.OnDynAllDeserialized(ds, parentLevel, mode)

            If ds IsNot Nothing Then

                If (_Serial_ActionPackNames IsNot Nothing) AndAlso _Serial_ActionPackNames.Count > 0 Then
                    For Each acPN In _Serial_ActionPackNames
                        Dim acp As DBActionPack = WebElement.PageDynStructure.DynFindByName(acPN, ds.DynActionPacks)
                        If acp IsNot Nothing Then Me.ActionPacks.Add(acp)
                    Next
                End If
                _Serial_ActionPackNames = Nothing

            End If

        End Sub


        Public Overrides Function Print() As String
            ' Text report made of the base output, the event type and the number of action packs.
            Dim str = MyBase.Print & Environment.NewLine
            str &= My.Resources.Text.Other._0106 & ": " & Me.Type & Environment.NewLine
            str &= "N ActionPacks: " & ActionPacks.Count
            Return str
        End Function

        Public Overrides Function DSIAllUsedSources(Optional ByVal accList As List(Of String) = Nothing) As List(Of String)
            Return MyBase.DSIAllUsedSources(accList)
        End Function

        Public Overrides Function DSIAllUsedItems(Optional ByVal accList As List(Of IDynStructItem) = Nothing) As List(Of IDynStructItem)
            ' Lists the action packs as used items without calling the base. When there are no
            ' packs, the incoming list is returned unchanged, even if it is Nothing.
            If Me.ActionPacks.Count < 1 Then Return accList
            If accList Is Nothing Then accList = New List(Of IDynStructItem)
            For Each actP In Me.ActionPacks
                If (Not accList.Contains(actP)) Then accList.Add(actP)
            Next

            Return accList
        End Function

        Public Overrides Function DSIPrintCaption(Optional ByVal infoType As Integer = 0) As String
            Return MyBase.DSIPrintCaption(infoType)
        End Function

        ''' <summary>
        ''' Rewrites each stored pack name with DBPackManager.ModifyNameOnUnpack and packPref, so
        ''' the names follow the renaming applied for that prefix.
        ''' </summary>
        Public Overrides Sub DSIOnUnpack(ByVal packPref As String, Optional ByVal allItems As List(Of IDynStructItem) = Nothing, Optional ByVal targetDS As WebElement.PageDynStructure = Nothing)
            MyBase.DSIOnUnpack(packPref, allItems, targetDS)

            If _Serial_ActionPackNames IsNot Nothing Then
                For c = 0 To _Serial_ActionPackNames.Count - 1
                    _Serial_ActionPackNames(c) = DBPackManager.ModifyNameOnUnpack(_Serial_ActionPackNames(c), packPref)
                Next
            End If

        End Sub

    End Class

End Namespace
