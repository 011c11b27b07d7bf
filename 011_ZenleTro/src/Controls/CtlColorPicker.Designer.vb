Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlColorPicker
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlColorPicker))
        Me.pnlColor = New System.Windows.Forms.Panel()
        Me.pnlBrightness = New System.Windows.Forms.Panel()
        Me.hsbHue = New DevExpress.XtraEditors.HScrollBar()
        Me.hsbSaturation = New DevExpress.XtraEditors.HScrollBar()
        Me.hsbBrightness = New DevExpress.XtraEditors.HScrollBar()
        Me.hsbRed = New DevExpress.XtraEditors.HScrollBar()
        Me.hsbGreen = New DevExpress.XtraEditors.HScrollBar()
        Me.hsbBlue = New DevExpress.XtraEditors.HScrollBar()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.lblHue = New DevExpress.XtraEditors.SpinEdit()
        Me.lblSaturation = New DevExpress.XtraEditors.SpinEdit()
        Me.lblBrightness = New DevExpress.XtraEditors.SpinEdit()
        Me.lblRed = New DevExpress.XtraEditors.SpinEdit()
        Me.lblGreen = New DevExpress.XtraEditors.SpinEdit()
        Me.lblBlue = New DevExpress.XtraEditors.SpinEdit()
        Me.pnlSelectedColor = New DevExpress.XtraEditors.PanelControl()
        CType(Me.lblHue.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSaturation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBrightness.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRed.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblGreen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBlue.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlSelectedColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlColor
        '
        resources.ApplyResources(Me.pnlColor, "pnlColor")
        Me.pnlColor.Name = "pnlColor"
        '
        'pnlBrightness
        '
        resources.ApplyResources(Me.pnlBrightness, "pnlBrightness")
        Me.pnlBrightness.Name = "pnlBrightness"
        '
        'hsbHue
        '
        Me.hsbHue.LargeChange = 1
        resources.ApplyResources(Me.hsbHue, "hsbHue")
        Me.hsbHue.Maximum = 255
        Me.hsbHue.Name = "hsbHue"
        '
        'hsbSaturation
        '
        Me.hsbSaturation.LargeChange = 1
        resources.ApplyResources(Me.hsbSaturation, "hsbSaturation")
        Me.hsbSaturation.Maximum = 255
        Me.hsbSaturation.Name = "hsbSaturation"
        '
        'hsbBrightness
        '
        Me.hsbBrightness.LargeChange = 1
        resources.ApplyResources(Me.hsbBrightness, "hsbBrightness")
        Me.hsbBrightness.Maximum = 255
        Me.hsbBrightness.Name = "hsbBrightness"
        '
        'hsbRed
        '
        Me.hsbRed.LargeChange = 1
        resources.ApplyResources(Me.hsbRed, "hsbRed")
        Me.hsbRed.Maximum = 255
        Me.hsbRed.Name = "hsbRed"
        '
        'hsbGreen
        '
        Me.hsbGreen.LargeChange = 1
        resources.ApplyResources(Me.hsbGreen, "hsbGreen")
        Me.hsbGreen.Maximum = 255
        Me.hsbGreen.Name = "hsbGreen"
        '
        'hsbBlue
        '
        Me.hsbBlue.LargeChange = 1
        resources.ApplyResources(Me.hsbBlue, "hsbBlue")
        Me.hsbBlue.Maximum = 255
        Me.hsbBlue.Name = "hsbBlue"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Options.UseTextOptions = True
        Me.LabelControl1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Options.UseTextOptions = True
        Me.LabelControl2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Options.UseTextOptions = True
        Me.LabelControl3.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.LabelControl3, "LabelControl3")
        Me.LabelControl3.Name = "LabelControl3"
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Options.UseTextOptions = True
        Me.LabelControl4.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.LabelControl4, "LabelControl4")
        Me.LabelControl4.Name = "LabelControl4"
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Options.UseTextOptions = True
        Me.LabelControl5.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.LabelControl5, "LabelControl5")
        Me.LabelControl5.Name = "LabelControl5"
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Options.UseTextOptions = True
        Me.LabelControl6.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.LabelControl6, "LabelControl6")
        Me.LabelControl6.Name = "LabelControl6"
        '
        'lblHue
        '
        resources.ApplyResources(Me.lblHue, "lblHue")
        Me.lblHue.Name = "lblHue"
        Me.lblHue.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHue.Properties.Appearance.Options.UseFont = True
        Me.lblHue.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.lblHue.Properties.IsFloatValue = False
        Me.lblHue.Properties.Mask.EditMask = resources.GetString("lblHue.Properties.Mask.EditMask")
        Me.lblHue.Properties.MaxValue = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'lblSaturation
        '
        resources.ApplyResources(Me.lblSaturation, "lblSaturation")
        Me.lblSaturation.Name = "lblSaturation"
        Me.lblSaturation.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaturation.Properties.Appearance.Options.UseFont = True
        Me.lblSaturation.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.lblSaturation.Properties.IsFloatValue = False
        Me.lblSaturation.Properties.Mask.EditMask = resources.GetString("lblSaturation.Properties.Mask.EditMask")
        Me.lblSaturation.Properties.MaxValue = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'lblBrightness
        '
        resources.ApplyResources(Me.lblBrightness, "lblBrightness")
        Me.lblBrightness.Name = "lblBrightness"
        Me.lblBrightness.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrightness.Properties.Appearance.Options.UseFont = True
        Me.lblBrightness.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.lblBrightness.Properties.IsFloatValue = False
        Me.lblBrightness.Properties.Mask.EditMask = resources.GetString("lblBrightness.Properties.Mask.EditMask")
        Me.lblBrightness.Properties.MaxValue = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'lblRed
        '
        resources.ApplyResources(Me.lblRed, "lblRed")
        Me.lblRed.Name = "lblRed"
        Me.lblRed.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRed.Properties.Appearance.Options.UseFont = True
        Me.lblRed.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.lblRed.Properties.IsFloatValue = False
        Me.lblRed.Properties.Mask.EditMask = resources.GetString("lblRed.Properties.Mask.EditMask")
        Me.lblRed.Properties.MaxValue = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'lblGreen
        '
        resources.ApplyResources(Me.lblGreen, "lblGreen")
        Me.lblGreen.Name = "lblGreen"
        Me.lblGreen.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGreen.Properties.Appearance.Options.UseFont = True
        Me.lblGreen.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.lblGreen.Properties.IsFloatValue = False
        Me.lblGreen.Properties.Mask.EditMask = resources.GetString("lblGreen.Properties.Mask.EditMask")
        Me.lblGreen.Properties.MaxValue = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'lblBlue
        '
        resources.ApplyResources(Me.lblBlue, "lblBlue")
        Me.lblBlue.Name = "lblBlue"
        Me.lblBlue.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlue.Properties.Appearance.Options.UseFont = True
        Me.lblBlue.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.lblBlue.Properties.IsFloatValue = False
        Me.lblBlue.Properties.Mask.EditMask = resources.GetString("lblBlue.Properties.Mask.EditMask")
        Me.lblBlue.Properties.MaxValue = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'pnlSelectedColor
        '
        Me.pnlSelectedColor.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        resources.ApplyResources(Me.pnlSelectedColor, "pnlSelectedColor")
        Me.pnlSelectedColor.Name = "pnlSelectedColor"
        '
        'CtlColorPicker
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlSelectedColor)
        Me.Controls.Add(Me.lblBlue)
        Me.Controls.Add(Me.lblGreen)
        Me.Controls.Add(Me.lblRed)
        Me.Controls.Add(Me.lblBrightness)
        Me.Controls.Add(Me.lblSaturation)
        Me.Controls.Add(Me.lblHue)
        Me.Controls.Add(Me.LabelControl6)
        Me.Controls.Add(Me.LabelControl5)
        Me.Controls.Add(Me.LabelControl4)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.hsbBlue)
        Me.Controls.Add(Me.hsbGreen)
        Me.Controls.Add(Me.hsbRed)
        Me.Controls.Add(Me.hsbBrightness)
        Me.Controls.Add(Me.hsbSaturation)
        Me.Controls.Add(Me.hsbHue)
        Me.Controls.Add(Me.pnlColor)
        Me.Controls.Add(Me.pnlBrightness)
        Me.Name = "CtlColorPicker"
        CType(Me.lblHue.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSaturation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBrightness.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRed.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblGreen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBlue.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlSelectedColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlColor As System.Windows.Forms.Panel
    Friend WithEvents pnlBrightness As System.Windows.Forms.Panel
    Friend WithEvents hsbHue As DevExpress.XtraEditors.HScrollBar
    Friend WithEvents hsbSaturation As DevExpress.XtraEditors.HScrollBar
    Friend WithEvents hsbBrightness As DevExpress.XtraEditors.HScrollBar
    Friend WithEvents hsbRed As DevExpress.XtraEditors.HScrollBar
    Friend WithEvents hsbGreen As DevExpress.XtraEditors.HScrollBar
    Friend WithEvents hsbBlue As DevExpress.XtraEditors.HScrollBar
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblHue As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblSaturation As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblBrightness As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblRed As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblGreen As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblBlue As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents pnlSelectedColor As DevExpress.XtraEditors.PanelControl

End Class
End Namespace
