<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlStylesSkins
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlStylesSkins))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl
        Me.PCEFilter = New DevExpress.XtraEditors.PopupContainerEdit
        Me.ProgressBar = New DevExpress.XtraEditors.MarqueeProgressBarControl
        Me.NavBarControl = New DevExpress.XtraNavBar.NavBarControl
        Me.NavBarGroupWeb = New DevExpress.XtraNavBar.NavBarGroup
        Me.NavBarGroupSite = New DevExpress.XtraNavBar.NavBarGroup
        Me.NavBarGroupApp = New DevExpress.XtraNavBar.NavBarGroup
        Me.ToolTipController = New DevExpress.Utils.ToolTipController(Me.components)
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutProgressBar = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutWebFilter = New DevExpress.XtraLayout.LayoutControlItem
        Me.BWorkerWebData = New System.ComponentModel.BackgroundWorker
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.PCEFilter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressBar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavBarControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutProgressBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutWebFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.PCEFilter)
        Me.LayoutControl1.Controls.Add(Me.ProgressBar)
        Me.LayoutControl1.Controls.Add(Me.NavBarControl)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(387, 407)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'PCEFilter
        '
        Me.PCEFilter.Location = New System.Drawing.Point(35, 2)
        Me.PCEFilter.Name = "PCEFilter"
        Me.PCEFilter.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.PCEFilter.Size = New System.Drawing.Size(350, 20)
        Me.PCEFilter.StyleController = Me.LayoutControl1
        Me.PCEFilter.TabIndex = 8
        '
        'ProgressBar
        '
        Me.ProgressBar.EditValue = "Chargement en cours"
        Me.ProgressBar.Location = New System.Drawing.Point(2, 26)
        Me.ProgressBar.MaximumSize = New System.Drawing.Size(0, 15)
        Me.ProgressBar.MinimumSize = New System.Drawing.Size(0, 15)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Properties.AllowFocused = False
        Me.ProgressBar.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgressBar.Properties.MarqueeAnimationSpeed = 70
        Me.ProgressBar.Properties.ShowTitle = True
        Me.ProgressBar.Size = New System.Drawing.Size(383, 15)
        Me.ProgressBar.StyleController = Me.LayoutControl1
        Me.ProgressBar.TabIndex = 7
        '
        'NavBarControl
        '
        Me.NavBarControl.ActiveGroup = Me.NavBarGroupWeb
        Me.NavBarControl.AllowDrop = False
        Me.NavBarControl.AllowSelectedLink = True
        Me.NavBarControl.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroupSite, Me.NavBarGroupWeb, Me.NavBarGroupApp})
        Me.NavBarControl.Location = New System.Drawing.Point(2, 45)
        Me.NavBarControl.Name = "NavBarControl"
        Me.NavBarControl.NavigationPaneMaxVisibleGroups = 2
        Me.NavBarControl.OptionsNavPane.ExpandedWidth = 363
        Me.NavBarControl.OptionsNavPane.ShowExpandButton = False
        Me.NavBarControl.OptionsNavPane.ShowOverflowButton = False
        Me.NavBarControl.PaintStyleKind = DevExpress.XtraNavBar.NavBarViewKind.NavigationPane
        Me.NavBarControl.ShowHintInterval = 200
        Me.NavBarControl.Size = New System.Drawing.Size(383, 360)
        Me.NavBarControl.StoreDefaultPaintStyleName = True
        Me.NavBarControl.TabIndex = 5
        Me.NavBarControl.Text = "Models"
        Me.NavBarControl.ToolTipController = Me.ToolTipController
        '
        'NavBarGroupWeb
        '
        Me.NavBarGroupWeb.Caption = "Librairie Cloud (en ligne)"
        Me.NavBarGroupWeb.Expanded = True
        Me.NavBarGroupWeb.Name = "NavBarGroupWeb"
        Me.NavBarGroupWeb.SmallImage = CType(resources.GetObject("NavBarGroupWeb.SmallImage"), System.Drawing.Image)
        '
        'NavBarGroupSite
        '
        Me.NavBarGroupSite.Caption = "Models du site"
        Me.NavBarGroupSite.Name = "NavBarGroupSite"
        Me.NavBarGroupSite.SmallImage = CType(resources.GetObject("NavBarGroupSite.SmallImage"), System.Drawing.Image)
        '
        'NavBarGroupApp
        '
        Me.NavBarGroupApp.Caption = "Models partagés"
        Me.NavBarGroupApp.Name = "NavBarGroupApp"
        Me.NavBarGroupApp.SmallImage = CType(resources.GetObject("NavBarGroupApp.SmallImage"), System.Drawing.Image)
        '
        'ToolTipController
        '
        Me.ToolTipController.InitialDelay = 10
        Me.ToolTipController.ReshowDelay = 10
        Me.ToolTipController.ToolTipLocation = DevExpress.Utils.ToolTipLocation.Fixed
        Me.ToolTipController.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutProgressBar, Me.LayoutWebFilter})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(387, 407)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Text = "LayoutControlGroup1"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.NavBarControl
        Me.LayoutControlItem2.CustomizationFormText = "LayoutControlItem2"
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 43)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(387, 364)
        Me.LayoutControlItem2.Text = "LayoutControlItem2"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutProgressBar
        '
        Me.LayoutProgressBar.Control = Me.ProgressBar
        Me.LayoutProgressBar.CustomizationFormText = "LayoutControlItem1"
        Me.LayoutProgressBar.Location = New System.Drawing.Point(0, 24)
        Me.LayoutProgressBar.Name = "LayoutProgressBar"
        Me.LayoutProgressBar.Size = New System.Drawing.Size(387, 19)
        Me.LayoutProgressBar.Text = "LayoutProgressBar"
        Me.LayoutProgressBar.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutProgressBar.TextToControlDistance = 0
        Me.LayoutProgressBar.TextVisible = False
        Me.LayoutProgressBar.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutWebFilter
        '
        Me.LayoutWebFilter.Control = Me.PCEFilter
        Me.LayoutWebFilter.CustomizationFormText = "Filtre"
        Me.LayoutWebFilter.Location = New System.Drawing.Point(0, 0)
        Me.LayoutWebFilter.Name = "LayoutWebFilter"
        Me.LayoutWebFilter.Padding = New DevExpress.XtraLayout.Utils.Padding(7, 2, 2, 2)
        Me.LayoutWebFilter.Size = New System.Drawing.Size(387, 24)
        Me.LayoutWebFilter.Text = "Filtre"
        Me.LayoutWebFilter.TextSize = New System.Drawing.Size(24, 13)
        '
        'BWorkerWebData
        '
        Me.BWorkerWebData.WorkerReportsProgress = True
        Me.BWorkerWebData.WorkerSupportsCancellation = True
        '
        'CtlStylesSkins
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "CtlStylesSkins"
        Me.Size = New System.Drawing.Size(387, 407)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.PCEFilter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavBarControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutProgressBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutWebFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ProgressBar As DevExpress.XtraEditors.MarqueeProgressBarControl
    Friend WithEvents LayoutProgressBar As DevExpress.XtraLayout.LayoutControlItem
End Class
