Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlSectionData
    Inherits DevExpress.XtraEditors.XtraUserControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlSectionData))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.LblInfo = New DevExpress.XtraEditors.LabelControl()
        Me.BClearSize = New DevExpress.XtraEditors.SimpleButton()
        Me.BClearX = New DevExpress.XtraEditors.SimpleButton()
        Me.BClearY = New DevExpress.XtraEditors.SimpleButton()
        Me.CESizeAuto = New DevExpress.XtraEditors.CheckEdit()
        Me.CBEOverflowX = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.CBESizeUnit = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.CBEPositionMode = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.SPSize = New DevExpress.XtraEditors.SpinEdit()
        Me.CBEOverflowY = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LayoutGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutOverflowY = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutPositionMode = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutOverflowX = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutSizeAuto = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GroupSize = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutSize = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutSizeUnit = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LCIClearY = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LCIClearX = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LCIClearSize = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LCIInfo = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ToolTipController = New DevExpress.Utils.ToolTipController()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.CESizeAuto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CBEOverflowX.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CBESizeUnit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CBEPositionMode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SPSize.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CBEOverflowY.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutOverflowY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutPositionMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutOverflowX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutSizeAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutSizeUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCIClearY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCIClearX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCIClearSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCIInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.LblInfo)
        Me.LayoutControl1.Controls.Add(Me.BClearSize)
        Me.LayoutControl1.Controls.Add(Me.BClearX)
        Me.LayoutControl1.Controls.Add(Me.BClearY)
        Me.LayoutControl1.Controls.Add(Me.CESizeAuto)
        Me.LayoutControl1.Controls.Add(Me.CBEOverflowX)
        Me.LayoutControl1.Controls.Add(Me.CBESizeUnit)
        Me.LayoutControl1.Controls.Add(Me.CBEPositionMode)
        Me.LayoutControl1.Controls.Add(Me.SPSize)
        Me.LayoutControl1.Controls.Add(Me.CBEOverflowY)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutGroup
        Me.LayoutControl1.ToolTipController = Me.ToolTipController
        '
        'LblInfo
        '
        Me.LblInfo.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.LblInfo.Appearance.Options.UseBackColor = True
        Me.LblInfo.Appearance.Options.UseTextOptions = True
        Me.LblInfo.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LblInfo.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.LblInfo, "LblInfo")
        Me.LblInfo.Name = "LblInfo"
        Me.LblInfo.StyleController = Me.LayoutControl1
        '
        'BClearSize
        '
        Me.BClearSize.Image = My.Resources.Resources.eraser1
        Me.BClearSize.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.BClearSize, "BClearSize")
        Me.BClearSize.Name = "BClearSize"
        Me.BClearSize.StyleController = Me.LayoutControl1
        '
        'BClearX
        '
        Me.BClearX.Image = My.Resources.Resources.eraser1
        Me.BClearX.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.BClearX, "BClearX")
        Me.BClearX.Name = "BClearX"
        Me.BClearX.StyleController = Me.LayoutControl1
        '
        'BClearY
        '
        Me.BClearY.Image = My.Resources.Resources.eraser1
        Me.BClearY.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.BClearY, "BClearY")
        Me.BClearY.Name = "BClearY"
        Me.BClearY.StyleController = Me.LayoutControl1
        '
        'CESizeAuto
        '
        resources.ApplyResources(Me.CESizeAuto, "CESizeAuto")
        Me.CESizeAuto.Name = "CESizeAuto"
        Me.CESizeAuto.Properties.Caption = resources.GetString("CESizeAuto.Properties.Caption")
        Me.CESizeAuto.StyleController = Me.LayoutControl1
        '
        'CBEOverflowX
        '
        resources.ApplyResources(Me.CBEOverflowX, "CBEOverflowX")
        Me.CBEOverflowX.Name = "CBEOverflowX"
        Me.CBEOverflowX.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("CBEOverflowX.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.CBEOverflowX.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.CBEOverflowX.StyleController = Me.LayoutControl1
        '
        'CBESizeUnit
        '
        resources.ApplyResources(Me.CBESizeUnit, "CBESizeUnit")
        Me.CBESizeUnit.Name = "CBESizeUnit"
        Me.CBESizeUnit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("CBESizeUnit.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.CBESizeUnit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.CBESizeUnit.StyleController = Me.LayoutControl1
        '
        'CBEPositionMode
        '
        resources.ApplyResources(Me.CBEPositionMode, "CBEPositionMode")
        Me.CBEPositionMode.Name = "CBEPositionMode"
        Me.CBEPositionMode.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("CBEPositionMode.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.CBEPositionMode.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.CBEPositionMode.StyleController = Me.LayoutControl1
        '
        'SPSize
        '
        resources.ApplyResources(Me.SPSize, "SPSize")
        Me.SPSize.Name = "SPSize"
        Me.SPSize.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.SPSize.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SPSize.Properties.NullText = resources.GetString("SPSize.Properties.NullText")
        Me.SPSize.Properties.NullValuePromptShowForEmptyValue = CType(resources.GetObject("SPSize.Properties.NullValuePromptShowForEmptyValue"), Boolean)
        Me.SPSize.StyleController = Me.LayoutControl1
        '
        'CBEOverflowY
        '
        resources.ApplyResources(Me.CBEOverflowY, "CBEOverflowY")
        Me.CBEOverflowY.Name = "CBEOverflowY"
        Me.CBEOverflowY.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("CBEOverflowY.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.CBEOverflowY.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.CBEOverflowY.StyleController = Me.LayoutControl1
        '
        'LayoutGroup
        '
        resources.ApplyResources(Me.LayoutGroup, "LayoutGroup")
        Me.LayoutGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutGroup.GroupBordersVisible = False
        Me.LayoutGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutOverflowY, Me.LayoutPositionMode, Me.LayoutOverflowX, Me.LayoutSizeAuto, Me.GroupSize, Me.LCIClearY, Me.LCIClearX, Me.LCIClearSize, Me.LCIInfo})
        Me.LayoutGroup.Location = New System.Drawing.Point(0, 0)
        Me.LayoutGroup.Name = "LayoutGroup"
        Me.LayoutGroup.Size = New System.Drawing.Size(405, 163)
        Me.LayoutGroup.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutGroup.TextVisible = False
        '
        'LayoutOverflowY
        '
        Me.LayoutOverflowY.Control = Me.CBEOverflowY
        resources.ApplyResources(Me.LayoutOverflowY, "LayoutOverflowY")
        Me.LayoutOverflowY.Location = New System.Drawing.Point(0, 50)
        Me.LayoutOverflowY.Name = "LayoutOverflowY"
        Me.LayoutOverflowY.OptionsToolTip.ToolTip = resources.GetString("resource.ToolTip")
        Me.LayoutOverflowY.OptionsToolTip.ToolTipIconType = CType(resources.GetObject("resource.ToolTipIconType"), DevExpress.Utils.ToolTipIconType)
        Me.LayoutOverflowY.OptionsToolTip.ToolTipTitle = resources.GetString("resource.ToolTipTitle")
        Me.LayoutOverflowY.Size = New System.Drawing.Size(355, 26)
        Me.LayoutOverflowY.TextSize = New System.Drawing.Size(110, 13)
        '
        'LayoutPositionMode
        '
        Me.LayoutPositionMode.Control = Me.CBEPositionMode
        resources.ApplyResources(Me.LayoutPositionMode, "LayoutPositionMode")
        Me.LayoutPositionMode.Location = New System.Drawing.Point(0, 0)
        Me.LayoutPositionMode.Name = "LayoutPositionMode"
        Me.LayoutPositionMode.OptionsToolTip.ToolTip = resources.GetString("resource.ToolTip1")
        Me.LayoutPositionMode.OptionsToolTip.ToolTipIconType = CType(resources.GetObject("resource.ToolTipIconType1"), DevExpress.Utils.ToolTipIconType)
        Me.LayoutPositionMode.OptionsToolTip.ToolTipTitle = resources.GetString("resource.ToolTipTitle1")
        Me.LayoutPositionMode.Size = New System.Drawing.Size(385, 24)
        Me.LayoutPositionMode.TextSize = New System.Drawing.Size(110, 13)
        '
        'LayoutOverflowX
        '
        Me.LayoutOverflowX.Control = Me.CBEOverflowX
        resources.ApplyResources(Me.LayoutOverflowX, "LayoutOverflowX")
        Me.LayoutOverflowX.Location = New System.Drawing.Point(0, 76)
        Me.LayoutOverflowX.Name = "LayoutOverflowX"
        Me.LayoutOverflowX.OptionsToolTip.ToolTip = resources.GetString("resource.ToolTip2")
        Me.LayoutOverflowX.OptionsToolTip.ToolTipIconType = CType(resources.GetObject("resource.ToolTipIconType2"), DevExpress.Utils.ToolTipIconType)
        Me.LayoutOverflowX.OptionsToolTip.ToolTipTitle = resources.GetString("resource.ToolTipTitle2")
        Me.LayoutOverflowX.Size = New System.Drawing.Size(355, 26)
        Me.LayoutOverflowX.TextSize = New System.Drawing.Size(110, 13)
        '
        'LayoutSizeAuto
        '
        Me.LayoutSizeAuto.Control = Me.CESizeAuto
        resources.ApplyResources(Me.LayoutSizeAuto, "LayoutSizeAuto")
        Me.LayoutSizeAuto.Location = New System.Drawing.Point(295, 24)
        Me.LayoutSizeAuto.Name = "LayoutSizeAuto"
        Me.LayoutSizeAuto.Size = New System.Drawing.Size(60, 26)
        Me.LayoutSizeAuto.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutSizeAuto.TextToControlDistance = 0
        Me.LayoutSizeAuto.TextVisible = False
        '
        'GroupSize
        '
        Me.GroupSize.AllowCustomizeChildren = False
        Me.GroupSize.AllowHide = False
        resources.ApplyResources(Me.GroupSize, "GroupSize")
        Me.GroupSize.GroupBordersVisible = False
        Me.GroupSize.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutSize, Me.LayoutSizeUnit})
        Me.GroupSize.Location = New System.Drawing.Point(0, 24)
        Me.GroupSize.Name = "GroupSize"
        Me.GroupSize.Size = New System.Drawing.Size(295, 26)
        '
        'LayoutSize
        '
        Me.LayoutSize.Control = Me.SPSize
        resources.ApplyResources(Me.LayoutSize, "LayoutSize")
        Me.LayoutSize.Location = New System.Drawing.Point(0, 0)
        Me.LayoutSize.Name = "LayoutSize"
        Me.LayoutSize.Size = New System.Drawing.Size(236, 26)
        Me.LayoutSize.TextSize = New System.Drawing.Size(110, 13)
        '
        'LayoutSizeUnit
        '
        Me.LayoutSizeUnit.Control = Me.CBESizeUnit
        resources.ApplyResources(Me.LayoutSizeUnit, "LayoutSizeUnit")
        Me.LayoutSizeUnit.Location = New System.Drawing.Point(236, 0)
        Me.LayoutSizeUnit.Name = "LayoutSizeUnit"
        Me.LayoutSizeUnit.Size = New System.Drawing.Size(59, 26)
        Me.LayoutSizeUnit.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutSizeUnit.TextToControlDistance = 0
        Me.LayoutSizeUnit.TextVisible = False
        '
        'LCIClearY
        '
        Me.LCIClearY.Control = Me.BClearY
        resources.ApplyResources(Me.LCIClearY, "LCIClearY")
        Me.LCIClearY.Location = New System.Drawing.Point(355, 50)
        Me.LCIClearY.MaxSize = New System.Drawing.Size(30, 26)
        Me.LCIClearY.MinSize = New System.Drawing.Size(30, 26)
        Me.LCIClearY.Name = "LCIClearY"
        Me.LCIClearY.Size = New System.Drawing.Size(30, 26)
        Me.LCIClearY.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LCIClearY.TextSize = New System.Drawing.Size(0, 0)
        Me.LCIClearY.TextToControlDistance = 0
        Me.LCIClearY.TextVisible = False
        '
        'LCIClearX
        '
        Me.LCIClearX.Control = Me.BClearX
        resources.ApplyResources(Me.LCIClearX, "LCIClearX")
        Me.LCIClearX.Location = New System.Drawing.Point(355, 76)
        Me.LCIClearX.MaxSize = New System.Drawing.Size(30, 26)
        Me.LCIClearX.MinSize = New System.Drawing.Size(30, 26)
        Me.LCIClearX.Name = "LCIClearX"
        Me.LCIClearX.Size = New System.Drawing.Size(30, 26)
        Me.LCIClearX.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LCIClearX.TextSize = New System.Drawing.Size(0, 0)
        Me.LCIClearX.TextToControlDistance = 0
        Me.LCIClearX.TextVisible = False
        '
        'LCIClearSize
        '
        Me.LCIClearSize.Control = Me.BClearSize
        resources.ApplyResources(Me.LCIClearSize, "LCIClearSize")
        Me.LCIClearSize.Location = New System.Drawing.Point(355, 24)
        Me.LCIClearSize.MaxSize = New System.Drawing.Size(30, 26)
        Me.LCIClearSize.MinSize = New System.Drawing.Size(30, 26)
        Me.LCIClearSize.Name = "LCIClearSize"
        Me.LCIClearSize.Size = New System.Drawing.Size(30, 26)
        Me.LCIClearSize.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LCIClearSize.TextSize = New System.Drawing.Size(0, 0)
        Me.LCIClearSize.TextToControlDistance = 0
        Me.LCIClearSize.TextVisible = False
        '
        'LCIInfo
        '
        Me.LCIInfo.Control = Me.LblInfo
        resources.ApplyResources(Me.LCIInfo, "LCIInfo")
        Me.LCIInfo.Location = New System.Drawing.Point(0, 102)
        Me.LCIInfo.Name = "LCIInfo"
        Me.LCIInfo.Size = New System.Drawing.Size(385, 41)
        Me.LCIInfo.TextSize = New System.Drawing.Size(0, 0)
        Me.LCIInfo.TextToControlDistance = 0
        Me.LCIInfo.TextVisible = False
        '
        'ToolTipController
        '
        Me.ToolTipController.AutoPopDelay = 10000
        Me.ToolTipController.InitialDelay = 100
        '
        'CtlSectionData
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "CtlSectionData"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.CESizeAuto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CBEOverflowX.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CBESizeUnit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CBEPositionMode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SPSize.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CBEOverflowY.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutOverflowY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutPositionMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutOverflowX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutSizeAuto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutSizeUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCIClearY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCIClearX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCIClearSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCIInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents SPSize As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents CBEOverflowY As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LayoutOverflowY As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutSize As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CBEPositionMode As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LayoutPositionMode As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CBESizeUnit As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LayoutSizeUnit As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CBEOverflowX As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LayoutOverflowX As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ToolTipController As DevExpress.Utils.ToolTipController
    Friend WithEvents CESizeAuto As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutSizeAuto As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GroupSize As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BClearX As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BClearY As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LCIClearY As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LCIClearX As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BClearSize As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LCIClearSize As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LblInfo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LCIInfo As DevExpress.XtraLayout.LayoutControlItem

End Class
End Namespace
