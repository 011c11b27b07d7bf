Imports zenleTro.WebElement.Editors.Control
Imports zenleTro.WebElement.Elements
Imports zenleTro.Modules
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports zenleTro.WebElement.Objects
Imports DevExpress.XtraTreeList.Nodes

Namespace WebElement.Editors.Form
Friend NotInheritable Class FrmEditListOf

    Public Sub New(ByVal formName As String, ByVal element As ElementBase, ByVal startObj As Object)
        ' Permet la création de l'interface graphique avec l'éditeur (Required by Windows Form Designer)
        Call Me.InitializeComponent()
        Me.Text = formName

        ' Permet de charger les informations dans l'affichage objet
        Me.CtlEditListOf.Element = element
        Me.CtlEditListOf.StartObj = startObj

        ' Défini la réponse par défaut
        Me.DialogResult = DialogResult.None
    End Sub

    ''' <summary>
    ''' Only closes started by the user are checked. While data is loading, the close is cancelled.
    ''' The unsaved-changes prompt appears only if no button has already set a result.
    ''' </summary>
    Private Sub FrmListOfObj_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Ferme l'interface graphique si la fermeture semble provenir de l'utilisateur
        If e.CloseReason = CloseReason.UserClosing Then
            ' Bloc de vérification si une opération est en cours ou non de chargement;
            If Me.CtlEditListOf.IsLockForDataLoad = True Then
                ' L'utilisateur tente de fermer l'interface graphique alors qu'une opération est en cours
                ' On considère donc que le formulaire est encore actif et que la demande provient d'une erreur de manipulation
                e.Cancel = True

            ElseIf Me.DialogResult = DialogResult.None Then
                ' Aucune opération n'est en cours, on vérifie sir le contenu a été modifié
                If Me.CtlEditListOf.IsUpdated Then
                    ' Yes returns OK so the caller keeps the edits, and any other answer returns
                    ' Cancel.
                    If ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0164, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.Yes Then
                        Me.DialogResult = DialogResult.OK
                    Else
                        Me.DialogResult = DialogResult.Cancel
                    End If
                Else
                    ' Le contenu n'a pas été modifié, on considère donc une annulation (aucune modification à valider)
                    Me.DialogResult = DialogResult.Cancel
                End If
            End If
        End If
    End Sub

    Private Sub FrmListOfObj_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' This replaces the title given to the constructor with the name from the edit
        ' configuration.
        Me.Text = Me.CtlEditListOf.GetEditConfig.FormName
    End Sub

    Private Sub Btn_cancel_Click(sender As Object, e As EventArgs) Handles Btn_cancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        ' This is set before closing so FormClosing skips the prompt. A data load still in
        ' progress still blocks the close.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
