Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlStylesSkins
    Inherits DevExpress.XtraEditors.XtraUserControl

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlStylesSkins))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.PCEFilter = New DevExpress.XtraEditors.PopupContainerEdit()
        Me.NavBarControl = New DevExpress.XtraNavBar.NavBarControl()
        Me.NavBarGroupWeb = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarGroupSite = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarGroupApp = New DevExpress.XtraNavBar.NavBarGroup()
        Me.ToolTipController = New DevExpress.Utils.ToolTipController(Me.components)
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutWebFilter = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BWorkerWebData = New System.ComponentModel.BackgroundWorker()
        Me.PMContext = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BBIContextApply = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIContextEdit = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIContextDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.PCEFilter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavBarControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutWebFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMContext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.PCEFilter)
        Me.LayoutControl1.Controls.Add(Me.NavBarControl)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'PCEFilter
        '
        resources.ApplyResources(Me.PCEFilter, "PCEFilter")
        Me.PCEFilter.Name = "PCEFilter"
        Me.PCEFilter.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("PCEFilter.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.PCEFilter.StyleController = Me.LayoutControl1
        '
        'NavBarControl
        '
        Me.NavBarControl.ActiveGroup = Me.NavBarGroupWeb
        Me.NavBarControl.AllowDrop = False
        Me.NavBarControl.LinkSelectionMode = DevExpress.XtraNavBar.LinkSelectionModeType.OneInControl
        Me.NavBarControl.DragDropFlags = DevExpress.XtraNavBar.NavBarDragDrop.None
        Me.NavBarControl.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroupSite, Me.NavBarGroupWeb, Me.NavBarGroupApp})
        resources.ApplyResources(Me.NavBarControl, "NavBarControl")
        Me.NavBarControl.Name = "NavBarControl"
        Me.NavBarControl.NavigationPaneMaxVisibleGroups = 2
        Me.NavBarControl.OptionsNavPane.ExpandedWidth = CType(resources.GetObject("resource.ExpandedWidth"), Integer)
        Me.NavBarControl.OptionsNavPane.ShowExpandButton = False
        Me.NavBarControl.OptionsNavPane.ShowOverflowButton = False
        Me.NavBarControl.ShowHintInterval = 200
        Me.NavBarControl.SkinExplorerBarViewScrollStyle = DevExpress.XtraNavBar.SkinExplorerBarViewScrollStyle.ScrollButtons
        Me.NavBarControl.ToolTipController = Me.ToolTipController
        Me.NavBarControl.View = New DevExpress.XtraNavBar.ViewInfo.SkinExplorerBarViewInfoRegistrator()
        '
        'NavBarGroupWeb
        '
        resources.ApplyResources(Me.NavBarGroupWeb, "NavBarGroupWeb")
        Me.NavBarGroupWeb.Name = "NavBarGroupWeb"
        '
        'NavBarGroupSite
        '
        resources.ApplyResources(Me.NavBarGroupSite, "NavBarGroupSite")
        Me.NavBarGroupSite.Name = "NavBarGroupSite"
        '
        'NavBarGroupApp
        '
        resources.ApplyResources(Me.NavBarGroupApp, "NavBarGroupApp")
        Me.NavBarGroupApp.Name = "NavBarGroupApp"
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
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutWebFilter})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(387, 407)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.NavBarControl
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(387, 383)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutWebFilter
        '
        Me.LayoutWebFilter.Control = Me.PCEFilter
        resources.ApplyResources(Me.LayoutWebFilter, "LayoutWebFilter")
        Me.LayoutWebFilter.Location = New System.Drawing.Point(0, 0)
        Me.LayoutWebFilter.Name = "LayoutWebFilter"
        Me.LayoutWebFilter.Padding = New DevExpress.XtraLayout.Utils.Padding(7, 2, 2, 2)
        Me.LayoutWebFilter.Size = New System.Drawing.Size(387, 24)
        Me.LayoutWebFilter.TextSize = New System.Drawing.Size(24, 13)
        '
        'BWorkerWebData
        '
        Me.BWorkerWebData.WorkerReportsProgress = True
        Me.BWorkerWebData.WorkerSupportsCancellation = True
        '
        'PMContext
        '
        Me.PMContext.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIContextApply), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIContextEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIContextDelete)})
        Me.PMContext.Manager = Me.BarManager1
        Me.PMContext.Name = "PMContext"
        '
        'BBIContextApply
        '
        resources.ApplyResources(Me.BBIContextApply, "BBIContextApply")
        Me.BBIContextApply.Glyph = CType(resources.GetObject("BBIContextApply.Glyph"), System.Drawing.Image)
        Me.BBIContextApply.Id = 1
        Me.BBIContextApply.Name = "BBIContextApply"
        '
        'BBIContextEdit
        '
        resources.ApplyResources(Me.BBIContextEdit, "BBIContextEdit")
        Me.BBIContextEdit.Glyph = CType(resources.GetObject("BBIContextEdit.Glyph"), System.Drawing.Image)
        Me.BBIContextEdit.Id = 2
        Me.BBIContextEdit.Name = "BBIContextEdit"
        '
        'BBIContextDelete
        '
        resources.ApplyResources(Me.BBIContextDelete, "BBIContextDelete")
        Me.BBIContextDelete.Glyph = CType(resources.GetObject("BBIContextDelete.Glyph"), System.Drawing.Image)
        Me.BBIContextDelete.Id = 0
        Me.BBIContextDelete.Name = "BBIContextDelete"
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBIContextDelete, Me.BBIContextApply, Me.BBIContextEdit})
        Me.BarManager1.MaxItemId = 3
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        resources.ApplyResources(Me.barDockControlTop, "barDockControlTop")
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        resources.ApplyResources(Me.barDockControlBottom, "barDockControlBottom")
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        resources.ApplyResources(Me.barDockControlLeft, "barDockControlLeft")
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        resources.ApplyResources(Me.barDockControlRight, "barDockControlRight")
        '
        'CtlStylesSkins
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlStylesSkins"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.PCEFilter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavBarControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutWebFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMContext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BWorkerWebData As System.ComponentModel.BackgroundWorker
    Friend WithEvents NavBarControl As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents NavBarGroupSite As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarGroupWeb As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents NavBarGroupApp As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents ToolTipController As DevExpress.Utils.ToolTipController
    Friend WithEvents PCEFilter As DevExpress.XtraEditors.PopupContainerEdit
    Friend WithEvents LayoutWebFilter As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PMContext As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BBIContextDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIContextApply As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIContextEdit As DevExpress.XtraBars.BarButtonItem
End Class
End Namespace
