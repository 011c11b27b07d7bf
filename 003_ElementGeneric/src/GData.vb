' Holds the serializable definition of one generic element, with its info, properties,
' child-object property lists, source code and blocks, external code blocks, containers, style
' zones and ResX text and file tables. Nearly every collection is created by its getter on first
' read, so callers can add to it without checks. UpdateResXListTextAuto rebuilds the automatic
' ResX text tables from the current properties and child objects and reuses earlier entries by
' key. GenerateNewUniqueName renames the element through Info and then passes the old and new
' names to each external code block, while SetSourceCode hands new code to Builder.Build.
Imports System.Reflection
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Editors.EditPropertyManager.Editors
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement.StylesManager.CssItems.CssEnum
Imports ElementGeneric.OECode

<Serializable()> _
Public Class GData

    Private _DllBuildVersion As Integer = 0

    ''' <summary>
    ''' Info must be supplied here, because UniqueName reads through it with no null check.
    ''' </summary>
    Public Sub New(info As GElementInfos)
        _Info = info
    End Sub

    '--------------------------------------------------
    '09-03-2018
    '--------------------------------------------------
    Public ReadOnly Property UniqueName As String
        Get
            Return _Info.UniqueName
        End Get
    End Property

    '--------------------------------------------------
    '17-12-2017
    'new way separate data Configuration and active information for each element
    '--------------------------------------------------
    Private _Info As GElementInfos
    Public Property Info As GElementInfos
        Get
            Return _Info
        End Get
        Set(ByVal value As GElementInfos)
            _Info = value
        End Set
    End Property


    '--------------------------------------------------
    'Properties
    '--------------------------------------------------
    Private _GenericProperties As List(Of GPropertyBase)
    Public ReadOnly Property GenericProperties As List(Of GPropertyBase)
        Get
            If _GenericProperties Is Nothing Then
                _GenericProperties = New List(Of GPropertyBase)
            End If
            Return _GenericProperties
        End Get
    End Property

    Private _FileName As String
    Public Property FileName As String
        Get
            Return _FileName
        End Get
        Set(ByVal value As String)
            _FileName = value
        End Set
    End Property

    Private _SourceCodeBlocks As List(Of GSourceBlockBase)
    Public ReadOnly Property SourceCodeBlocks() As List(Of GSourceBlockBase)
        Get
            ' Unlike the other lists, this one starts with a single code block rather than empty,
            ' so a fresh element always has one block.
            If _SourceCodeBlocks Is Nothing Then
                _SourceCodeBlocks = New List(Of GSourceBlockBase)
                _SourceCodeBlocks.Add(New GSourceBlockCode(""))
            End If
            Return _SourceCodeBlocks
        End Get
    End Property

    Private _ExternalCodes As List(Of GScriptBlock)
    Public ReadOnly Property ExternalCodes() As List(Of GScriptBlock)
        Get
            If _ExternalCodes Is Nothing Then
                _ExternalCodes = New List(Of GScriptBlock)
            End If
            Return _ExternalCodes
        End Get
    End Property


    'First : Encoding SourceCode from Blocks, private
    Private _SourceCode As String
    Public Property SourceCode() As String
        Get
            ' Null becomes empty on read, so GetSourceCode never returns Nothing.
            If _SourceCode Is Nothing Then
                _SourceCode = String.Empty
            End If
            Return _SourceCode
        End Get
        Set(ByVal value As String)
            _SourceCode = value
        End Set
    End Property

    'Cash Collapse method for code editor
    Private _SourceCodeCollapse As String
    Public Property SourceCodeCollapse() As String
        Get
            Return _SourceCodeCollapse
        End Get
        Set(ByVal value As String)
            _SourceCodeCollapse = value
        End Set
    End Property


    Private _ChildObjects As Dictionary(Of String, List(Of GPropertyBase))
    ''' <summary>
    ''' If is list : An object that contains a list of all its children
    ''' </summary>
    Public ReadOnly Property ChildObjects As Dictionary(Of String, List(Of GPropertyBase))
        Get
            ' Each key is a child object name and each value is that child's property list;
            ' UpdateResXListTextAuto also scans these lists for enumeration values.
            If _ChildObjects Is Nothing Then
                _ChildObjects = New Dictionary(Of String, List(Of GPropertyBase))
            End If
            Return _ChildObjects
        End Get
    End Property

    'Containers
    Private _Containers As Dictionary(Of String, PositionMode)
    Public ReadOnly Property Containers As Dictionary(Of String, PositionMode)
        Get
            If _Containers Is Nothing Then
                _Containers = New Dictionary(Of String, PositionMode)
            End If
            Return _Containers
        End Get
    End Property

    Private _StylesZones As List(Of GStylesZone)
    Public ReadOnly Property StylesZones As List(Of GStylesZone)
        Get
            If _StylesZones Is Nothing Then
                _StylesZones = New List(Of GStylesZone)
            End If
            Return _StylesZones
        End Get
    End Property

    'ResX Have LangCode are stored in GCode Module
    'To avoid Load Resx each time, for multiple element When SearchElement
    Private _ResXListTextUser As Dictionary(Of String, GResXText)

    'it's default simple tranlaste info @ user
    Public ReadOnly Property ResXListTextUser As Dictionary(Of String, GResXText)
        Get
            If _ResXListTextUser Is Nothing Then
                _ResXListTextUser = New Dictionary(Of String, GResXText)
            End If
            Return _ResXListTextUser
        End Get
    End Property

    'ForGeneratorOnly
    Private _ResXListFileImage As Dictionary(Of String, GResXFile)
    Public ReadOnly Property ResXListFileImage As Dictionary(Of String, GResXFile)
        Get
            If _ResXListFileImage Is Nothing Then
                _ResXListFileImage = New Dictionary(Of String, GResXFile)
            End If
            Return _ResXListFileImage
        End Get
    End Property

    Private _ResXListFileOther As Dictionary(Of String, GResXFile)
    Public ReadOnly Property ResXListFileOther As Dictionary(Of String, GResXFile)
        Get
            If _ResXListFileOther Is Nothing Then
                _ResXListFileOther = New Dictionary(Of String, GResXFile)
            End If
            Return _ResXListFileOther
        End Get
    End Property

    'it's enum generate auto
    Private _ResXListTextAutoEnum As Dictionary(Of String, GResXText)
    Public ReadOnly Property ResXListTextAutoEnum As Dictionary(Of String, GResXText)
        Get
            If _ResXListTextAutoEnum Is Nothing Then
                _ResXListTextAutoEnum = New Dictionary(Of String, GResXText)
            End If
            Return _ResXListTextAutoEnum
        End Get
    End Property

    'it's default text auto for PrtyName,PrtyCat,PrtyDesc / ElementInfoName,ElementInfoLisence
    <NonSerialized()> _
    Private _ResXListTextAutoPrty As Dictionary(Of String, GResXText)
    ''' <summary>
    ''' The backing field is not serialized, so after deserialization it starts empty and
    ''' UpdateResXListTextAuto can only reuse property texts set in the current session.
    ''' </summary>
    Public ReadOnly Property ResXListTextAutoPrty As Dictionary(Of String, GResXText)
        Get
            If _ResXListTextAutoPrty Is Nothing Then
                _ResXListTextAutoPrty = New Dictionary(Of String, GResXText)
            End If
            Return _ResXListTextAutoPrty
        End Get
    End Property


    Private _SharedScript As List(Of EnuSharedScript)
    Public ReadOnly Property SharedScript As List(Of EnuSharedScript)
        Get
            If _SharedScript Is Nothing Then
                _SharedScript = New List(Of EnuSharedScript)
            End If
            Return _SharedScript
        End Get
    End Property


    'Dynamic Generate Properties List
    Public Function GetSourceCode() As String
        Return SourceCode
    End Function

    Public Function SetSourceCode(ByVal code As String) As BuildResult
        ' The returned BuildResult comes from Builder.Build, which receives this object together
        ' with the new code.
        Return Builder.Build(Me, code)
    End Function

    Public Function GetChildObjectPropertyByName(name As String) As List(Of GPropertyBase)
        ' A missing name yields a fresh empty list that is not stored in ChildObjects, so items
        ' added to it are lost.
        If ChildObjects.ContainsKey(name) Then
            Return ChildObjects(name)
        Else
            Return New List(Of GPropertyBase)
        End If
    End Function

    ''' <summary>
    ''' Adds one entry under key to newResXList from the first source available: a GResXText
    ''' wrapping locStrRef when one is given, else the entry already in autoResXList, else an empty
    ''' GResXText. Dictionary.Add throws ArgumentException if newResXList already holds the key.
    ''' </summary>
    Private Sub ResXTextAddListFromAuto(autoResXList As Dictionary(Of String, GResXText), newResXList As Dictionary(Of String, GResXText), key As String, Optional ByRef locStrRef As zenleTro.WebElement.DataType.LocalizableString = Nothing)
        'Add Default Informations

        'found in external localisable string
        If locStrRef IsNot Nothing Then
            newResXList.Add(key, New GResXText(locStrRef))
        Else
            'found in last ressx auto123
            If autoResXList.ContainsKey(key) Then
                newResXList.Add(key, autoResXList(key))
            Else
                'emty
                newResXList.Add(key, New GResXText())
            End If

        End If

    End Sub

    'Generate ResXText List default, add if Enum, PrtyName,Cat,Desc  change (clear remove and create all list))
    Public Sub UpdateResXListTextAuto()
        ' Both tables are rebuilt from scratch and only swapped in at the end, so keys for removed
        ' properties or enum values drop out, while keys that survive keep their earlier texts.
        Dim enumResXList As New Dictionary(Of String, GResXText)
        Dim prtyResXList As New Dictionary(Of String, GResXText)

        'Items in Folder (task: checked if prty didn't updated)
        'Prty Name, Description, Category (remove/add prty remove/add Enum,update Text)

        Dim key As String
        For Each gp As GPropertyBase In GenericProperties
            ' Keys follow Prty_ClassName_Name_Suffix, so a property Color in class Btn gives
            ' Prty_Btn_Color_Cat, Prty_Btn_Color_Name and Prty_Btn_Color_Desc.
            key = "Prty_" & gp.ClassName & "_" & gp.Name & "_Cat"
            ResXTextAddListFromAuto(ResXListTextAutoPrty, prtyResXList, key, gp.UserInfo.Category)

            key = "Prty_" & gp.ClassName & "_" & gp.Name & "_Name"
            ResXTextAddListFromAuto(ResXListTextAutoPrty, prtyResXList, key, gp.UserInfo.Name)

            key = "Prty_" & gp.ClassName & "_" & gp.Name & "_Desc"
            ResXTextAddListFromAuto(ResXListTextAutoPrty, prtyResXList, key, gp.UserInfo.Description)

            'search for enum
            For Each enumName In gp.Format.Enumeration.Values
                ' Each enumeration value gets its own key, for example value Red on Btn.Color
                ' gives Enum_Btn_Color_Red. No localizable string is passed here, so only an
                ' earlier auto entry or an empty text can fill it.
                key = "Enum_" & gp.ClassName & "_" & gp.Name & "_" & enumName
                'Add Default Now (obsolette Afterward if not found in Code editor)
                'Add another Lang Code (obsolette Afterward if not found in Code editor)
                ResXTextAddListFromAuto(ResXListTextAutoEnum, enumResXList, key)

            Next
        Next

        'Enum Found into ChildListColl class
        For Each gpx As List(Of GPropertyBase) In ChildObjects.Values
            ' Child object properties add enum keys only, not name, category or description texts,
            ' and a key already produced in the loop above would make Add throw.
            For Each gp As GPropertyBase In gpx
                For Each enumName In gp.Format.Enumeration.Values
                    key = "Enum_" & gp.ClassName & "_" & gp.Name & "_" & enumName

                    ResXTextAddListFromAuto(ResXListTextAutoEnum, enumResXList, key)
                Next
            Next
        Next
        _ResXListTextAutoEnum = enumResXList
        _ResXListTextAutoPrty = prtyResXList

    End Sub


    Public Sub GenerateNewUniqueName()
        ' The old name must be read before Info regenerates it, because each external code block
        ' is given both the old and the new value.
        Dim oldUnqName = Info.UniqueName


        Info.GenerateNewUniqueName()

        Dim newUnqName = Info.UniqueName

        For Each x In ExternalCodes
            x.OnUpdateUniqueName(oldUnqName, newUnqName)
        Next


    End Sub

    'Updates property s parent 'SF1  between ChildrenObjectChildrenObject
    Friend Sub updateParentProperties(Optional parentProperty As GPropertyBase = Nothing)
        ' Walks the property tree recursively. The top call has no parent, so it sets
        ' ParentProperty to Nothing on every generic property. Each property whose Format names a
        ' child object then becomes the parent of the properties returned by its
        ' Format.GetChildObjectProperty, and a Nothing or empty list ends that branch.
        Dim ar As List(Of GPropertyBase) = Me.GenericProperties
        'If no defined parent (property presentation of list, empty, recursiv)
        If parentProperty IsNot Nothing Then
            'var link COD12B
            ar = parentProperty.Format.GetChildObjectProperty
        End If

        'If no propreties return
        If (ar Is Nothing) OrElse (ar.Count = 0) Then Exit Sub

        For Each gpA In ar
            gpA.ParentProperty = parentProperty
            If (gpA.Format IsNot Nothing) AndAlso (Not String.IsNullOrEmpty(gpA.Format.ChildObjectName)) Then
                updateParentProperties(gpA)
            End If
        Next

    End Sub

End Class
