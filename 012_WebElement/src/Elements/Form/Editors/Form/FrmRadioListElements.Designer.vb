Namespace Elements.Form.Editors.Form
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRadioListElements
    Inherits zenleTro.OEXtraForm

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources1 As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmRadioListElements))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.BTN_cancel = New DevExpress.XtraEditors.SimpleButton()
        Me.BTN_ok = New DevExpress.XtraEditors.SimpleButton()
        Me.GridListRadioElement = New DevExpress.XtraGrid.GridControl()
        Me.GridViewListElement = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GC_Text = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GC_Value = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GC_Checked = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemRadio = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GC_Delete = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemDelete = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.Btn_Remove = New DevExpress.XtraEditors.SimpleButton()
        Me.Btn_add = New DevExpress.XtraEditors.SimpleButton()
        Me.TextBox_ChoiceCount = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.ImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.GridListRadioElement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewListElement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRadio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox_ChoiceCount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomizationMenu = False
        Me.LayoutControl1.Controls.Add(Me.BTN_cancel)
        Me.LayoutControl1.Controls.Add(Me.BTN_ok)
        Me.LayoutControl1.Controls.Add(Me.GridListRadioElement)
        Me.LayoutControl1.Controls.Add(Me.Btn_Remove)
        Me.LayoutControl1.Controls.Add(Me.Btn_add)
        Me.LayoutControl1.Controls.Add(Me.TextBox_ChoiceCount)
        resources1.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'BTN_cancel
        '
        Me.BTN_cancel.Cursor = System.Windows.Forms.Cursors.Hand
        resources1.ApplyResources(Me.BTN_cancel, "BTN_cancel")
        Me.BTN_cancel.MaximumSize = New System.Drawing.Size(120, 30)
        Me.BTN_cancel.MinimumSize = New System.Drawing.Size(120, 30)
        Me.BTN_cancel.Name = "BTN_cancel"
        Me.BTN_cancel.StyleController = Me.LayoutControl1
        '
        'BTN_ok
        '
        Me.BTN_ok.Cursor = System.Windows.Forms.Cursors.Hand
        resources1.ApplyResources(Me.BTN_ok, "BTN_ok")
        Me.BTN_ok.MaximumSize = New System.Drawing.Size(120, 30)
        Me.BTN_ok.MinimumSize = New System.Drawing.Size(120, 30)
        Me.BTN_ok.Name = "BTN_ok"
        Me.BTN_ok.StyleController = Me.LayoutControl1
        '
        'GridListRadioElement
        '
        Me.GridListRadioElement.AllowDrop = True
        Me.GridListRadioElement.Cursor = System.Windows.Forms.Cursors.Default
        resources1.ApplyResources(Me.GridListRadioElement, "GridListRadioElement")
        Me.GridListRadioElement.MainView = Me.GridViewListElement
        Me.GridListRadioElement.Name = "GridListRadioElement"
        Me.GridListRadioElement.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemRadio, Me.RepositoryItemDelete})
        Me.GridListRadioElement.TabStop = False
        Me.GridListRadioElement.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewListElement})
        '
        'GridViewListElement
        '
        Me.GridViewListElement.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GC_Text, Me.GC_Value, Me.GC_Checked, Me.GC_Delete})
        Me.GridViewListElement.GridControl = Me.GridListRadioElement
        Me.GridViewListElement.Name = "GridViewListElement"
        Me.GridViewListElement.OptionsCustomization.AllowColumnMoving = False
        Me.GridViewListElement.OptionsCustomization.AllowColumnResizing = False
        Me.GridViewListElement.OptionsCustomization.AllowFilter = False
        Me.GridViewListElement.OptionsCustomization.AllowGroup = False
        Me.GridViewListElement.OptionsCustomization.AllowSort = False
        Me.GridViewListElement.OptionsMenu.EnableColumnMenu = False
        Me.GridViewListElement.OptionsMenu.EnableFooterMenu = False
        Me.GridViewListElement.OptionsMenu.EnableGroupPanelMenu = False
        Me.GridViewListElement.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.GridViewListElement.OptionsView.ShowGroupPanel = False
        Me.GridViewListElement.OptionsView.ShowIndicator = False
        '
        'GC_Text
        '
        resources1.ApplyResources(Me.GC_Text, "GC_Text")
        Me.GC_Text.Name = "GC_Text"
        '
        'GC_Value
        '
        resources1.ApplyResources(Me.GC_Value, "GC_Value")
        Me.GC_Value.Name = "GC_Value"
        '
        'GC_Checked
        '
        Me.GC_Checked.AppearanceHeader.Options.UseTextOptions = True
        Me.GC_Checked.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources1.ApplyResources(Me.GC_Checked, "GC_Checked")
        Me.GC_Checked.ColumnEdit = Me.RepositoryItemRadio
        Me.GC_Checked.Name = "GC_Checked"
        Me.GC_Checked.OptionsFilter.ImmediateUpdatePopupDateFilterOnCheck = DevExpress.Utils.DefaultBoolean.[True]
        '
        'RepositoryItemRadio
        '
        resources1.ApplyResources(Me.RepositoryItemRadio, "RepositoryItemRadio")
        Me.RepositoryItemRadio.CheckStyle = CType(-1, DevExpress.XtraEditors.Controls.CheckStyles)
        Me.RepositoryItemRadio.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.DisplayText
        Me.RepositoryItemRadio.FullFocusRect = True
        Me.RepositoryItemRadio.Name = "RepositoryItemRadio"
        Me.RepositoryItemRadio.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        Me.RepositoryItemRadio.RadioGroupIndex = 1
        '
        'GC_Delete
        '
        Me.GC_Delete.ColumnEdit = Me.RepositoryItemDelete
        Me.GC_Delete.Name = "GC_Delete"
        Me.GC_Delete.OptionsColumn.ShowCaption = False
        resources1.ApplyResources(Me.GC_Delete, "GC_Delete")
        '
        'RepositoryItemDelete
        '
        Me.RepositoryItemDelete.Name = "RepositoryItemDelete"
        Me.RepositoryItemDelete.PictureStoreMode = DevExpress.XtraEditors.Controls.PictureStoreMode.ByteArray
        '
        'Btn_Remove
        '
        Me.Btn_Remove.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Remove.Appearance.Options.UseFont = True
        Me.Btn_Remove.Cursor = System.Windows.Forms.Cursors.Hand
        resources1.ApplyResources(Me.Btn_Remove, "Btn_Remove")
        Me.Btn_Remove.Name = "Btn_Remove"
        Me.Btn_Remove.StyleController = Me.LayoutControl1
        '
        'Btn_add
        '
        Me.Btn_add.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Btn_add.Appearance.Options.UseFont = True
        Me.Btn_add.Cursor = System.Windows.Forms.Cursors.Hand
        resources1.ApplyResources(Me.Btn_add, "Btn_add")
        Me.Btn_add.Name = "Btn_add"
        Me.Btn_add.StyleController = Me.LayoutControl1
        '
        'TextBox_ChoiceCount
        '
        resources1.ApplyResources(Me.TextBox_ChoiceCount, "TextBox_ChoiceCount")
        Me.TextBox_ChoiceCount.MaximumSize = New System.Drawing.Size(50, 0)
        Me.TextBox_ChoiceCount.Name = "TextBox_ChoiceCount"
        Me.TextBox_ChoiceCount.Properties.Mask.UseMaskAsDisplayFormat = CType(resources1.GetObject("TextBox_ChoiceCount.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.TextBox_ChoiceCount.StyleController = Me.LayoutControl1
        '
        'LayoutControlGroup1
        '
        resources1.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem1, Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.EmptySpaceItem2, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem6, Me.EmptySpaceItem3})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(554, 340)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 5, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'EmptySpaceItem1
        '
        resources1.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 271)
        Me.EmptySpaceItem1.MaxSize = New System.Drawing.Size(0, 10)
        Me.EmptySpaceItem1.MinSize = New System.Drawing.Size(104, 10)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(534, 10)
        Me.EmptySpaceItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.TextBox_ChoiceCount
        Me.LayoutControlItem1.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources1.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.FillControlToClientArea = False
        Me.LayoutControlItem1.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(164, 26)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(164, 26)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 4, 3, 2)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(164, 26)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(90, 13)
        Me.LayoutControlItem1.TextToControlDistance = 15
        Me.LayoutControlItem1.TrimClientAreaToControl = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.Btn_add
        resources1.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(164, 0)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(23, 26)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(23, 26)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(23, 26)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.Btn_Remove
        resources1.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(187, 0)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(23, 26)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(23, 26)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(23, 26)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextToControlDistance = 0
        Me.LayoutControlItem3.TextVisible = False
        '
        'EmptySpaceItem2
        '
        resources1.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(210, 0)
        Me.EmptySpaceItem2.MaxSize = New System.Drawing.Size(209, 26)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(209, 26)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(324, 26)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.GridListRadioElement
        resources1.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 26)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(534, 245)
        Me.LayoutControlItem4.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 10, 0)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextToControlDistance = 0
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.BTN_ok
        Me.LayoutControlItem5.ControlAlignment = System.Drawing.ContentAlignment.TopRight
        resources1.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.FillControlToClientArea = False
        Me.LayoutControlItem5.Location = New System.Drawing.Point(286, 281)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextToControlDistance = 0
        Me.LayoutControlItem5.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.BTN_cancel
        Me.LayoutControlItem6.ControlAlignment = System.Drawing.ContentAlignment.TopCenter
        resources1.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.Location = New System.Drawing.Point(410, 281)
        Me.LayoutControlItem6.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem6.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextToControlDistance = 0
        Me.LayoutControlItem6.TextVisible = False
        '
        'EmptySpaceItem3
        '
        resources1.ApplyResources(Me.EmptySpaceItem3, "EmptySpaceItem3")
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 281)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(286, 34)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'ImageCollection
        '
        Me.ImageCollection.ImageStream = CType(resources1.GetObject("ImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection.Images.SetKeyName(0, "delete2.png")
        '
        'Timer1
        '
        Me.Timer1.Interval = 250
        '
        'FrmRadioListElements
        '
        resources1.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.HelpButton = True
        Me.Name = "FrmRadioListElements"
        Me.ShowInTaskbar = False
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.GridListRadioElement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewListElement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRadio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox_ChoiceCount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents Btn_Remove As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Btn_add As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TextBox_ChoiceCount As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents BTN_cancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BTN_ok As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GridListRadioElement As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewListElement As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GC_Text As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GC_Value As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GC_Checked As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GC_Delete As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemRadio As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemDelete As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents ImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
End Class
End Namespace
