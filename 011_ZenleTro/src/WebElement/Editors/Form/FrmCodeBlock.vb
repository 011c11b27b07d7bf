Imports ZenleTro.Modules
Imports ZenleTro.WebElement.Common

Namespace WebElement.Editors.Form

	Friend Class FrmCodeBlock

#Region "Variable"

		Friend Property CodeBlock As ZenleTro.WebElement.DataType.CodeBlock
		Friend Property Culture As String

#End Region

#Region "New"

		Public Sub New(ByVal CodeBlock As ZenleTro.WebElement.DataType.CodeBlock, ByVal Culture As String)

			' Cet appel est requis par le concepteur.
			InitializeComponent()

			' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
			Me.CodeBlock = CodeBlock
			Me.Culture = Culture

		End Sub

#End Region

#Region "Control"

		Private Sub FrmCodeBlock_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

			' Only closes started by the user show the prompt. If nothing changed, DialogResult is
			' left as it is.
			If e.CloseReason = CloseReason.UserClosing Then

				' ApplyChange runs before IsChanged and SourceCode are read.
				CtlCodeEdit1.ApplyChange()
				If CtlCodeEdit1.IsChanged Then

					Dim _Code As String = CtlCodeEdit1.SourceCode

					If ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0217, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.No Then

						Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

					Else
						' The edited text is saved under the same Culture it was loaded from.
						CodeBlock.Code.SetValue(_Code, Culture)
						Me.DialogResult = System.Windows.Forms.DialogResult.OK
					End If

				End If

			End If

		End Sub

		Private Sub FrmCodeBlock_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
			CtlCodeEdit1.CreateEditor(CodeBlock.Code.GetValue(Culture), CtlCodeEdit1.ScriptType)
		End Sub

#End Region

	End Class

End Namespace
