Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlToolsBox
    Inherits OEXtraUserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlToolsBox))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem4 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.SplitContainerControl = New zenleTro.Controls.SplitContainerControlEx()
        Me.NavBarControl = New DevExpress.XtraNavBar.NavBarControl()
        Me.NBGroupStandard = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NBGroupNavigate = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NBGroupScript = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NBGroupContainers = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NBGroupMedia = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NBGroupForm = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NBGroupAnimation = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NBGroupInteractivity = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NBGroupCommunity = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NBGroupStats = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NBGroupOther = New DevExpress.XtraNavBar.NavBarGroup()
        Me.ImageCollection16x16 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ToolTipController = New DevExpress.Utils.ToolTipController(Me.components)
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.TimerCancelDrag = New System.Windows.Forms.Timer(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BBIAddElement = New DevExpress.XtraBars.BarButtonItem()
        Me.BBICreate = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BBIRefresh = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.SplitContainerControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl.SuspendLayout()
        CType(Me.NavBarControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection16x16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainerControl
        '
        Me.SplitContainerControl.CaptionImage = CType(resources.GetObject("SplitContainerControl.CaptionImage"), System.Drawing.Image)
        Me.SplitContainerControl.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        resources.ApplyResources(Me.SplitContainerControl, "SplitContainerControl")
        Me.SplitContainerControl.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
        Me.SplitContainerControl.Horizontal = False
        Me.SplitContainerControl.Name = "SplitContainerControl"
        Me.SplitContainerControl.Panel1.Controls.Add(Me.NavBarControl)
        resources.ApplyResources(Me.SplitContainerControl.Panel1, "SplitContainerControl.Panel1")
        Me.SplitContainerControl.Panel2.AppearanceCaption.Options.UseTextOptions = True
        Me.SplitContainerControl.Panel2.AppearanceCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SplitContainerControl.Panel2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.SplitContainerControl.Panel2.CaptionLocation = DevExpress.Utils.Locations.Right
        Me.SplitContainerControl.Panel2.ShowCaption = True
        resources.ApplyResources(Me.SplitContainerControl.Panel2, "SplitContainerControl.Panel2")
        Me.SplitContainerControl.SplitterPosition = 110
        '
        'NavBarControl
        '
        Me.NavBarControl.ActiveGroup = Me.NBGroupStandard
        Me.NavBarControl.ContentButtonHint = Nothing
        resources.ApplyResources(Me.NavBarControl, "NavBarControl")
        Me.NavBarControl.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NBGroupStandard, Me.NBGroupNavigate, Me.NBGroupScript, Me.NBGroupContainers, Me.NBGroupMedia, Me.NBGroupForm, Me.NBGroupAnimation, Me.NBGroupInteractivity, Me.NBGroupCommunity, Me.NBGroupStats, Me.NBGroupOther})
        Me.NavBarControl.Name = "NavBarControl"
        Me.NavBarControl.OptionsNavPane.ExpandedWidth = CType(resources.GetObject("resource.ExpandedWidth"), Integer)
        Me.NavBarControl.OptionsNavPane.ShowExpandButton = False
        Me.NavBarControl.OptionsNavPane.ShowOverflowButton = False
        Me.NavBarControl.ShowHintInterval = 300
        Me.NavBarControl.SkinExplorerBarViewScrollStyle = DevExpress.XtraNavBar.SkinExplorerBarViewScrollStyle.ScrollBar
        Me.NavBarControl.SmallImages = Me.ImageCollection16x16
        Me.NavBarControl.ToolTipController = Me.ToolTipController
        Me.NavBarControl.View = New DevExpress.XtraNavBar.ViewInfo.SkinExplorerBarViewInfoRegistrator()
        '
        'NBGroupStandard
        '
        resources.ApplyResources(Me.NBGroupStandard, "NBGroupStandard")
        Me.NBGroupStandard.Expanded = True
        Me.NBGroupStandard.Name = "NBGroupStandard"
        '
        'NBGroupNavigate
        '
        resources.ApplyResources(Me.NBGroupNavigate, "NBGroupNavigate")
        Me.NBGroupNavigate.Expanded = True
        Me.NBGroupNavigate.Name = "NBGroupNavigate"
        '
        'NBGroupScript
        '
        resources.ApplyResources(Me.NBGroupScript, "NBGroupScript")
        Me.NBGroupScript.Expanded = True
        Me.NBGroupScript.Name = "NBGroupScript"
        '
        'NBGroupContainers
        '
        resources.ApplyResources(Me.NBGroupContainers, "NBGroupContainers")
        Me.NBGroupContainers.Expanded = True
        Me.NBGroupContainers.Name = "NBGroupContainers"
        '
        'NBGroupMedia
        '
        resources.ApplyResources(Me.NBGroupMedia, "NBGroupMedia")
        Me.NBGroupMedia.Expanded = True
        Me.NBGroupMedia.Name = "NBGroupMedia"
        '
        'NBGroupForm
        '
        resources.ApplyResources(Me.NBGroupForm, "NBGroupForm")
        Me.NBGroupForm.Expanded = True
        Me.NBGroupForm.Name = "NBGroupForm"
        '
        'NBGroupAnimation
        '
        resources.ApplyResources(Me.NBGroupAnimation, "NBGroupAnimation")
        Me.NBGroupAnimation.Expanded = True
        Me.NBGroupAnimation.Name = "NBGroupAnimation"
        '
        'NBGroupInteractivity
        '
        resources.ApplyResources(Me.NBGroupInteractivity, "NBGroupInteractivity")
        Me.NBGroupInteractivity.Expanded = True
        Me.NBGroupInteractivity.Name = "NBGroupInteractivity"
        '
        'NBGroupCommunity
        '
        resources.ApplyResources(Me.NBGroupCommunity, "NBGroupCommunity")
        Me.NBGroupCommunity.Expanded = True
        Me.NBGroupCommunity.Name = "NBGroupCommunity"
        '
        'NBGroupStats
        '
        resources.ApplyResources(Me.NBGroupStats, "NBGroupStats")
        Me.NBGroupStats.Expanded = True
        Me.NBGroupStats.Name = "NBGroupStats"
        '
        'NBGroupOther
        '
        resources.ApplyResources(Me.NBGroupOther, "NBGroupOther")
        Me.NBGroupOther.Expanded = True
        Me.NBGroupOther.Name = "NBGroupOther"
        '
        'ImageCollection16x16
        '
        Me.ImageCollection16x16.ImageStream = CType(resources.GetObject("ImageCollection16x16.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection16x16.Images.SetKeyName(0, "component.png")
        '
        'ToolTipController
        '
        Me.ToolTipController.AutoPopDelay = 10000
        Me.ToolTipController.InitialDelay = 10
        Me.ToolTipController.ReshowDelay = 10
        Me.ToolTipController.ToolTipLocation = DevExpress.Utils.ToolTipLocation.Fixed
        Me.ToolTipController.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
        '
        'ToolTipController1
        '
        Me.ToolTipController1.AllowHtmlText = True
        Me.ToolTipController1.AutoPopDelay = 10000
        Me.ToolTipController1.InitialDelay = 100
        Me.ToolTipController1.Rounded = True
        Me.ToolTipController1.RoundRadius = 4
        Me.ToolTipController1.ToolTipLocation = DevExpress.Utils.ToolTipLocation.BottomCenter
        Me.ToolTipController1.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
        '
        'TimerCancelDrag
        '
        Me.TimerCancelDrag.Interval = 1000
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBIAddElement, Me.BBICreate, Me.BBIRefresh})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 4
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIAddElement), New DevExpress.XtraBars.LinkPersistInfo(Me.BBICreate), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIRefresh)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar2, "Bar2")
        '
        'BBIAddElement
        '
        resources.ApplyResources(Me.BBIAddElement, "BBIAddElement")
        Me.BBIAddElement.Glyph = CType(resources.GetObject("BBIAddElement.Glyph"), System.Drawing.Image)
        Me.BBIAddElement.Id = 0
        Me.BBIAddElement.Name = "BBIAddElement"
        Me.BBIAddElement.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        resources.ApplyResources(ToolTipTitleItem3, "ToolTipTitleItem3")
        ToolTipItem3.LeftIndent = 6
        resources.ApplyResources(ToolTipItem3, "ToolTipItem3")
        SuperToolTip1.Items.Add(ToolTipTitleItem3)
        SuperToolTip1.Items.Add(ToolTipItem3)
        Me.BBIAddElement.SuperTip = SuperToolTip1
        '
        'BBICreate
        '
        resources.ApplyResources(Me.BBICreate, "BBICreate")
        Me.BBICreate.Glyph = CType(resources.GetObject("BBICreate.Glyph"), System.Drawing.Image)
        Me.BBICreate.Id = 1
        Me.BBICreate.Name = "BBICreate"
        Me.BBICreate.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        resources.ApplyResources(ToolTipTitleItem4, "ToolTipTitleItem4")
        ToolTipItem4.LeftIndent = 6
        resources.ApplyResources(ToolTipItem4, "ToolTipItem4")
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        SuperToolTip2.Items.Add(ToolTipItem4)
        Me.BBICreate.SuperTip = SuperToolTip2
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
        'BBIRefresh
        '
        resources.ApplyResources(Me.BBIRefresh, "BBIRefresh")
        Me.BBIRefresh.Glyph = CType(resources.GetObject("BBIRefresh.Glyph"), System.Drawing.Image)
        Me.BBIRefresh.Id = 3
        Me.BBIRefresh.Name = "BBIRefresh"
        '
        'CtlToolsBox
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainerControl)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlToolsBox"
        CType(Me.SplitContainerControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl.ResumeLayout(False)
        CType(Me.NavBarControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection16x16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NavBarControl As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents NBGroupStandard As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents ImageCollection16x16 As DevExpress.Utils.ImageCollection
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents NBGroupForm As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NBGroupOther As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NBGroupMedia As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NBGroupStats As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NBGroupNavigate As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NBGroupAnimation As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NBGroupInteractivity As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NBGroupCommunity As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NBGroupContainers As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents TimerCancelDrag As System.Windows.Forms.Timer
    Friend WithEvents NBGroupScript As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BBIAddElement As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBICreate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ToolTipController As DevExpress.Utils.ToolTipController
    Friend WithEvents SplitContainerControl As SplitContainerControlEx
    Friend WithEvents BBIRefresh As DevExpress.XtraBars.BarButtonItem
End Class
End Namespace
