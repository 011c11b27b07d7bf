' Element information for generic elements: element type, license text, base div style, CSS class,
' the empty-line compression switch and a default styles model. Each carries localized category,
' name and description attributes for the property editor. GenerateNewUniqueName gives the element
' a fresh EG-prefixed name and drops the styles model, so the model is rebuilt for the new name.
Imports System.Drawing.Design
Imports ElementGeneric.ResX
Imports zenleTro.WebElement.Elements

<Serializable> _
Public Class GElementInfos
    Inherits ElementInfo

    '--------------------------------------------------
    '09-03-2018
    '--------------------------------------------------
    Public Sub New(elementUniqueName As String)
        MyBase.New(elementUniqueName)
    End Sub

    Private _ElementType As ElementBase.EnuElementType
    <CatAtt("_Att3")> _
    <NameAtt("_013N")> _
    <DescrAtt("_013D")> _
    <System.ComponentModel.DefaultValue(GetType(ElementBase.EnuElementType), "0")> _
    Public Property ElementType As ElementBase.EnuElementType
        Get
            Return _ElementType
        End Get
        Set(ByVal value As ElementBase.EnuElementType)
            _ElementType = value
        End Set
    End Property

    ''' <summary>
    ''' Overridden only to attach the ElementUserInfos editor; the value itself stays in the base
    ''' class.
    ''' </summary>
    <System.ComponentModel.Editor(GetType(UIType.ElementUserInfos), GetType(UITypeEditor))> _
    Public Overrides Property UserInfos() As ElementUserInfos
        Get
            Return MyBase.UserInfos
        End Get
        Set(ByVal value As ElementUserInfos)
            MyBase.UserInfos = value
        End Set
    End Property


    'Default Model Style
    Private _DefaultStylesModel As GStylesModel
    <CatAtt("_Att2")> _
    <NameAtt("_017N")> _
    <DescrAtt("_017D")> _
    <System.ComponentModel.Editor(GetType(UIType.ImportStylesModel), GetType(UITypeEditor))> _
    Public Property DefaultStylesModel As GStylesModel
        Get
            ' Created on first read for the current UniqueName, and GStylesModel only accepts
            ' style data whose element name matches it.
            If _DefaultStylesModel Is Nothing Then
                _DefaultStylesModel = New GStylesModel(UniqueName)
            End If
            Return _DefaultStylesModel
        End Get
        Set(value As GStylesModel)
            _DefaultStylesModel = value
        End Set
    End Property

    Private _Lisence As String
    <CatAtt("_Att3")> _
    <NameAtt("_015N")> _
    <DescrAtt("_015D")> _
    Public Property Lisence As String
        Get
            ' Null or empty becomes GNU GPL and is stored back.
            If String.IsNullOrEmpty(_Lisence) Then
                _Lisence = "GNU GPL"
            End If
            Return _Lisence
        End Get
        Set(ByVal value As String)
            _Lisence = value
        End Set
    End Property

    'Base CSS
    Private _BaseDivStyle As String
    <CatAtt("_Att2")> _
    <NameAtt("_021N")> _
    <DescrAtt("_021D")> _
    Public Property BaseDivStyle As String
        Get
            Return _BaseDivStyle
        End Get
        Set(ByVal value As String)
            _BaseDivStyle = value
        End Set
    End Property

    Private _CssClass As String = Nothing
    <CatAtt("_Att2")> _
    <NameAtt("_022N")> _
    <DescrAtt("_022D")> _
    Public Property CssClass As String
        Get
            Return _CssClass
        End Get
        Set(ByVal value As String)
            _CssClass = value
        End Set
    End Property

    'Set Active empty line compresser
    Private _DontCompressHTMLEmptyLines As Boolean
    <CatAtt("_Att3")> _
    <NameAtt("_023N")> _
    <DescrAtt("_023D")> _
    Public Property CompressHTMLEmptyLines As Boolean
        Get
            ' Stored inverted, so the field's default of False means compression is on for a new
            ' object.
            Return Not _DontCompressHTMLEmptyLines
        End Get
        Set(ByVal value As Boolean)
            _DontCompressHTMLEmptyLines = Not value
        End Set
    End Property


    '--------------------------------------------------
    '23/12/2016
    '--------------------------------------------------
    Public Sub GenerateNewUniqueName()
        ' Example: a GUID starting 3f2a9c1e- yields EG3f2a9c1e. Clearing the styles model
        ' afterwards lets the next read create one bound to the new name.
        UpdateUniqueName("EG" & System.Guid.NewGuid.ToString.Split("-"c)(0))
        _DefaultStylesModel = Nothing
    End Sub

End Class
