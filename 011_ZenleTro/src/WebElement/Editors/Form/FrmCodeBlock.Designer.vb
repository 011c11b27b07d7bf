Namespace WebElement.Editors.Form
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCodeBlock
	Inherits DevExpress.XtraEditors.XtraForm

	'Form remplace la méthode Dispose pour nettoyer la liste des composants.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Requise par le Concepteur Windows Form
	Private components As System.ComponentModel.IContainer

	'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
	'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
	'Ne la modifiez pas à l'aide de l'éditeur de code.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCodeBlock))
		Me.CtlCodeEdit1 = New zenleTro.CtlCodeEdit()
		Me.SuspendLayout()
		'
		'CtlCodeEdit1
		'
		resources.ApplyResources(Me.CtlCodeEdit1, "CtlCodeEdit1")
		Me.CtlCodeEdit1.Name = "CtlCodeEdit1"
		Me.CtlCodeEdit1.ScriptType = WebElement.Common.EnuScriptType.Html
		'
		'FrmCodeBlock
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.CtlCodeEdit1)
		Me.MinimizeBox = False
		Me.Name = "FrmCodeBlock"
		Me.ShowInTaskbar = False
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents CtlCodeEdit1 As zenleTro.CtlCodeEdit
End Class
End Namespace
