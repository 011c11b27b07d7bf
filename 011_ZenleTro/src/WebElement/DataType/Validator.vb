' Describes validation for an element: a fixed kind of value, a list of named rules that each pair
' an expression with a localized error message, and the markup that displays an error. JsRule
' reduces a Rule to a single culture. It reads the message through GetValue and substitutes a
' fixed English prompt when the result is empty. Render writes a hidden wrapper that holds an
' error image and a text span.
Imports zenleTro.WebElement.Common

Namespace WebElement.DataType

    <Serializable()>
    Public Class Validator

        ''' <summary>
        ''' This enum is stored as a Short. The value chosen in the constructor cannot change later
        ''' because ElementTypeValue has no setter.
        ''' </summary>
        Public Enum TypeValueToValidate As Short
            Text = 0
            [Bool] = 1
        End Enum

        Private _Rules As List(Of Rule)
        Public Property Rules As List(Of Rule)
            Get
                ' The list is created on first read, so callers can add rules without setting it
                ' up first.
                If _Rules Is Nothing Then
                    _Rules = New List(Of Rule)
                End If
                Return _Rules
            End Get
            Set(value As List(Of Rule))
                _Rules = value
            End Set
        End Property

        Private _ElementTypeValue As TypeValueToValidate
        Public ReadOnly Property ElementTypeValue As TypeValueToValidate
            Get
                Return _ElementTypeValue
            End Get
        End Property

        Public Sub New(typeToValidate As TypeValueToValidate)
            _ElementTypeValue = typeToValidate
        End Sub

        Public Overrides Function ToString() As String
            Return My.Resources.Text.WebElement._0031
        End Function

        Public Sub Render(writer As HtmlWriter, errorLink As String, errorImgClass As String, errorTextClass As String, style As String)

            ' Two spans are opened here and closed by the two WriteEndTag calls at the end. Any
            ' element added must keep that nesting balanced.
            writer.WriteOpenTag("span")
            writer.WriteAttribute("class", "OEErrorIcone")
            ' The caller's style comes after display:none, so a display declaration in it
            ' overrides the hidden default.
            writer.WriteAttribute("style", "display:none;" & style)
            writer.WriteCloseTag()
            ' Image :
            writer.WriteOpenTag("img")
            writer.WriteAttribute("class", errorImgClass)
            writer.WriteAttribute("style", "vertical-align:middle;")
            writer.WriteAttribute("src", errorLink)
            ' Empty alt text marks the icon as decorative.
            writer.WriteAttribute("alt", "")
            writer.WriteSelfCloseTag()
            ' Text
            writer.WriteOpenTag("span")
            writer.WriteAttribute("class", errorTextClass)
            writer.WriteAttribute("style", "display : inline-block")
            writer.WriteCloseTag()
            writer.WriteNonBreakingSpace()
            writer.WriteEndTag("span", False)

            writer.WriteEndTag("span", False)

        End Sub

        <Serializable()>
        Public Class Rule

            Public Sub New(name As String, expression As String, msgError As LocalizableString)
                _Name = name
                _Expression = expression
                _MsgError = msgError
            End Sub

            Private _Name As String
            Public Property Name As String
                Get
                    Return _Name
                End Get
                Set(value As String)
                    _Name = value
                End Set
            End Property

            Private _Expression As String
            Public Property Expression As String
                Get
                    Return _Expression
                End Get
                Set(value As String)
                    _Expression = value
                End Set
            End Property

            Private _MsgError As LocalizableString
            Public Property MsgError As LocalizableString
                Get
                    ' When no message is set, a default built from resource text is stored, so
                    ' later reads return the same instance.
                    If _MsgError Is Nothing Then
                        _MsgError = New LocalizableString(My.Resources.Text.Other._0027)
                    End If
                    Return _MsgError
                End Get
                Set(value As LocalizableString)
                    _MsgError = value
                End Set
            End Property

            Public Overrides Function ToString() As String
                Return Name
            End Function

        End Class


        <Serializable()>
        Friend NotInheritable Class JsRule

            Public Sub New(culture As String, rule As Rule)
                ' GetValue falls back to DEFAULT and then to an empty string. The MsgError getter
                ' turns an empty result into the fixed prompt.
                _MsgError = rule.MsgError.GetValue(culture)
                _Expression = rule.Expression
            End Sub

            Private _MsgError As String
            Public Property MsgError As String
                Get
                    If String.IsNullOrEmpty(_MsgError) Then
                        Return "Please configure your error message."
                    Else
                        Return _MsgError
                    End If
                End Get
                Set(value As String)
                    _MsgError = value
                End Set
            End Property

            Private _Expression As String
            Public Property Expression As String
                Get
                    Return _Expression
                End Get
                Set(value As String)
                    _Expression = value
                End Set
            End Property


        End Class




    End Class

End Namespace
