' Converts between CssColor values and CSS color text for property editing. Parsing accepts
' rgb(...) or rgba(...) with three or four comma-separated parts. Any other text goes to
' ColorTranslator.FromHtml. A part that fails to parse is skipped silently, keeping the CssColor
' defaults. Writing produces rgba(...) when Opacity is set and a lowercase HTML color otherwise.
Imports System.ComponentModel
Imports System.Globalization
Imports zenleTro.WebElement.StylesManager.CssItems

Public Class TConvCssColor2
    Inherits ExpandableObjectConverter

    Public Overrides Function CanConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal destinationType As System.Type) As Boolean
        If destinationType Is GetType(String) Then
            Return True
        End If
        Return MyBase.CanConvertTo(context, destinationType)
    End Function

    Public Overrides Function CanConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal sourceType As System.Type) As Boolean
        If sourceType Is GetType(String) Then
            Return True
        End If
        Return MyBase.CanConvertFrom(context, sourceType)
    End Function
    
    Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object

        ' Both null and empty text yield a default CssColor rather than failing.
        If value Is Nothing Then
            Return New CssColor()
        End If

        If TypeOf (value) Is String Then
            Dim ValString As String = value

            If String.IsNullOrEmpty(ValString) Then
                Return New CssColor()
            Else
                Dim Ret As New CssColor()

                ' Trimming and lowercasing let "RGB(" and padded text match the prefix test below.
                ValString = ValString.Trim().ToLower()

                If ValString.StartsWith("rgb") Then
                    Dim Start As Integer = ValString.IndexOf("(") + 1
                    Dim Eind As Integer = ValString.IndexOf(")")

                    ' Needs "(" followed later by ")", with something between them; otherwise the
                    ' default CssColor is returned.
                    If Start > 0 And Eind > Start Then

                        Dim Members() As String = ValString.Substring(Start, Eind - Start).Split(CChar(","))
                        If Members.Length >= 3 Then
                            Try
                                ' Non-numeric parts or values above 255 throw, and the throw is
                                ' caught, leaving Color unset.
                                Ret.Color = Color.FromArgb(Convert.ToInt32(Members(0)), Convert.ToInt32(Members(1)), Convert.ToInt32(Members(2)))
                            Catch ex As Exception

                            End Try

                            If Members.Length = 4 Then
                                Try
                                    ' The alpha is read with invariant culture, so "." is the
                                    ' separator: "rgba(10, 20, 30, 0.5)" gives 0.5 * 100 = 50.
                                    Ret.Opacity = Convert.ToInt32(Convert.ToDecimal(Members(3), CultureInfo.InvariantCulture) * 100)
                                Catch ex As Exception

                                End Try
                            End If
                        End If
                    End If
                Else
                    Try
                        ' This branch handles hex and named colors.
                        Ret.Color = ColorTranslator.FromHtml(value)
                    Catch ex As Exception

                    End Try
                End If

                Return Ret
            End If
        End If

        Return MyBase.ConvertFrom(context, culture, value)

    End Function

    Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
        If value Is Nothing Then
            Return String.Empty
        End If

        If destinationType Is GetType(System.String) Then
            Dim CssItem As CssColor = value
            If Not CssItem.Color.IsEmpty Then
                Dim Ret As String = String.Empty

                If CssItem.Opacity IsNot Nothing Then
                    ' Opacity 50 becomes 0.5, and commas become dots so decimal-comma cultures
                    ' still write valid CSS, e.g. "rgba(255, 0, 0, 0.5)".
                    Dim textOpacity As String = (CssItem.Opacity / 100).ToString().Replace(",", ".")
                    Ret = String.Format("rgba({0}, {1}, {2}, {3})", CssItem.Color.R, CssItem.Color.G, CssItem.Color.B, textOpacity)
                Else
                    Ret = ColorTranslator.ToHtml(CssItem.Color).ToLower()
                End If

                Return Ret
            Else
                ' An empty Color writes empty text, which ConvertFrom reads back as a default
                ' CssColor.
                Return String.Empty
            End If
        End If

        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function


End Class
