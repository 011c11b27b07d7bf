' Specializes the base property for properties of a child object and adds list-column display
' options: whether to show a column, a repository type, and a repository width and height.
' Properties whose format is named ListOfObject are forced to hidden and to no column, while the
' values that were set stay stored underneath. Both constructors pass the caller's class name
' through unchanged, unlike GProperty, which fixes it.
Imports System.ComponentModel
Imports ElementGeneric.ResX

<Serializable()>
<DefaultPropertyAttribute("Name")>
Public Class GPropertyObject
    Inherits GPropertyBase


    Public Sub New(parentGData As GData, className As String)
        MyBase.New(parentGData, className)
    End Sub

    Public Sub New(parentGData As GData, className As String, name As String)
        MyBase.New(parentGData, className, name)
    End Sub

    <CatAtt("_Att2")>
    <NameAtt("_007N")>
    <DescrAtt("_007D")>
    <DefaultValueAttribute(True)>
    Public Overrides Property Visible() As Boolean
        Get
            ' The ListOfObject check runs before the base getter, so such properties stay hidden
            ' even when the base would show them.
            If Format.Name.Equals("ListOfObject") Then Return False
            Return MyBase.Visible
        End Get
        Set(ByVal value As Boolean)
            MyBase.Visible = value
        End Set
    End Property


    Private _ShowColumn As Boolean = True
    <CatAtt("_Att4")>
    <NameAtt("_009N")>
    <DescrAtt("_009D")>
    <DefaultValue(GetType(Boolean), "True")>
    Public Property ShowColumn() As Boolean
        Get
            ' The stored flag starts as True. ListOfObject formats report False without changing
            ' the stored value.
            If Format.Name.Equals("ListOfObject") Then Return False
            Return _ShowColumn
        End Get
        Set(ByVal value As Boolean)
            _ShowColumn = value
        End Set
    End Property

    Private _Repository As zenleTro.WebElement.Common.Attributes.EditListOf.ShowColumn.EnuRepositoryType
    <CatAtt("_Att4")>
    <NameAtt("_010N")>
    <DescrAtt("_010D")>
    Public Property Repository() As zenleTro.WebElement.Common.Attributes.EditListOf.ShowColumn.EnuRepositoryType
        Get
            Return _Repository
        End Get
        Set(ByVal value As zenleTro.WebElement.Common.Attributes.EditListOf.ShowColumn.EnuRepositoryType)
            _Repository = value
        End Set
    End Property

    ''' <summary>
    ''' Width and height start at 0, as their DefaultValue attributes state, and are stored without
    ''' any range check.
    ''' </summary>
    Private _RepositoryWidth As Integer
    <CatAtt("_Att4")>
    <NameAtt("_011N")>
    <DescrAtt("_011D")>
    <DefaultValue(GetType(Integer), "0")>
    Public Property RepositoryWidth() As Integer
        Get
            Return _RepositoryWidth
        End Get
        Set(ByVal value As Integer)
            _RepositoryWidth = value
        End Set
    End Property

    Private _RepositoryHeight As Integer
    <CatAtt("_Att4")>
    <NameAtt("_012N")>
    <DescrAtt("_012D")>
    <DefaultValue(GetType(Integer), "0")>
    Public Property RepositoryHeight() As Integer
        Get
            Return _RepositoryHeight
        End Get
        Set(ByVal value As Integer)
            _RepositoryHeight = value
        End Set
    End Property

End Class
