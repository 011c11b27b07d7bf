' Holds a CSS value with two selectors, one for adding a CSS class and one for testing. Only the
' value is normalized, through the CssValue setter, which turns decimal commas into dots.
Imports System.Text.RegularExpressions

Namespace WebElement.StylesManager
Public Class StylesJsCssBlock

#Region "Property"
    Private _SelectorAdd As String
    ''' <summary>
    ''' Sélectopr d'ajout de CSS class
    ''' </summary>
    ''' <remarks></remarks>
    Friend Property SelectorAdd As String
        Get
            Return _SelectorAdd
        End Get
        Set(ByVal value As String)
            _SelectorAdd = value
        End Set
    End Property

    Private _SelectorTest As String
    ''' <summary>
    ''' Sélecteur de test
    ''' </summary>
    ''' <remarks></remarks>
    Friend Property SelectorTest As String
        Get
            Return _SelectorTest
        End Get
        Set(ByVal value As String)
            _SelectorTest = value
        End Set
    End Property

    Private _CssValue As String
    Friend Property CssValue As String
        Get
            Return _CssValue
        End Get
        Set(ByVal value As String)
            ' Once any digit-comma-digit run matches, every comma is replaced: "1,5em" becomes
            ' "1.5em", while "a,b" stays unchanged. Regex.IsMatch throws on Nothing, so the value
            ' must not be null.
            If _rxFloatNumberWithComa.IsMatch(value) Then
                value = value.Replace(",", ".")
            End If

            _CssValue = value
        End Set
    End Property

    ''' <summary>
    ''' Recherche un nombre décimal écrit avec une virgule
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared _rxFloatNumberWithComa As New Regex("[\d]+,[\d]+")

#End Region

#Region "Create"
    Public Sub New(ByVal selectorAdd As String, ByVal selectorTest As String, ByVal cssValue As String)
        _SelectorAdd = selectorAdd
        _SelectorTest = selectorTest
        ' Set through the property rather than the field, so the constructor's value gets the same
        ' comma normalization.
        Me.CssValue = cssValue
    End Sub

#End Region


End Class
End Namespace
