<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEditObject
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEditObject))
        Me.CtlProperty = New ElementGeneric.Controls.CtlListOf()
        Me.SuspendLayout()
        '
        'CtlProperty
        '
        resources.ApplyResources(Me.CtlProperty, "CtlProperty")
        Me.CtlProperty.Name = "CtlProperty"
        '
        'FrmEditObject
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CtlProperty)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmEditObject"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtlProperty As Controls.CtlListOf
End Class
