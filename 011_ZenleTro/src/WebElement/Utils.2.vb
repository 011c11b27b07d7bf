' Shared helpers for the editor and its property grid. The editor path functions choose the
' HTMLEdit2 folders when Chromium is active and the HTMLEdit folders otherwise, then turn the path
' into a file URI through PathToUri. There are also thin wrappers around Newtonsoft JSON, a
' query-string value reader, and a lookup of the culture that applies to an object being edited.
Namespace WebElement
Public Class Utils
#Region "Path Editor"
    ''' <summary>
    ''' Return the path of the file on the local system
    ''' </summary>
    Public Shared Function EditorModCSSPath() As String
        Dim FileJS As String
        ' The flag picks the folder set. The same check appears in EditorModCSSPath,
        ' EditorModJSPath and HTMLEditPath, so all three always point into the same editor folder.
        If Tools.Common.ActiveChromium Then
            FileJS = Tools.Path.CombinePath(System.Windows.Forms.Application.StartupPath, "HTMLEdit2/css", "/"c)
        Else
            FileJS = Tools.Path.CombinePath(System.Windows.Forms.Application.StartupPath, "HTMLEdit/css", "/"c)
        End If
        Return PathToUri(FileJS)
    End Function

    ''' <summary>
    ''' Return the path of the file on the local system
    ''' </summary>
    Public Shared Function EditorModJSPath() As String
        Dim FileJS As String
        If Tools.Common.ActiveChromium Then
            FileJS = Tools.Path.CombinePath(System.Windows.Forms.Application.StartupPath, "HTMLEdit2/js", "/"c)
        Else
            FileJS = Tools.Path.CombinePath(System.Windows.Forms.Application.StartupPath, "HTMLEdit/js", "/"c)
        End If
        Return PathToUri(FileJS)
    End Function

    ''' <summary>
    ''' Return the path of the file on the local system
    ''' </summary>
    Public Shared Function HTMLEditPath() As String
        Dim FileJS As String
        If Tools.Common.ActiveChromium Then
            FileJS = Tools.Path.CombinePath(System.Windows.Forms.Application.StartupPath, "HTMLEdit2", "/"c)
        Else
            FileJS = Tools.Path.CombinePath(System.Windows.Forms.Application.StartupPath, "HTMLEdit", "/"c)
        End If
        Return PathToUri(FileJS)
    End Function
#End Region

    Friend Shared Function PathToUri(ByVal Path As String) As String
        Dim Uri As String = Path
        Uri = "file:///" & Uri
        Uri = Uri.Replace("\", "/")
        If Uri.EndsWith("/") Then Uri = Uri.Substring(0, Uri.Length - 1)

        Return Uri
    End Function

    Friend Shared Function ElementsPath() As String
        Return System.Windows.Forms.Application.StartupPath & "\" & "ElementsLibrary"
    End Function

#Region " JsonSerialize / Deserialize "

    Friend Shared Function JsonSerializer(ByVal Value As Object) As String
        Return Newtonsoft.Json.JavaScriptConvert.SerializeObject(Value)
    End Function

    ''' <summary>
    ''' On any deserialization error, the exception is passed to OEBug.Capture and Nothing is
    ''' returned. Callers must therefore treat Nothing as a failed or invalid input.
    ''' </summary>
    Friend Shared Function JsonDeSerializer(ByVal Value As String, ByVal Type As System.Type) As Object
        Dim Result As Object = Nothing
        Try
            Result = Newtonsoft.Json.JavaScriptConvert.DeserializeObject(Value, Type)
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
            Result = Nothing
        End Try

        Return Result
    End Function

#End Region

#Region " Url "

    ''' <summary>
    ''' Returns the text between "Param=" and the next "&amp;", or up to the end of the URL. For Url
    ''' "page?id=5&amp;x=1" and Param "id", ValStart is 5+2+1=8, the "&amp;" is at 9, and the result
    ''' is "5". Nothing is returned when Param does not occur in the URL.
    ''' </summary>
    Public Shared Function GetUrlParamValue(ByVal Url As String, ByVal Param As String) As String
        If Url.Contains(Param) = False Then Return Nothing

        Dim ValStart As Integer = Url.IndexOf(Param & "=") + Param.Length + 1
        Dim ValEnd As Integer = Url.IndexOf("&", ValStart)
        ' IndexOf returns -1 when no "&" follows, so the last parameter reads up to the end of the
        ' URL.
        If ValEnd <= 0 Then ValEnd = Url.Length

        Return Url.Substring(ValStart, ValEnd - ValStart)
    End Function

#End Region

#Region " Properties Grid Value Page Culture "
    ''' <summary>
    ''' Picks the culture in this order. An ElementBase instance uses its page's culture, or Nothing
    ''' if it has no page. A Page instance uses its own culture. Any other instance uses the page of
    ''' the open page editor, or Nothing when no editor form is current.
    ''' </summary>
    Public Shared Function GetPageCultureContext(ByVal context As System.ComponentModel.ITypeDescriptorContext) As String
        If TypeOf context.Instance Is Elements.ElementBase Then
            If CType(context.Instance, Elements.ElementBase).Page Is Nothing Then Return Nothing
            Return CType(context.Instance, Elements.ElementBase).Page.Culture
        End If
        If TypeOf context.Instance Is Page Then
            Return CType(context.Instance, Page).Culture
        End If

        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return Nothing
        Return BaseForm.CurrentFrmPageEdit.PageConnection.Page.Culture
    End Function
#End Region

End Class
End Namespace
