Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlElementPack
    Inherits System.Windows.Forms.UserControl

    'UserControl1 overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlElementPack))
        Me.BarManager = New DevExpress.XtraBars.BarManager()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BBIRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIUserFolder = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.TreeList = New zenleTro.OEXtraTreeList()
        Me.ColName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.CMenu = New System.Windows.Forms.ContextMenuStrip()
        Me.MIModify = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MIHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection()
        Me.ToolTipController = New DevExpress.Utils.ToolTipController()
        Me.ImageCollection2 = New DevExpress.Utils.ImageCollection()
        Me.TimerCancelDrag = New System.Windows.Forms.Timer()
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TreeList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMenu.SuspendLayout()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager
        '
        Me.BarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager.DockControls.Add(Me.barDockControlTop)
        Me.BarManager.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager.DockControls.Add(Me.barDockControlRight)
        Me.BarManager.Form = Me
        Me.BarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBIRefresh, Me.BBIUserFolder})
        Me.BarManager.MainMenu = Me.Bar2
        Me.BarManager.MaxItemId = 2
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIRefresh), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIUserFolder)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar2, "Bar2")
        '
        'BBIRefresh
        '
        resources.ApplyResources(Me.BBIRefresh, "BBIRefresh")
        Me.BBIRefresh.Glyph = CType(resources.GetObject("BBIRefresh.Glyph"), System.Drawing.Image)
        Me.BBIRefresh.Id = 0
        Me.BBIRefresh.Name = "BBIRefresh"
        '
        'BBIUserFolder
        '
        Me.BBIUserFolder.Glyph = CType(resources.GetObject("BBIUserFolder.Glyph"), System.Drawing.Image)
        resources.ApplyResources(Me.BBIUserFolder, "BBIUserFolder")
        Me.BBIUserFolder.Id = 1
        Me.BBIUserFolder.Name = "BBIUserFolder"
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
        'TreeList
        '
        Me.TreeList.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.ColName})
        Me.TreeList.ContextMenuStrip = Me.CMenu
        resources.ApplyResources(Me.TreeList, "TreeList")
        Me.TreeList.OptionsDragAndDrop.DragNodesMode = DevExpress.XtraTreeList.DragNodesMode.Multiple
        Me.TreeList.Name = "TreeList"
        Me.TreeList.OptionsBehavior.Editable = False
        Me.TreeList.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.TreeList.OptionsView.ShowColumns = False
        Me.TreeList.OptionsView.ShowHorzLines = False
        Me.TreeList.OptionsView.ShowIndicator = False
        Me.TreeList.OptionsView.ShowVertLines = False
        Me.TreeList.SelectImageList = Me.ImageCollection1
        Me.TreeList.StateImageList = Me.ImageCollection1
        Me.TreeList.ToolTipController = Me.ToolTipController
        Me.TreeList.TreeLevelWidth = 12
        Me.TreeList.TreeLineStyle = DevExpress.XtraTreeList.LineStyle.Solid
        '
        'ColName
        '
        resources.ApplyResources(Me.ColName, "ColName")
        Me.ColName.FieldName = "Name"
        Me.ColName.Name = "ColName"
        Me.ColName.UnboundType = DevExpress.XtraTreeList.Data.UnboundColumnType.[String]
        '
        'CMenu
        '
        Me.CMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MIModify, Me.ToolStripMenuItem1, Me.MIHelp})
        Me.CMenu.Name = "CMenu"
        resources.ApplyResources(Me.CMenu, "CMenu")
        '
        'MIModify
        '
        Me.MIModify.Name = "MIModify"
        resources.ApplyResources(Me.MIModify, "MIModify")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'MIHelp
        '
        resources.ApplyResources(Me.MIHelp, "MIHelp")
        Me.MIHelp.Name = "MIHelp"
        '
        'ImageCollection1
        '
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection1.Images.SetKeyName(0, "application_server.png")
        Me.ImageCollection1.Images.SetKeyName(1, "folder_closed.png")
        Me.ImageCollection1.Images.SetKeyName(2, "folder.png")
        Me.ImageCollection1.Images.SetKeyName(3, "application.png")
        Me.ImageCollection1.Images.SetKeyName(4, "home.png")
        Me.ImageCollection1.Images.SetKeyName(5, "help2.png")
        Me.ImageCollection1.Images.SetKeyName(6, "magic-wand.png")
        Me.ImageCollection1.Images.SetKeyName(7, "folder_cubes.png")
        Me.ImageCollection1.Images.SetKeyName(8, "cube_blue.png")
        Me.ImageCollection1.Images.SetKeyName(9, "cubes.png")
        '
        'ToolTipController
        '
        Me.ToolTipController.AutoPopDelay = 20000
        Me.ToolTipController.InitialDelay = 1
        Me.ToolTipController.ReshowDelay = 1
        Me.ToolTipController.ToolTipLocation = DevExpress.Utils.ToolTipLocation.Fixed
        Me.ToolTipController.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
        '
        'ImageCollection2
        '
        resources.ApplyResources(Me.ImageCollection2, "ImageCollection2")
        Me.ImageCollection2.ImageStream = CType(resources.GetObject("ImageCollection2.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection2.Images.SetKeyName(0, "unknown.png")
        Me.ImageCollection2.Images.SetKeyName(1, "magic-wand.png")
        '
        'TimerCancelDrag
        '
        Me.TimerCancelDrag.Interval = 1000
        '
        'CtlElementPack
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TreeList)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlElementPack"
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TreeList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMenu.ResumeLayout(False)
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BarManager As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents TreeList As zenleTro.OEXtraTreeList
    Friend WithEvents ColName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents BBIRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIUserFolder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ToolTipController As DevExpress.Utils.ToolTipController
    Friend WithEvents CMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MIModify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MIHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImageCollection2 As DevExpress.Utils.ImageCollection
    Friend WithEvents TimerCancelDrag As System.Windows.Forms.Timer

End Class
End Namespace
