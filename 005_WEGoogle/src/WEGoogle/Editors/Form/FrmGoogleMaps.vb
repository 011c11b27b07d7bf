' Dialog that takes a map embed iframe snippet, checks it and stretches its size to fill its
' container. The constructor puts the given text in the editor. On OK, or on a confirmed close
' after edits, GetScript validates the text, rewrites its height and width, and stores the result
' in _Script. The caller reads that result through Script after a DialogResult of OK. The Modified
' flag, set by any edit, decides whether closing asks to keep changes.
Namespace WEGoogle.Editors.Form
Public Class FrmGoogleMaps
    Private _Modified As Boolean
    Private _Script As String

    Public Sub New(ByVal valueScript As String)
        InitializeComponent()
        GoogleMapsScript.Text = valueScript
    End Sub

    Public Property Script() As String
        Get
            Return _Script
        End Get
        Set(ByVal value As String)
            _Script = value
        End Set
    End Property

    Private Property Modified() As Boolean
        Get
            Return _Modified
        End Get
        Set(ByVal value As Boolean)
            _Modified = value
        End Set
    End Property

    Private Sub ChangeWidth()
        ' Matches a space, then width=, then a double-quoted run of digits, so ` width="600"`
        ' becomes ` width="100%"`, while an unquoted width=600 or a percentage is left as it is.
        Dim RegularExpression As New System.Text.RegularExpressions.Regex(Chr(32) & "width=" & Chr(34) & "\d*" & Chr(34))
        _Script = RegularExpression.Replace(_Script, " width=" & Chr(34) & "100%" & Chr(34))
    End Sub

    Private Sub ChangeHeight()
        Dim RegularExpression As New System.Text.RegularExpressions.Regex(Chr(32) & "height=" & Chr(34) & "\d*" & Chr(34))
        _Script = RegularExpression.Replace(_Script, " height=" & Chr(34) & "100%" & Chr(34))
    End Sub


    Private Function GetScript() As Boolean
        _Script = GoogleMapsScript.Text
        If String.IsNullOrEmpty(_Script) Then
            zenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.formAndConverter._FC001, zenleTro.Modules.ModMsgBox.MsgBoxType.Err, "")
            Return False
        ElseIf Not _Script.StartsWith("<iframe") Or Not _Script.EndsWith(">") Then
            zenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.formAndConverter._FC002, zenleTro.Modules.ModMsgBox.MsgBoxType.Err, "")
            Return False
        Else
            ChangeHeight()
            ChangeWidth()
            Return True
        End If
    End Function

    Private Sub GoogleMapsLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoogleMapsLink.Click
        Process.Start("http://google.com/maps")
    End Sub

    Private Sub GoogleMapsScript_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoogleMapsScript.EditValueChanged
        Modified = True
    End Sub

    Private Sub FrmGoogleAnalystics_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not Modified Then Exit Sub
        ' Only a close started by the user prompts. Answering Yes with invalid text cancels the
        ' close so the text can be corrected.
        If Not e.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then Exit Sub
        If zenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.formAndConverter._FC003, zenleTro.Modules.ModMsgBox.MsgBoxType.Question_YesNoCancel, "") = zenleTro.Modules.ModMsgBox.MsgBoxReturn.Yes Then
            If GetScript() Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub Btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ok.Click
        ' Cleared before Close so FormClosing does not ask again.
        Modified = False
        If Not GetScript() Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_cancel.Click
        ' Cleared for the same reason, so discarding does not trigger the keep-changes prompt.
        Modified = False
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
