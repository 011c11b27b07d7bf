' Holds the shared state of a generated property: its owning GData, a class name, a name that must
' pass an identifier check, localized user texts, a type format, and visibility and read-only
' flags. The user info and the format are created lazily on first read, so their getters never
' return Nothing, and the format defaults to a String type. PrivateFieldName and Visible both
' depend on the format, so changing the format changes what they return. The parent property link
' is left out of serialization.
Imports System.ComponentModel
Imports ElementGeneric.ResX

<Serializable()>
<DefaultPropertyAttribute("Name")>
Public Class GPropertyBase
    Implements IUniqueName

    ''' <summary>parent GData</summary>
    Private ReadOnly _ParentGData As GData

    ''' <summary>Class to indentify property by ZONE, IMAGE, FLDNAME, etc ...</summary>
    Private ReadOnly _ClassName As String

    ''' <summary>All users infos (name, description, category) (single for document or multilanguage)</summary>
    Private _UserInfo As GPropertyUserInfos

#Region "Properties"
    ''' <summary>
    ''' Without a given name, the part of a new GUID's string form before the first dash (eight hex
    ''' digits) becomes the name.
    ''' </summary>
    Public Sub New(parentGData As GData, className As String)
        _ParentGData = parentGData
        _ClassName = className
        _Name = System.Guid.NewGuid().ToString().Split("-"c)(0)
    End Sub

    ''' <summary>
    ''' The given name is stored directly, without the proper-casing, space removal and identifier
    ''' check that the Name setter applies.
    ''' </summary>
    Public Sub New(parentGData As GData, className As String, name As String)
        _ParentGData = parentGData
        _ClassName = className
        _Name = name
    End Sub

    ''' <summary>parent GData</summary>
    <Browsable(False)>
    Friend ReadOnly Property ParentGData() As GData
        Get
            Return _ParentGData
        End Get
    End Property
    ''' <summary>Class to indentify property by ZONE, IMAGE, FLDNAME, etc ...</summary>
    <Browsable(False)>
    Public ReadOnly Property ClassName() As String
        Get
            Return _ClassName
        End Get
    End Property

    ''' <summary>
    ''' private OE Property Name of generated local variable (add _Name by convention)
    ''' </summary>
    <Browsable(False)>
    Public ReadOnly Property PrivateFieldName() As Object
        Get
            ' List-of-object formats use the referenced child object name instead of the format
            ' name, so a property Items whose child object is Row gives _Items_Row, while a String
            ' property Title gives _Title_String. With no child name the result ends in an
            ' underscore.
            If Format.Type Is GetType(List(Of Object)) Then
                Return "_" & Name & "_" & Format.ChildObjectName
            End If
            Return "_" & Name & "_" & Format.Name
        End Get
    End Property

    ''' <summary>name of property</summary>
    Private _Name As String
    ''' <summary>name of property</summary>
    <CatAtt("_Att3")>
    <NameAtt("_003N")>
    <DescrAtt("_003D")>
    Public Property Name() As String Implements IUniqueName.Name
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            ' Input is proper-cased and then stripped of spaces, so "first name" becomes
            ' "FirstName", but "myName" becomes "Myname". If the result fails the identifier
            ' check, a message box is shown and the previous name is kept.
            value = StrConv(value, vbProperCase)
            value = value.Replace(" ", "")
            If Not Common.IsValidIdentifier(value) Then
                MsgBox(My.Resources.MsgBox._0024, MsgBoxStyle.Critical)
                Exit Property
            End If
            _Name = value
        End Set
    End Property

    ''' <summary>All users infos (name, description, category) (single for document or multilanguage)</summary>
    <CatAtt("_Att3")>
    <NameAtt("_004N")>
    <DescrAtt("_004D")>
    <EditorAttribute(GetType(UIType.PropertyUserInfo), GetType(System.Drawing.Design.UITypeEditor))>
    Public Property UserInfo() As GPropertyUserInfos
        Get
            If _UserInfo Is Nothing Then _UserInfo = New GPropertyUserInfos()
            Return _UserInfo
        End Get
        Set(ByVal value As GPropertyUserInfos)
            _UserInfo = value
        End Set
    End Property
#End Region
    Private _Format As GPropertyType
    <CatAtt("_Att1")>
    <NameAtt("_005N")>
    <DescrAtt("_005D")>
    <EditorAttribute(GetType(UIType.PropertyType), GetType(System.Drawing.Design.UITypeEditor))>
    Public Property Format() As GPropertyType
        Get
            ' Created on first access with the String type, so a property with no explicit format
            ' behaves as a String.
            If _Format Is Nothing Then
                _Format = New GPropertyType(Me, "String", GetType(System.String))
            End If
            Return _Format
        End Get
        Set(ByVal value As GPropertyType)
            _Format = value
        End Set
    End Property

#Region "Properties - read only"

    Private _Visible As Boolean = True
    <CatAtt("_Att2")>
    <NameAtt("_007N")>
    <DescrAtt("_007D")>
    <DefaultValueAttribute(True)>
    Public Overridable Property Visible() As Boolean
        Get
            ' Formats named LocalizableHtml always report hidden, whatever was set. The stored
            ' flag is kept and takes effect again once the format changes.
            If Format.Name.Equals("LocalizableHtml") Then Return False
            Return _Visible
        End Get
        Set(ByVal value As Boolean)
            _Visible = value
        End Set
    End Property
#End Region
#Region "Properties - write"
    Private _ReadOnly As Boolean
    <CatAtt("_Att2")>
    <NameAtt("_008N")>
    <DescrAtt("_008D")>
    <DefaultValueAttribute(False)>
    Public Property [ReadOnly]() As Boolean
        Get
            Return _ReadOnly
        End Get
        Set(ByVal value As Boolean)
            _ReadOnly = value
        End Set
    End Property


#End Region

    Public Overrides Function ToString() As String
        Return Name
    End Function

    ''' <summary>
    ''' Not serialized, so after deserialization the parent link is Nothing until it is assigned
    ''' again.
    ''' </summary>
    <NonSerialized()>
    Private _ParentProperty As GPropertyBase

    Friend Property ParentProperty() As GPropertyBase
        Get
            Return _ParentProperty
        End Get
        Set(ByVal value As GPropertyBase)
            _ParentProperty = value
        End Set
    End Property


End Class
