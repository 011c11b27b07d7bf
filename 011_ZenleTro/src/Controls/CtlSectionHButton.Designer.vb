Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlSectionHButton
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Control remplace la méthode Dispose de UserControl pour nettoyer la liste des composants.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlSectionHButton))
        Me.CheckSection = New DevExpress.XtraEditors.CheckEdit()
        Me.ToolTipController = New DevExpress.Utils.ToolTipController(Me.components)
        Me.SBLeft = New DevExpress.XtraEditors.SimpleButton()
        Me.SBRight = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.CheckSection.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckSection
        '
        resources.ApplyResources(Me.CheckSection, "CheckSection")
        Me.CheckSection.Name = "CheckSection"
        Me.CheckSection.Properties.AllowGrayed = True
        Me.CheckSection.Properties.Caption = resources.GetString("CheckSection.Properties.Caption")
        Me.CheckSection.TabStop = False
        Me.CheckSection.ToolTipController = Me.ToolTipController
        '
        'ToolTipController
        '
        Me.ToolTipController.InitialDelay = 50
        Me.ToolTipController.ReshowDelay = 10
        Me.ToolTipController.Rounded = True
        Me.ToolTipController.RoundRadius = 5
        '
        'SBLeft
        '
        Me.SBLeft.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.SBLeft.Appearance.Options.UseBackColor = True
        Me.SBLeft.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.UltraFlat
        Me.SBLeft.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SBLeft.Image = CType(resources.GetObject("SBLeft.Image"), System.Drawing.Image)
        Me.SBLeft.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.SBLeft, "SBLeft")
        Me.SBLeft.Name = "SBLeft"
        Me.SBLeft.TabStop = False
        Me.SBLeft.ToolTipController = Me.ToolTipController
        '
        'SBRight
        '
        Me.SBRight.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.SBRight.Appearance.Options.UseBackColor = True
        Me.SBRight.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.UltraFlat
        Me.SBRight.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SBRight.Image = CType(resources.GetObject("SBRight.Image"), System.Drawing.Image)
        Me.SBRight.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.SBRight, "SBRight")
        Me.SBRight.Name = "SBRight"
        Me.SBRight.TabStop = False
        Me.SBRight.ToolTipController = Me.ToolTipController
        '
        'CtlSectionHButton
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SBRight)
        Me.Controls.Add(Me.SBLeft)
        Me.Controls.Add(Me.CheckSection)
        Me.MaximumSize = New System.Drawing.Size(74, 26)
        Me.MinimumSize = New System.Drawing.Size(74, 26)
        Me.Name = "CtlSectionHButton"
        CType(Me.CheckSection.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CheckSection As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SBLeft As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SBRight As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ToolTipController As DevExpress.Utils.ToolTipController

End Class
End Namespace
