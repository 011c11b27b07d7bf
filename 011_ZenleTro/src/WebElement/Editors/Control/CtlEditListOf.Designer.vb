Namespace WebElement.Editors.Control
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CtlEditListOf
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlEditListOf))
        Me.BarManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar = New DevExpress.XtraBars.Bar()
        Me.BBIProperties = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BEIAnimLoading = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemMarqueeProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar()
        Me.BSILoading = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.TreeList = New DevExpress.XtraTreeList.TreeList()
        Me.ImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.TimerStart = New System.Windows.Forms.Timer(Me.components)
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TreeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager
        '
        Me.BarManager.AllowCustomization = False
        Me.BarManager.AllowMoveBarOnToolbar = False
        Me.BarManager.AllowQuickCustomization = False
        Me.BarManager.AllowShowToolbarsPopup = False
        Me.BarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar})
        Me.BarManager.DockControls.Add(Me.barDockControlTop)
        Me.BarManager.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager.DockControls.Add(Me.barDockControlRight)
        Me.BarManager.Form = Me
        Me.BarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBIProperties, Me.BBIDelete, Me.BSILoading, Me.BEIAnimLoading})
        Me.BarManager.MainMenu = Me.Bar
        Me.BarManager.MaxItemId = 3
        Me.BarManager.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMarqueeProgressBar1})
        '
        'Bar
        '
        Me.Bar.BarName = "Main menu"
        Me.Bar.DockCol = 0
        Me.Bar.DockRow = 0
        Me.Bar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIProperties, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIDelete), New DevExpress.XtraBars.LinkPersistInfo(Me.BEIAnimLoading), New DevExpress.XtraBars.LinkPersistInfo(Me.BSILoading)})
        Me.Bar.OptionsBar.DrawDragBorder = False
        Me.Bar.OptionsBar.MultiLine = True
        Me.Bar.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar, "Bar")
        '
        'BBIProperties
        '
        resources.ApplyResources(Me.BBIProperties, "BBIProperties")
        Me.BBIProperties.Glyph = CType(resources.GetObject("BBIProperties.Glyph"), System.Drawing.Image)
        Me.BBIProperties.Id = 2
        Me.BBIProperties.Name = "BBIProperties"
        Me.BBIProperties.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BBIDelete
        '
        resources.ApplyResources(Me.BBIDelete, "BBIDelete")
        Me.BBIDelete.Glyph = CType(resources.GetObject("BBIDelete.Glyph"), System.Drawing.Image)
        Me.BBIDelete.Id = 1
        Me.BBIDelete.Name = "BBIDelete"
        Me.BBIDelete.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BEIAnimLoading
        '
        resources.ApplyResources(Me.BEIAnimLoading, "BEIAnimLoading")
        Me.BEIAnimLoading.Edit = Me.RepositoryItemMarqueeProgressBar1
        Me.BEIAnimLoading.Id = 2
        Me.BEIAnimLoading.Name = "BEIAnimLoading"
        Me.BEIAnimLoading.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'RepositoryItemMarqueeProgressBar1
        '
        Me.RepositoryItemMarqueeProgressBar1.Name = "RepositoryItemMarqueeProgressBar1"
        Me.RepositoryItemMarqueeProgressBar1.ReadOnly = True
        '
        'BSILoading
        '
        resources.ApplyResources(Me.BSILoading, "BSILoading")
        Me.BSILoading.Id = 1
        Me.BSILoading.Name = "BSILoading"
        Me.BSILoading.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BSILoading.TextAlignment = System.Drawing.StringAlignment.Near
        Me.BSILoading.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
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
        Me.TreeList.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.TreeList.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TreeList.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        resources.ApplyResources(Me.TreeList, "TreeList")
        Me.TreeList.OptionsDragAndDrop.DragNodesMode = DevExpress.XtraTreeList.DragNodesMode.Multiple
        Me.TreeList.LookAndFeel.UseWindowsXPTheme = True
        Me.TreeList.Name = "TreeList"
        Me.TreeList.OptionsBehavior.AllowExpandOnDblClick = False
        Me.TreeList.OptionsBehavior.Editable = False
        Me.TreeList.OptionsBehavior.ImmediateEditor = False
        Me.TreeList.OptionsMenu.EnableColumnMenu = False
        Me.TreeList.OptionsMenu.EnableFooterMenu = False
        Me.TreeList.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.TreeList.OptionsView.ShowIndicator = False
        Me.TreeList.OptionsView.ShowRoot = False
        Me.TreeList.SelectImageList = Me.ImageCollection
        Me.TreeList.TreeLevelWidth = 15
        '
        'ImageCollection
        '
        Me.ImageCollection.ImageStream = CType(resources.GetObject("ImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection.Images.SetKeyName(0, "element_new.png")
        Me.ImageCollection.Images.SetKeyName(1, "element.png")
        Me.ImageCollection.Images.SetKeyName(2, "element_add.png")
        Me.ImageCollection.Images.SetKeyName(3, "element_ok.png")
        Me.ImageCollection.Images.SetKeyName(4, "add.png")
        '
        'TimerStart
        '
        Me.TimerStart.Interval = 1
        '
        'CtlEditListOf
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TreeList)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlEditListOf"
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TreeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BarManager As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents TreeList As DevExpress.XtraTreeList.TreeList
    Friend WithEvents BBIProperties As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents TimerStart As System.Windows.Forms.Timer
    Friend WithEvents BSILoading As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BEIAnimLoading As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemMarqueeProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar
End Class
End Namespace
