Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlHtListIP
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlHtListIP))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar
        Me.BtnAdd = New DevExpress.XtraBars.BarButtonItem
        Me.BtnDelete = New DevExpress.XtraBars.BarButtonItem
        Me.BtnEdit = New DevExpress.XtraBars.BarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.GridControlListIP = New DevExpress.XtraGrid.GridControl
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.GridViewListIP = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.GridColIP = New DevExpress.XtraGrid.Columns.GridColumn
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlListIP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.GridViewListIP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.AllowQuickCustomization = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Images = Me.ImageCollection1
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BtnAdd, Me.BtnDelete, Me.BtnEdit})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 3
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BtnAdd), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnDelete), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnEdit)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DisableClose = True
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar2, "Bar2")
        '
        'BtnAdd
        '
        resources.ApplyResources(Me.BtnAdd, "BtnAdd")
        Me.BtnAdd.Id = 0
        Me.BtnAdd.ImageIndex = 0
        Me.BtnAdd.ImageIndexDisabled = 0
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BtnDelete
        '
        resources.ApplyResources(Me.BtnDelete, "BtnDelete")
        Me.BtnDelete.Id = 1
        Me.BtnDelete.ImageIndex = 1
        Me.BtnDelete.ImageIndexDisabled = 1
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BtnEdit
        '
        resources.ApplyResources(Me.BtnEdit, "BtnEdit")
        Me.BtnEdit.Id = 2
        Me.BtnEdit.ImageIndex = 2
        Me.BtnEdit.ImageIndexDisabled = 2
        Me.BtnEdit.Name = "BtnEdit"
        Me.BtnEdit.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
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
        'ImageCollection1
        '
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection1.Images.SetKeyName(0, "lock_add.png")
        Me.ImageCollection1.Images.SetKeyName(1, "lock_delete.png")
        Me.ImageCollection1.Images.SetKeyName(2, "lock_edit.png")
        '
        'GridControlListIP
        '
        Me.GridControlListIP.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.GridControlListIP, "GridControlListIP")
        Me.GridControlListIP.MainView = Me.GridViewListIP
        Me.GridControlListIP.MenuManager = Me.BarManager1
        Me.GridControlListIP.Name = "GridControlListIP"
        Me.GridControlListIP.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewListIP})
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemAdd, Me.ToolStripMenuItemDelete, Me.ToolStripMenuItemEdit})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'ToolStripMenuItemAdd
        '
        resources.ApplyResources(Me.ToolStripMenuItemAdd, "ToolStripMenuItemAdd")
        Me.ToolStripMenuItemAdd.Name = "ToolStripMenuItemAdd"
        '
        'ToolStripMenuItemDelete
        '
        resources.ApplyResources(Me.ToolStripMenuItemDelete, "ToolStripMenuItemDelete")
        Me.ToolStripMenuItemDelete.Name = "ToolStripMenuItemDelete"
        '
        'ToolStripMenuItemEdit
        '
        resources.ApplyResources(Me.ToolStripMenuItemEdit, "ToolStripMenuItemEdit")
        Me.ToolStripMenuItemEdit.Name = "ToolStripMenuItemEdit"
        '
        'GridViewListIP
        '
        Me.GridViewListIP.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColIP})
        Me.GridViewListIP.GridControl = Me.GridControlListIP
        Me.GridViewListIP.Name = "GridViewListIP"
        Me.GridViewListIP.OptionsBehavior.Editable = False
        Me.GridViewListIP.OptionsCustomization.AllowColumnMoving = False
        Me.GridViewListIP.OptionsCustomization.AllowColumnResizing = False
        Me.GridViewListIP.OptionsCustomization.AllowFilter = False
        Me.GridViewListIP.OptionsCustomization.AllowGroup = False
        Me.GridViewListIP.OptionsCustomization.AllowQuickHideColumns = False
        Me.GridViewListIP.OptionsCustomization.AllowSort = False
        Me.GridViewListIP.OptionsFilter.AllowFilterEditor = False
        Me.GridViewListIP.OptionsMenu.EnableColumnMenu = False
        Me.GridViewListIP.OptionsMenu.EnableFooterMenu = False
        Me.GridViewListIP.OptionsMenu.EnableGroupPanelMenu = False
        Me.GridViewListIP.OptionsView.ShowDetailButtons = False
        Me.GridViewListIP.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.GridViewListIP.OptionsView.ShowGroupPanel = False
        Me.GridViewListIP.OptionsView.ShowIndicator = False
        '
        'GridColIP
        '
        resources.ApplyResources(Me.GridColIP, "GridColIP")
        Me.GridColIP.Name = "GridColIP"
        Me.GridColIP.OptionsColumn.ReadOnly = True
        '
        'CtlHtListIP
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GridControlListIP)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlHtListIP"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlListIP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.GridViewListIP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BtnAdd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BtnDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnEdit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents GridControlListIP As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewListIP As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColIP As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemEdit As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
