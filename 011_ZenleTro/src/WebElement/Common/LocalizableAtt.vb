Imports System.ComponentModel

Namespace WebElement.Common

    ''' <summary>
    ''' Display name of a property, given as a key of the LocalizableAttribut resources
    ''' (for example "_0014_N") and translated when the property grid reads it.
    ''' </summary>
    <AttributeUsage(AttributeTargets.All)>
    Public Class LocalizableNameAtt : Inherits DisplayNameAttribute
        Private ReadOnly _Key As String

        Public Sub New(ByVal ressName As String)
            MyBase.New(ressName)
            _Key = ressName
        End Sub

        Public Overrides ReadOnly Property DisplayName() As String
            Get
                Dim str As String = LocalizableAttText(_Key)
                If String.IsNullOrEmpty(str) Then Return _Key
                Return str
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Description of a property, given as a key of the LocalizableAttribut resources
    ''' (for example "_0014_D") and translated when the property grid reads it.
    ''' </summary>
    <AttributeUsage(AttributeTargets.All)>
    Public Class LocalizableDescrAtt : Inherits DescriptionAttribute
        Private ReadOnly _Key As String

        Public Sub New(ByVal ressName As String)
            MyBase.New(ressName)
            _Key = ressName
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return LocalizableAttText(_Key)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Category of an element property, chosen from the element categories; its text is the
    ''' ElemCatAtt resource "_00".."_03" of the category's number.
    ''' </summary>
    <AttributeUsage(AttributeTargets.All)>
    Public Class LocalizableElemCatAtt : Inherits CategoryAttribute

        Public Enum EnumWECategory
            Appearance = 0
            Behavior = 1
            Edition = 2
            EditMode = 3
        End Enum

        Private ReadOnly _Category As EnumWECategory

        Public Sub New(ByVal category As EnumWECategory)
            MyBase.New(category.ToString())
            _Category = category
        End Sub

        Protected Overrides Function GetLocalizedString(ByVal value As String) As String
            Try
                Dim str As String = My.Resources.Text.ElemCatAtt.ResourceManager.GetString("_" & CInt(_Category).ToString("00"))
                If Not String.IsNullOrEmpty(str) Then Return str
            Catch ex As Exception
            End Try
            Return value
        End Function
    End Class

    Friend Module LocalizableAttTools
        ''' <summary>
        ''' Text of a LocalizableAttribut resource; an empty string when the key is missing.
        ''' </summary>
        Friend Function LocalizableAttText(ByVal key As String) As String
            Try
                Dim str As String = My.Resources.Text.LocalizableAttribut.ResourceManager.GetString(key)
                If str IsNot Nothing Then Return str
            Catch ex As Exception
            End Try
            Return ""
        End Function
    End Module

End Namespace
