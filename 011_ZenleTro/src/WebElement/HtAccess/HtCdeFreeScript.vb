' Holds a block of .htaccess text entered as is and renders it under a "#FreeScript" marker line.
' Reading FreeScript and calling Render both pass through AutoRepairScript first. That method
' tries its repair once per instance: it wraps a known pair of Header set lines in IfDefine and
' IfModule mod_headers.c blocks, so those lines apply only when mod_headers is loaded. The
' _UpdatesDone list records which repairs have already been tried.
Namespace WebElement.HtAccess

    <Serializable>
    Public NotInheritable Class HtCdeFreeScript
        Inherits HtCommand

        Private _FreeScript As String
        Friend Property FreeScript() As String
            Get
                AutoRepairScript()
                Return _FreeScript
            End Get
            Set(ByVal value As String)
                _FreeScript = value
                ' The setter flags the command as changed, as the constructor does for the initial
                ' text.
                IsUpdate = True
            End Set
        End Property


        Public Sub New(script As String)
            Type = EnuType.FreeScript
            Title = My.Resources.Text.Control._0150
            ' Writes the field directly, so the repair does not run at construction but on the
            ' first read or render.
            _FreeScript = script
            IsUpdate = True
        End Sub


        Friend Overrides Sub Dispose()
            _FreeScript = Nothing
            MyBase.Dispose()
        End Sub


        Public Overrides Function ToString() As String
            ' Shows at most the first 30 characters as a short label.
            Return Left(_FreeScript, 30)
        End Function


        Private _UpdatesDone As List(Of String)
        ''' <summary>
        ''' Returns False and records the ID on the first call for a given ID, and True on every
        ''' later call. AutoRepairScript relies on this to attempt each repair at most once per
        ''' instance.
        ''' </summary>
        Private Function GetSetUpdateDone(updateID As String) As Boolean
            If _UpdatesDone Is Nothing Then
                _UpdatesDone = New List(Of String)
            End If
            If _UpdatesDone.Contains(updateID) Then
                Return True
            End If
            _UpdatesDone.Add(updateID)
            Return False
        End Function

        Private Sub AutoRepairScript()
            Dim updateId As String = "HEADERSET"
            If GetSetUpdateDone(updateId) = False Then
                If Not String.IsNullOrEmpty(_FreeScript) Then
                    Dim headerCacheControl As String = "Header set Cache-Control ""private, max-age=0, must-revalidate"""
                    Dim headerXUACompatible As String = "Header set X-UA-Compatible ""IE=8; IE=9; IE=10"""
                    Dim startIfDef As String = "<IfDefine"

                    Dim refScript As String = _FreeScript
                    ' The repair applies only when both header lines are present and no
                    ' "<IfDefine" appears anywhere, so text that is already wrapped is never
                    ' wrapped twice.
                    If refScript.Contains(headerCacheControl) AndAlso refScript.Contains(headerXUACompatible) AndAlso Not refScript.Contains(startIfDef) Then
                        'Everything matches, we repair the script
                        Dim minStartIndex As Integer = refScript.IndexOf(headerCacheControl)
                        Dim maxEndIndex As Integer = refScript.IndexOf(headerXUACompatible)
                        ' maxEndEndIndex becomes the last character of the X-UA-Compatible line:
                        ' if the line break after it starts at index 100, the value is 99. With no
                        ' line break after it, the slice runs to the end of the text.
                        Dim maxEndEndIndex As Integer = refScript.IndexOf(vbNewLine, maxEndIndex)
                        If maxEndEndIndex < 0 Then
                            maxEndEndIndex = refScript.Length - 1
                        Else
                            maxEndEndIndex -= 1
                        End If

                        'New text added
                        Dim PartText As String
                        ' The slice runs from the start of the Cache-Control line through the end
                        ' of the X-UA-Compatible line, including anything between them, and sits
                        ' inside the two wrapper blocks, each tag on its own line.
                        PartText = String.Format("<IfDefine IfModule>{0}<IfModule mod_headers.c>{0}{1}{0}</IfModule>{0}</IfDefine>{0}", vbNewLine, refScript.Substring(minStartIndex, maxEndEndIndex - minStartIndex + 1))

                        'Assembling the final string
                        _FreeScript = refScript.Substring(0, minStartIndex) & PartText
                        ' Appends the remaining text, starting with the line break that followed
                        ' the moved lines; this is skipped when those lines ended the text.
                        If maxEndEndIndex + 1 < refScript.Length Then
                            _FreeScript &= refScript.Substring(maxEndEndIndex + 1)
                        End If
                    End If
                End If
            End If
        End Sub
        Friend Overrides Function Render() As String
            AutoRepairScript()
            Return vbNewLine & "#FreeScript" & vbNewLine & _FreeScript & vbNewLine
        End Function
    End Class

End Namespace
