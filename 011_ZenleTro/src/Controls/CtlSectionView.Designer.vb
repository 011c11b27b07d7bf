Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlSectionView
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlSectionView))
        Me.SBEdit = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelBody = New System.Windows.Forms.Panel()
        Me.LabelInherited = New DevExpress.XtraEditors.LabelControl()
        Me.ToolTipController = New DevExpress.Utils.ToolTipController(Me.components)
        Me.SuspendLayout()
        '
        'SBEdit
        '
        Me.SBEdit.Appearance.ForeColor = CType(resources.GetObject("SBEdit.Appearance.ForeColor"), System.Drawing.Color)
        Me.SBEdit.Appearance.Options.UseForeColor = True
        Me.SBEdit.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.UltraFlat
        Me.SBEdit.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SBEdit, "SBEdit")
        Me.SBEdit.Name = "SBEdit"
        '
        'PanelBody
        '
        Me.PanelBody.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.PanelBody, "PanelBody")
        Me.PanelBody.Name = "PanelBody"
        '
        'LabelInherited
        '
        Me.LabelInherited.Appearance.Font = CType(resources.GetObject("LabelInherited.Appearance.Font"), System.Drawing.Font)
        Me.LabelInherited.Appearance.ForeColor = CType(resources.GetObject("LabelInherited.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.LabelInherited, "LabelInherited")
        Me.LabelInherited.Name = "LabelInherited"
        '
        'ToolTipController
        '
        Me.ToolTipController.AutoPopDelay = 7500
        Me.ToolTipController.Rounded = True
        Me.ToolTipController.RoundRadius = 5
        '
        'CtlSectionView
        '
        Me.Appearance.BackColor = CType(resources.GetObject("CtlSectionView.Appearance.BackColor"), System.Drawing.Color)
        Me.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LabelInherited)
        Me.Controls.Add(Me.PanelBody)
        Me.Controls.Add(Me.SBEdit)
        Me.Name = "CtlSectionView"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SBEdit As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PanelBody As System.Windows.Forms.Panel
    Friend WithEvents LabelInherited As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ToolTipController As DevExpress.Utils.ToolTipController

End Class
End Namespace
