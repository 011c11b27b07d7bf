' Describes how a form element is validated: a list of named rules, each pairing an expression
' with a localizable error message, plus whether the checked value is text or boolean. JsRule
' flattens one Rule into plain strings for a single culture. Render writes the hidden error marker
' placed beside the element, and it writes no rule data.
Imports ZenleTro.WebElement.Common

Namespace WebElement.DataType

    <Serializable()> Public Class Validator

        <Serializable()> Public Class Rule
            Private _Name As String
            Private _Expression As String
            Private _MsgError As LocalizableString
            ''' <summary>
            ''' MsgError is stored as given. If it is Nothing, the resource default replaces it the
            ''' first time MsgError is read.
            ''' </summary>
            Public Sub New(ByVal Name As String, ByVal Expression As String, ByVal MsgError As LocalizableString)
                _Name = Name
                _Expression = Expression
                _MsgError = MsgError
            End Sub

            Public Property Name() As String
                Get
                    Return _Name
                End Get
                Set(ByVal Value As String)
                    _Name = Value
                End Set
            End Property

            Public Property Expression() As String
                Get
                    Return _Expression
                End Get
                Set(ByVal Value As String)
                    _Expression = Value
                End Set
            End Property

            Public Property MsgError() As LocalizableString
                Get
                    ' Creating the default here means readers such as JsRule always get a message
                    ' object.
                    If _MsgError Is Nothing Then _MsgError = New LocalizableString(My.Resources.Text.Other._0027)
                    Return _MsgError
                End Get
                Set(ByVal Value As LocalizableString)
                    _MsgError = Value
                End Set
            End Property
            Public Overrides Function ToString() As String
                Return Name
            End Function
        End Class

        <Serializable()> Friend NotInheritable Class JsRule
            Private _MsgError As String
            Private _Expression As String

            Public Property MsgError() As String
                Get
                    Return _MsgError
                End Get
                Set(ByVal Value As String)
                    _MsgError = Value
                End Set
            End Property
            Public Property Expression() As String
                Get
                    Return _Expression
                End Get
                Set(ByVal Value As String)
                    _Expression = Value
                End Set
            End Property
            ''' <summary>
            ''' Resolves the message for Culture through LocalizableString.GetValue, which falls
            ''' back to the DEFAULT entry when that culture has none. The strings are captured once,
            ''' so later edits to the Rule do not show up here.
            ''' </summary>
            Public Sub New(ByVal Culture As String, ByVal Rule As Rule)
                _MsgError = Rule.MsgError.GetValue(Culture)
                _Expression = Rule.Expression
            End Sub

        End Class

        ''' <summary>
        ''' Stored as a Short. The type is fixed at construction, because ElementTypeValue has no
        ''' setter.
        ''' </summary>
        Public Enum TypeValueToValidate As Short
            Text = 0
            Bool = 1
        End Enum

        Private _Rules As List(Of Rule)
        Private _ElementTypeValue As TypeValueToValidate
        Public Sub New(ByVal TypeToValidate As TypeValueToValidate)
            _ElementTypeValue = TypeToValidate
        End Sub
        Public Property Rules() As List(Of Rule)
            Get
                ' The list is created on first read and re-created if Nothing was assigned, so the
                ' getter never returns Nothing.
                If _Rules Is Nothing Then _Rules = New List(Of Rule)
                Return _Rules
            End Get
            Set(ByVal Value As List(Of Rule))
                _Rules = Value
            End Set
        End Property

        Public ReadOnly Property ElementTypeValue() As TypeValueToValidate
            Get
                Return _ElementTypeValue
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return "Règles"
        End Function

        ''' <summary>
        ''' Ecris le html pour icone d'erreur.</summary>
        ''' <param name="writer">HtmlWriteur</param>
        ''' <param name="ErrorLink">Lien vers image d'erreur.</param>
        ''' <param name="ErrorImgClass">Classe appliquée sur l'image d'erreur.</param>
        ''' <param name="ErrorTextClass">Classe appliquée sur le texte erreur.</param>
        ''' <param name="Style">Style Inline à appliquer sur l'image et le texte de l'erreur</param>
        Public Sub Render(ByVal writer As Common.HtmlWriter, ByVal ErrorLink As String, ByVal ErrorImgClass As String, ByVal ErrorTextClass As String, ByVal Style As String)

            ' The outer span starts hidden with display:none, and the caller's Style is appended
            ' after it, so a display rule inside Style takes precedence under normal CSS ordering.
            writer.WriteBeginTag("span")
            writer.WriteAttribute("class", "OEErrorIcone")
            writer.WriteAttribute("style", "display:none;" & Style)
            ' WriteBeginTag leaves the tag open for attributes, so the closing > is written by
            ' hand here and for each tag below.
            writer.Write(">")
            writer.WriteLine()
            writer.WriteBeginTag("img")
            writer.WriteAttribute("class", ErrorImgClass)
            writer.WriteAttribute("style", "vertical-align:middle;")
            writer.WriteAttribute("src", ErrorLink)
            writer.WriteAttribute("alt", "")
            writer.Write(" />")
            ' The inner span holds only a non-breaking space as a placeholder for the error text.
            writer.WriteBeginTag("span")
            writer.WriteAttribute("class", ErrorTextClass)
            writer.WriteAttribute("style", "display : inline-block")
            writer.Write(" >&nbsp;")
            writer.WriteEndTag("span")
            writer.WriteLine()
            writer.WriteEndTag("span")

        End Sub

    End Class
End Namespace
