Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlSectionVButton
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlSectionVButton))
        Me.CheckSection = New DevExpress.XtraEditors.CheckEdit()
        Me.ToolTipController = New DevExpress.Utils.ToolTipController(Me.components)
        Me.SBTop = New DevExpress.XtraEditors.SimpleButton()
        Me.SBBottom = New DevExpress.XtraEditors.SimpleButton()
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
        'SBTop
        '
        Me.SBTop.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.SBTop.Appearance.Options.UseBackColor = True
        Me.SBTop.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.UltraFlat
        Me.SBTop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SBTop.Image = CType(resources.GetObject("SBTop.Image"), System.Drawing.Image)
        Me.SBTop.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.SBTop, "SBTop")
        Me.SBTop.Name = "SBTop"
        Me.SBTop.TabStop = False
        Me.SBTop.ToolTipController = Me.ToolTipController
        '
        'SBBottom
        '
        Me.SBBottom.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.SBBottom.Appearance.Options.UseBackColor = True
        Me.SBBottom.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.UltraFlat
        Me.SBBottom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SBBottom.Image = CType(resources.GetObject("SBBottom.Image"), System.Drawing.Image)
        Me.SBBottom.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.SBBottom, "SBBottom")
        Me.SBBottom.Name = "SBBottom"
        Me.SBBottom.TabStop = False
        Me.SBBottom.ToolTipController = Me.ToolTipController
        '
        'CtlSectionVButton
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SBBottom)
        Me.Controls.Add(Me.SBTop)
        Me.Controls.Add(Me.CheckSection)
        Me.MaximumSize = New System.Drawing.Size(25, 75)
        Me.MinimumSize = New System.Drawing.Size(25, 75)
        Me.Name = "CtlSectionVButton"
        CType(Me.CheckSection.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CheckSection As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SBTop As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SBBottom As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ToolTipController As DevExpress.Utils.ToolTipController
End Class
End Namespace
