' Edits the free-script text of an HTML command on a clone, so the caller's object stays unchanged
' and the result is read from HtCde after an OK result. Load fills the memo, edits set Modified,
' and OK, or Yes at a user close with pending edits, writes the memo back through Save.
Imports ZenleTro.WebElement.HtAccess
Imports ZenleTro.Modules.ModMsgBox

Namespace Forms
    Friend NotInheritable Class FrmHtFreeScript
        Private Property Modified As Boolean

#Region "html Command"
        Friend ReadOnly Property HtCde() As HtCdeFreeScript
            Get
                Return _HtCde
            End Get
        End Property
        Private _HtCde As HtCdeFreeScript
        ''' <remarks>Crée un clone de la commande</remarks>
        Public Overloads Function ShowDialog(ByVal PHtCde As HtCommand) As System.Windows.Forms.DialogResult
            'Clone la commande pour ne pas modifier l'objet
            _HtCde = CType(Serialization.Clone(Of HtCommand)(PHtCde), HtCdeFreeScript)
            Return MyBase.ShowDialog()
        End Function
#End Region


        Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
            DialogResult = Windows.Forms.DialogResult.Cancel
        End Sub
        Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
            Save()
            DialogResult = Windows.Forms.DialogResult.OK
        End Sub

        Private Sub Save()
            If HtCde Is Nothing Then
                ' When no command was supplied, a new one is built from the memo text, so HtCde is
                ' set after OK.
                _HtCde = New HtCdeFreeScript(MemoScript.Text)
            Else
                HtCde.FreeScript = MemoScript.Text
            End If
        End Sub

        Private Sub FrmHtFreeScript_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
            'Ne teste que si évènement de fermeture de fenêtre par user
            If e.CloseReason <> CloseReason.UserClosing Then Exit Sub
            If Not Modified Then Exit Sub
            ' Answering No leaves DialogResult unset, so the edits are dropped. The form still
            ' closes because e.Cancel is never set.
            Select Case OEMsgBox(My.Resources.Text.MsgBox._0129, MsgBoxType.Question_YesNo, "") 'Propriétés modifiées voulez vous les appliquer ?
                Case Modules.ModMsgBox.MsgBoxReturn.Yes
                    Save()
                    DialogResult = System.Windows.Forms.DialogResult.OK
            End Select
        End Sub

#Region "Chargement de la commande"
        Private Sub FrmHtFreeScript_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            If HtCde Is Nothing Then Exit Sub
            Me.MemoScript.Text = HtCde.FreeScript
            ' Reset after filling the memo, since that assignment raises EditValueChanged and
            ' would otherwise mark an untouched script as modified.
            Modified = False
        End Sub

        Private Sub MemoScript_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MemoScript.EditValueChanged
            Modified = True
        End Sub
#End Region

    End Class

End Namespace
