' Lets the user edit a tracking script in a dialog and hands it back through Script without its
' script tags. Edits set Modified, which the closing handler checks before asking whether to keep
' the changes. Both the OK button and a confirmed close go through GetScript, which rejects empty
' text.
Imports System.Windows.Forms
Imports zenleTro.Modules.ModMsgBox

Namespace WEGoogle.Editors.Form
Public Class FrmGoogleAnalytics

    Sub New(ByVal valueScript As String)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Inicializa cualquier inicialización requerida después de la llamada a InitializeComponent().
        scriptArea.Text = valueScript

    End Sub

#Region "Propiedades"

    Public Property Script As String
    ''' <summary>
    ''' Set by any edit; both buttons clear it before closing so the closing prompt is skipped.
    ''' </summary>
    Private Property Modified As Boolean

#End Region

#Region "Métodos"

    ' obtiene el script nuevo eliminando todo lo que no es necesario
    Private Function GetScript() As Boolean
        Script = scriptArea.Text

        If String.IsNullOrEmpty(Script) Then
            OEMsgBox(My.Resources.Text.formAndConverter._FC001, 0, "")
            Return False
        End If

        ' Removal is exact and case-sensitive, so a tag written any other way stays in Script.
        Script = Replace(Script, "<script type=""text/javascript"">", "")
        Script = Replace(Script, "</script>", "")

        Return True
    End Function

#End Region

#Region "Eventos"

#Region "Propiedades"

    Private Sub ScriptArea_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles scriptArea.EditValueChanged
        Modified = True
    End Sub

#End Region

    Private Sub FrmGoogleAnalystics_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Not Modified Then Exit Sub

        ' Closes not started by the user skip the prompt and discard edits.
        If e.CloseReason <> CloseReason.UserClosing Then Exit Sub

        Dim result As MsgBoxReturn = OEMsgBox(My.Resources.Text.formAndConverter._FC003, 3, "")

        If result = 6 Then
            If GetScript() Then
                Me.DialogResult = DialogResult.OK
            Else
                ' Empty text cancels the close so the user can correct it.
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub LinkGoogleAnalytics_Click(ByVal sender As Object, ByVal e As EventArgs) Handles linkGoogleAnalytics.Click
        Process.Start("http://google.com/analytics")
    End Sub

    Private Sub Btn_ok_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_ok.Click
        Modified = False

        If Not GetScript() Then Exit Sub

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Btn_cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_cancel.Click
        Modified = False

        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

End Class
End Namespace
