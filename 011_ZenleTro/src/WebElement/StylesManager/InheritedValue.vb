' Holds a style value taken from another media or model, together with the media key and model
' name it came from, and turns it into tooltip text and CSS text for display. ToCss chooses a
' conversion by the runtime type of the value and caches the result. The value cannot change after
' construction, so the cache is never reset.
Imports zenleTro.WebElement.StylesManager.CssItems.Converter
Imports zenleTro.WebElement.Common

Namespace WebElement.StylesManager

    Public Class InheritedValue

        Private _ModelName As String
        Private _MediaKey As String
        Private _Value As Object
        Private _Css As String

        Sub New(value As Object, mediaKey As String, modelName As String)
            _Value = value
            _Css = Nothing
            _ModelName = modelName
            _MediaKey = mediaKey
        End Sub

        Public ReadOnly Property Value As Object
            Get
                Return _Value
            End Get
        End Property

        Public ReadOnly Property MediaKey As String
            Get
                Return _MediaKey
            End Get
        End Property

        Public ReadOnly Property ModelName As String
            Get
                Return _ModelName
            End Get
        End Property

        ''' <summary>
        ''' Looks up the media by key and shows its full name. When a model name is present, a model
        ''' line is placed before the media line.
        ''' </summary>
        Public Function TooltipText() As String
            Dim media = MediaQueryTools.FindMediaQuery(MediaKey)
            If String.IsNullOrEmpty(ModelName) Then
                Return String.Format("Média : {0}", media.FullName)
            Else
                Return String.Format("Modèle : {0}{1}Média : {2}", "DEFAULT", vbNewLine, media.FullName)
            End If
        End Function

        ''' <summary>
        ''' Strings and integers are used as text, CssBaseChildren render themselves, other objects
        ''' use the TypeConverter named on their type, and Nothing becomes an empty string. An
        ''' object with no converter attribute leaves the cache as Nothing, so the conversion is
        ''' retried on every call and Nothing is returned.
        ''' </summary>
        Public Function ToCss() As String
            If _Css Is Nothing Then
                If TypeOf Value Is String Then
                    _Css = CStr(Value)
                ElseIf TypeOf Value Is Integer Then
                    _Css = CStr(Value)
                ElseIf TypeOf Value Is CssBaseChildren Then
                    _Css = DirectCast(Value, CssBaseChildren).ToCss
                ElseIf Value IsNot Nothing Then
                    Dim RegisttationAtts() As Object
                    RegisttationAtts = Value.GetType.GetCustomAttributes(GetType(System.ComponentModel.TypeConverterAttribute), True)
                    If RegisttationAtts.Length > 0 Then
                        Dim V2 As ComponentModel.TypeConverter
                        ' The converter is built by reflection from the attribute's type name and
                        ' used once for this conversion.
                        V2 = CType(Activator.CreateInstance(Type.GetType(DirectCast(RegisttationAtts(0), ComponentModel.TypeConverterAttribute).ConverterTypeName)), ComponentModel.TypeConverter)
                        _Css = V2.ConvertToString(Value)
                    End If
                Else
                    _Css = String.Empty
                End If
            End If
            Return _Css
        End Function

    End Class

End Namespace
