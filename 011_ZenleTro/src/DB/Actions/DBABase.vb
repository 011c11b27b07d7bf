' Defines the base for named units of a page's dynamic structure. Each unit registers itself in a
' sibling list that its subclass supplies, and keeps its name unique within that list through
' PageDynStructure.DynUniqueName. It also gets a lazily created unique ID and builds its JSON
' output from JSONParams and JsonContainer. Construction sets DynS before the name so that the
' uniqueness check can run. The structure reference and the JSON state are not serialized, so the
' deserialization and unpack hooks re-attach the unit to a structure and re-register it.
Option Explicit On

Imports System.Runtime.Serialization
Imports zenleTro.DB.Exchange

Namespace DB.Actions

''' <summary>
''' base of dyn structure: version 2
''' </summary>
<Serializable()>
Public MustInherit Class DBABase
    Implements Exchange.IDBSerializableAdv, IDAUnit

    ''' <summary>
    ''' Returns the sibling list the unit registers in and whose names it must not duplicate; it may
    ''' be Nothing, and every caller here checks for that.
    ''' </summary>
    Protected MustOverride Overloads Function ParentList() As List(Of IDAUnit)
    ''' <summary>
    ''' Prefix handed to DynUniqueName when a name has to be generated.
    ''' </summary>
    Protected MustOverride Overloads Function DefaultNamePrefix() As String
    ''' <summary>
    ''' Regenerates the name only when it is empty or forceCheck is set, and only once a structure
    ''' is attached; whatever happens, _Name ends up non-null ("" at worst).
    ''' </summary>
    Protected Overloads Sub InsureUniqueName(forceCheck As Boolean)
        If DBTools.S0(_Name) Or forceCheck Then
            If _DynS IsNot Nothing Then _Name = WebElement.PageDynStructure.DynUniqueName(ParentList, Me, DefaultNamePrefix, _Name)
        End If
        If _Name Is Nothing Then _Name = ""
    End Sub

    ''' <summary>
    ''' Hook called with the previous name whenever the getter or the setter leaves _Name different
    ''' from before.
    ''' </summary>
    Protected Overridable Sub OnNameChanged(oldName As String)

    End Sub

    ''' <summary>
    ''' Even the getter can change _Name: with testUnique on and an empty name, it generates one and
    ''' fires OnNameChanged. Pass False to read or store the raw value.
    ''' </summary>
    Public Overloads Property Name(Optional testUnique As Boolean = True) As String Implements IDAUnit.Name
        Get
            Dim oldN = _Name
            If testUnique Then InsureUniqueName(False)
            If String.Equals(oldN, _Name) = False Then OnNameChanged(oldN)
            Return _Name
        End Get
        Set(value As String)
            Dim oldN = _Name
            _Name = value
            If testUnique Then InsureUniqueName(True)
            If String.Equals(oldN, _Name) = False Then OnNameChanged(oldN)
        End Set
    End Property
    Private _Name As String

    ''' <summary>
    ''' Created on first read as "WP" plus the first 10 hex digits of a dash-free GUID (12
    ''' characters in all). It persists with serialization and is cleared only on paste or unpack in
    ''' OnDynAllDeserialized.
    ''' </summary>
    Public ReadOnly Property DSIUniqueID As String Implements Packs.IDynStructItem.DSIUniqueID
        Get
            If String.IsNullOrEmpty(_UniqueID) Then _UniqueID = "WP" & Guid.NewGuid.ToString.Replace("-", "").Substring(0, 10)
            Return _UniqueID
        End Get
    End Property
    Private _UniqueID As String

    Public Property DynS As WebElement.PageDynStructure Implements IDAUnit.DynS
        Get
            Return _DynS
        End Get
        Set(value As WebElement.PageDynStructure)
            _DynS = value
        End Set
    End Property
    ''' <summary>
    ''' Not serialized, so after deserialization it must be restored through SetInherited,
    ''' OnDynAllDeserialized or DSIOnUnpack.
    ''' </summary>
    <NonSerialized> Private _DynS As WebElement.PageDynStructure

    ''' <summary>
    ''' Created on demand and not serialized; its content is emitted under "Params" by
    ''' JSONGatherData.
    ''' </summary>
    Public Property JSONParams As Dictionary(Of String, Object)
        Get
            If _JSONParams Is Nothing Then _JSONParams = New Dictionary(Of String, Object)
            Return _JSONParams
        End Get
        Set(value As Dictionary(Of String, Object))
            _JSONParams = value
        End Set
    End Property
    <NonSerialized> Private _JSONParams As Dictionary(Of String, Object)

    Public Property OEDescription As WebElement.DataType.LocalizableString Implements IDAUnit.OEDescription
        Get
            If _OEDescription Is Nothing Then _OEDescription = New WebElement.DataType.LocalizableString
            Return _OEDescription
        End Get
        Set(value As WebElement.DataType.LocalizableString)
            _OEDescription = value
        End Set
    End Property
    Private _OEDescription As WebElement.DataType.LocalizableString


    '''<summary>
    ''' "unassigned"?
    ''' </summary>
    Public Overridable Function NotSet() As Boolean
        ' Reads Name with the uniqueness check, so calling this on an attached unit with an empty
        ' name generates a name instead of reporting it unset.
        Return DynS Is Nothing OrElse DBTools.S0(Name)
    End Function

    ''' <summary>
    ''' was it set by inherititance condition in "B" page
    ''' </summary>
    Public Overridable Function InheritedReadOnly() As Boolean
        ' SetInherited prefixes "B:" once per inheritance level, so any occurrence of "B:" in the
        ' name marks the unit as inherited.
        Return Name.Contains("B:")
    End Function

    ''' <summary>
    ''' DynS is assigned first because InsureUniqueName does nothing without it. The raw name is
    ''' stored, then checked once, then the unit is added to ParentList if not already present, so a
    ''' subclass's ParentList must already work during base construction.
    ''' </summary>
    Public Sub New(pDynS As WebElement.PageDynStructure, Optional pName As String = "")
        DynS = pDynS
        Name(False) = pName
        InsureUniqueName(True)
        If DynS IsNot Nothing AndAlso ParentList() IsNot Nothing AndAlso ParentList.Contains(Me) = False Then
            ParentList.Add(Me)
        End If
    End Sub

    ''' <summary>
    ''' Acts only when a ParentList exists; the rename to "[Deleted]" still passes the uniqueness
    ''' check because DynS is cleared only afterwards.
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        If ParentList() IsNot Nothing Then
            ParentList.Remove(Me)
            Name = "[Deleted]"
            DynS = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Exposes the protected ParentList to the rest of the assembly.
    ''' </summary>
    Friend Function GetParentList() As List(Of IDAUnit)
        Return ParentList()
    End Function

    Public Overridable ReadOnly Property Type() As String Implements IDAUnit.Type
        Get
            Return "Basic"
        End Get
    End Property

    ''' <summary>
    ''' Clears only the gathered output; JSONParams are kept.
    ''' </summary>
    Public Overridable Sub Reset()
        JsonContainer.Clear()
    End Sub

    ''' <summary>
    ''' JsonContainer.Add(pName, pValue)
    ''' </summary>
    Protected Sub JSONAddValue(pName As String, pValue As Object)
        JsonContainer.Add(pName, pValue)
    End Sub

    ''' <summary>
    ''' Rebuilt by each JSONGatherData call; not serialized.
    ''' </summary>
    <CLSCompliant(False)>
    Protected Property JsonContainer As Newtonsoft.Json.JavaScriptObject
        Get
            If _JsonContainer Is Nothing Then _JsonContainer = New Newtonsoft.Json.JavaScriptObject
            Return _JsonContainer
        End Get
        Set(value As Newtonsoft.Json.JavaScriptObject)
            _JsonContainer = value
        End Set
    End Property
    <NonSerialized> Private _JsonContainer As Newtonsoft.Json.JavaScriptObject

    ''' <summary>
    ''' overriden for example by a condition to return the parameters (0 based) that have been modifed since last JSONGatherData() call
    ''' </summary>
    Protected Overridable Function JSONUpdatedParams()
        If JSONParams.Count < 1 Then Return Nothing
        Return JSONParams
    End Function

    ''' <summary>
    ''' Empty names are ignored, a Nothing value removes the key, and a repeated name overwrites the
    ''' earlier value.
    ''' </summary>
    Protected Sub JSONAddParam(name As String, val As Object)
        If DBTools.S0(name) Then Exit Sub
        If val IsNot Nothing Then
            JSONParams(name) = val
        Else
            JSONParams.Remove(name)
        End If
    End Sub

    ''' <summary>
    ''' Stores the value's page index, not the value object itself.
    ''' </summary>
    Protected Sub JSONAddParamDBValueInd(name As String, val As DBValues.DBValue)
        If DBTools.S0(name) Then Exit Sub
        If val IsNot Nothing Then
            JSONParams(name) = val.IndexInPage
        Else
            JSONParams.Remove(name)
        End If
    End Sub

    ''' <summary>
    ''' typical: fill JsonContainer and return it; should return nothing if not set Not NotSet()
    ''' </summary>
    Public Overridable Function JSONGatherData() As Object
        JsonContainer.Clear()
        If NotSet() Then Return Nothing
        JSONAddValue("Name", Name)
        JSONAddValue("Type", Type)
        JSONAddValue("Params", JSONUpdatedParams)
        Return JsonContainer
    End Function

    ''' <summary>
    ''' Serializes whatever the container holds now without gathering, so JSONGatherData must run
    ''' first.
    ''' </summary>
    Public Function JSONSerialise() As String
        If JsonContainer.Count < 1 Then Return "null"
        Return WebElement.Utils.JsonSerializer(JsonContainer)
    End Function
    Public Overridable Function Print() As String
        Return My.Resources.Text.Other._0105 & ": " & Name
    End Function

    Public Shared Function PrintNotSet() As String
        Return "<" & My.Resources.Text.Other._0111 & ">"
    End Function

    ''' <summary>
    ''' The name is persisted only when database functionality is active; OnDynSerializing stores
    ''' the getter's result so a generated name is written instead of an empty one.
    ''' </summary>
    <OnSerializing>
    Private Sub OnSerializing(ByVal context As StreamingContext)
        If DBElem.WEDynamic.DBFunctionalityActivated Then OnDynSerializing(context)
    End Sub
    <OnDeserialized>
    Private Sub OnDeserialized(ByVal context As StreamingContext)
        OnDynDeserialized(context)
    End Sub

    Protected Overridable Sub OnDynSerializing(ByVal context As StreamingContext) Implements IDBSerializable.OnDynSerializing
        _Name = Name()
    End Sub

    ''' <summary>
    ''' Marks the unit as needing an update after deserialization; the full re-attachment happens
    ''' later in OnDynAllDeserialized.
    ''' </summary>
    Private Sub OnDynDeserialized(ByVal context As StreamingContext) Implements IDBSerializable.OnDynDeserialized
        DBSerialization.NeedUpdate(Me, False, False)
    End Sub

    ''' <summary>
    ''' Rebinds to ds or keeps the current structure, prefixes a non-empty name with "B:" per level
    ''' (level 2, "Cond1" becomes "B:B:Cond1") and re-registers in ParentList.
    ''' </summary>
    Friend Overridable Sub SetInherited(parentLevel As Integer, Optional ds As WebElement.PageDynStructure = Nothing) Implements Exchange.IDBSerializableAdv.SetInherited
        If ds Is Nothing Then
            ds = _DynS
        Else
            If ds.Equals(_DynS) = False Then _DynS = ds
        End If
        If DBTools.S1(Name) Then Name = DBTools.StrRepeat("B:", parentLevel) & Name
        If ParentList() IsNot Nothing Then
            If ParentList.Contains(Me) = False Then ParentList.Add(Me)
        End If
    End Sub

    ''' <summary>
    ''' Reading DSIUniqueID at the end guarantees an ID exists. For paste and unpack it is cleared
    ''' first, so the copy gets a new ID instead of sharing the source's.
    ''' </summary>
    Friend Overridable Sub OnDynAllDeserialized(ds As WebElement.PageDynStructure, parentLevel As Integer, mode As DBSerialization.EnuDeserializeMode) Implements IDBSerializableAdv.OnDynAllDeserialized
        If ds Is Nothing Then
            ds = _DynS
        Else
            If ds.Equals(_DynS) = False Then _DynS = ds
        End If
        If mode = DBSerialization.EnuDeserializeMode.dmPaste Or mode = DBSerialization.EnuDeserializeMode.dmUnPack Then _UniqueID = Nothing
        Dim u = DSIUniqueID
    End Sub

    ''' <summary>
    ''' The base unit uses no sources and returns accList unchanged, possibly Nothing.
    ''' </summary>
    Public Overridable Function DSIAllUsedSources(Optional accList As List(Of String) = Nothing) As List(Of String) Implements Packs.IDynStructItem.DSIAllUsedSources
        Return accList
    End Function

    Public Overridable Function DSIAllUsedItems(Optional accList As List(Of Packs.IDynStructItem) = Nothing) As List(Of Packs.IDynStructItem) Implements Packs.IDynStructItem.DSIAllUsedItems
        Return accList
    End Function

    Public Overridable Function DSIPrintCaption(Optional infoType As Integer = 0) As String Implements Packs.IDynStructItem.DSIPrintCaption
        Return Name() & " (" & Type & ")"
    End Function

    ''' <summary>
    ''' Inherited units never belong to a pack. Otherwise the raw name must start with the prefix
    ''' and "!", so "P1" matches "P1!Cond".
    ''' </summary>
    Public Function DSIIsFromPack(packPref As String, Optional packElIDs As List(Of String) = Nothing, Optional pageElements As List(Of zenleTro.WebElement.Elements.ElementBase) = Nothing) As Boolean Implements Packs.IDynStructItem.DSIIsFromPack
        If DBTools.S0(packPref) OrElse InheritedReadOnly() Then Return False

        Return _Name IsNot Nothing AndAlso _Name.StartsWith(packPref & "!")
    End Function

    ''' <summary>
    ''' Rewrites the raw name with no uniqueness check and no OnNameChanged, then attaches the unit
    ''' to the target structure and registers it there once.
    ''' </summary>
    Public Overridable Sub DSIOnUnpack(packPref As String, Optional allItems As List(Of Packs.IDynStructItem) = Nothing, Optional targetDS As WebElement.PageDynStructure = Nothing) Implements Packs.IDynStructItem.DSIOnUnpack
        _Name = Packs.DBPackManager.ModifyNameOnUnpack(_Name, packPref)
        If targetDS IsNot Nothing Then
            _DynS = targetDS
            If ParentList() IsNot Nothing AndAlso ParentList.Contains(Me) = False Then ParentList.Add(Me)
        End If
    End Sub

    ''' <summary>
    ''' Dispose is overridable, so this runs the subclass's disposal.
    ''' </summary>
    Public Overridable Sub DSIDispose() Implements Packs.IDynStructItem.DSIDispose
        Dispose()
    End Sub

End Class


End Namespace
