' Holds one named client-side script or style fragment with its type and page position. The full
' constructor strips the wrapping tags so that only the body is stored. The key name is fixed at
' construction, while the type, the text and the position can be changed later. Text assigned
' through the Script property is stored exactly as given, without that stripping.
Namespace WebElement.Common
    <Serializable()> _
    Public Class ScriptBlock
        Public Sub New(ByVal KeyName As String, ByVal Type As EnuScriptType, ByVal Script As String, ByVal Position As EnuScriptPosition)
            _KeyName = KeyName
            _Type = Type
            _Script = ClearScript(Type, Script)
            _Position = Position
        End Sub
        Public Sub New(ByVal KeyName As String)
            _KeyName = KeyName
        End Sub

        ''' <summary>
        ''' A Nothing script gives Nothing. For PHP, every "&lt;?php" and every "?&gt;" is removed
        ''' with a case-sensitive match. Types other than Javascript, Css and Php pass through
        ''' unchanged.
        ''' </summary>
        Private Function ClearScript(ByVal Type As EnuScriptType, ByVal Script As String) As String
            If Script Is Nothing Then Exit Function

            Select Case Type
                Case EnuScriptType.Javascript
                    Return ClearBalise(Script, "script")
                Case EnuScriptType.Css
                    Return ClearBalise(Script, "style")
                Case EnuScriptType.Php
                    Script = Script.Replace("<?php", "")
                    Return Script.Replace("?>", "")
                Case Else : Return Script
            End Select
        End Function

        ''' <summary>
        ''' Cuts the first opening tag, matched without regard to case, from "&lt;" through the next
        ''' "&gt;", so its attributes go with it. It then removes every closing tag, also regardless
        ''' of case. For example, "&lt;SCRIPT type='text/javascript'&gt;run();&lt;/script&gt;"
        ''' becomes "run();".
        ''' </summary>
        Private Function ClearBalise(ByVal Script As String, ByVal BaliseName As String) As String
            Dim Ind As Integer
            Ind = Script.IndexOf("<" + BaliseName, 0, StringComparison.OrdinalIgnoreCase)
            If Ind > -1 Then Script = Script.Remove(Ind, Script.IndexOf(">", Ind) - Ind + 1)
            Return Replace(Script, "</" + BaliseName + ">", "", , , CompareMethod.Text)
        End Function

        Private _KeyName As String
        Public ReadOnly Property KeyName() As String
            Get
                Return _KeyName
            End Get
        End Property

        Private _Type As EnuScriptType
        Public Property Type() As EnuScriptType
            Get
                Return _Type
            End Get
            Set(ByVal value As EnuScriptType)
                _Type = value
            End Set
        End Property
        Private _Script As String
        Public Property Script() As String
            Get
                Return _Script
            End Get
            Set(ByVal value As String)
                _Script = value
            End Set
        End Property

        Private _Position As EnuScriptPosition
        Public Property Position() As EnuScriptPosition
            Get
                Return _Position
            End Get
            Set(ByVal value As EnuScriptPosition)
                _Position = value
            End Set
        End Property
    End Class
End Namespace
