' Shared helpers for the HTML editor: they build file URIs to the editor's CSS and JS folders,
' wrap Newtonsoft JSON calls so failures are captured and yield Nothing, read one parameter from a
' URL and find the culture of the page being edited. The folder helpers pass every path through
' PathToUri.
Imports System.Text.RegularExpressions
Imports System.IO

Namespace WebElement
    Public Class Utils
        Public Shared Function EditorModCSSPath() As String
            Dim Path As String
            ' With a debugger attached the folder comes from the project tree instead of the
            ' startup folder.
            If Debugger.IsAttached Then
                Path = zenleTro.Tools.Path.CombinePath(zenleTro.Tools.Path.GetVSSProjectPath(), "HTMLEdit/css", "/"c)
                If Not IO.Directory.Exists(Path) Then
                    ' The message is only a warning; the URI is still built and returned.
                    zenleTro.Modules.ModMsgBox.OEMsgBox("Ajouter le chemin du projet dans Utils.EditorModCSSPath", zenleTro.Modules.ModMsgBox.MsgBoxType.Critique, "")
                End If
            Else
                Path = zenleTro.Tools.Path.CombinePath(Application.StartupPath, "HTMLEdit/css", "/"c)
            End If


            Return PathToUri(Path)
        End Function
        Public Shared Function EditorModJSPath() As String
            Dim Path As String
            If Debugger.IsAttached Then
                Path = zenleTro.Tools.Path.CombinePath(zenleTro.Tools.Path.GetVSSProjectPath(), "HTMLEdit/js", "/"c)
            Else
                Path = zenleTro.Tools.Path.CombinePath(Application.StartupPath, "HTMLEdit/js", "/"c)
            End If

            Return PathToUri(Path)
        End Function

        Public Shared Function HTMLEditPath(Optional ToUri As Boolean = True) As String
            Dim Path As String = zenleTro.Tools.Path.CombinePath(Application.StartupPath, "HTMLEdit", "/"c)
            If ToUri Then
                Return PathToUri(Path)
            Else
                Return Path
            End If
        End Function

        Friend Shared Function PathToUri(path As String) As String
            Dim p As String = path
            p = "file:///" & p
            p = p.Replace("\", "/")
            If p.EndsWith("/") Then p = p.Substring(0, p.Length - 1)
            Return p
        End Function

        Friend Shared Function ElementsPath() As String
            Return Application.StartupPath & "\ElementsLibrary"
        End Function

        ''' <summary>
        ''' Any serialization error is captured and Nothing is returned, so callers must check for
        ''' Nothing.
        ''' </summary>
        Friend Shared Function JsonSerializer(value As Object) As String

            Try
                Return Newtonsoft.Json.JavaScriptConvert.SerializeObject(value)
            Catch ex As Exception
                OEBug.Capture(ex, False, False, "")
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Without a type the JSON is read untyped; errors are captured and yield Nothing.
        ''' </summary>
        Friend Shared Function JsonDeSerializer(value As String, Optional type As Type = Nothing) As Object
            Try
                If type Is Nothing Then
                    Return Newtonsoft.Json.JavaScriptConvert.DeserializeObject(value)
                Else
                    Return Newtonsoft.Json.JavaScriptConvert.DeserializeObject(value, type)
                End If
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Worked example: for "a.htm?id=5&amp;x=1" and "id", DebPos is 6 + 2 + 1 = 9 and FinPos is
        ''' 10, giving "5"; if the parameter is absent the result is Nothing.
        ''' </summary>
        Public Shared Function GetUrlParamValue(url As String, param As String) As String
            If Not url.Contains(param & "=") Then Return Nothing
            Dim DebPos As Integer = url.IndexOf(param & "=") + param.Length + 1
            Dim FinPos As Integer = url.IndexOf("&", DebPos)
            ' IndexOf gives -1 when no "&" follows, so the value runs to the end of the URL.
            If FinPos <= 0 Then FinPos = url.Length
            Return url.Substring(DebPos, FinPos - DebPos)
        End Function

        ''' <summary>
        ''' Checks in order: an element's page, then a page itself, then the page open in the
        ''' current edit form; an element with no page, or no form open, gives Nothing.
        ''' </summary>
        Public Shared Function GetPageCultureContext(context As System.ComponentModel.ITypeDescriptorContext) As String

            If TypeOf context.Instance Is Elements.ElementBase Then
                If DirectCast(context.Instance, Elements.ElementBase).Page Is Nothing Then Return Nothing
                Return DirectCast(context.Instance, Elements.ElementBase).Page.Culture

            ElseIf TypeOf context.Instance Is Page Then
                Return DirectCast(context.Instance, Page).Culture
            Else
                If BaseForm.CurrentFrmPageEdit IsNot Nothing Then
                    Return BaseForm.CurrentFrmPageEdit.PageConnection.Page.Culture
                Else
                    Return Nothing
                End If
            End If
        End Function
    End Class


End Namespace
