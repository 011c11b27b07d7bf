Namespace Controls
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class CtlStylesCss
        Inherits DevExpress.XtraEditors.XtraUserControl

        'UserControl avec remplacement de la méthode Dispose pour nettoyer la liste des composants.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        'Requise par le Concepteur Windows Form
        Private components As System.ComponentModel.IContainer

        'NOTE : la procédure suivante est requise par le Concepteur Windows Form
        'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
        'Ne la modifiez pas à l'aide de l'éditeur de code.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlStylesCss))
            Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
            Me.PropertyGrid = New DevExpress.XtraVerticalGrid.PropertyGridControl()
            Me.ImageColl = New DevExpress.Utils.ImageCollection(Me.components)
            Me.ToolTipController = New DevExpress.Utils.ToolTipController(Me.components)
            Me.CtlPropertyGridInfo = New zenleTro.Controls.CtlPropertyGridInfo()
            Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
            Me.ButtonEditMediaQueries = New DevExpress.XtraEditors.SimpleButton()
            Me.ComboBoxMediaQueries = New DevExpress.XtraEditors.ComboBoxEdit()
            Me.ComboBoxStates = New DevExpress.XtraEditors.ComboBoxEdit()
            Me.ComboBoxZones = New DevExpress.XtraEditors.ComboBoxEdit()
            Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
            Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
            Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
            CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SplitContainerControl1.SuspendLayout()
            CType(Me.PropertyGrid, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.ImageColl, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.LayoutControl1.SuspendLayout()
            CType(Me.ComboBoxMediaQueries.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.ComboBoxStates.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.ComboBoxZones.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'SplitContainerControl1
            '
            Me.SplitContainerControl1.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
            Me.SplitContainerControl1.Horizontal = False
            resources.ApplyResources(Me.SplitContainerControl1, "SplitContainerControl1")
            Me.SplitContainerControl1.Name = "SplitContainerControl1"
            '
            'SplitContainerControl1.Panel1
            '
            Me.SplitContainerControl1.Panel1.Controls.Add(Me.PropertyGrid)
            '
            'SplitContainerControl1.Panel2
            '
            Me.SplitContainerControl1.Panel2.Controls.Add(Me.CtlPropertyGridInfo)
            Me.SplitContainerControl1.SplitterPosition = 82
            '
            'PropertyGrid
            '
            resources.ApplyResources(Me.PropertyGrid, "PropertyGrid")
            Me.PropertyGrid.ImageList = Me.ImageColl
            Me.PropertyGrid.Name = "PropertyGrid"
            Me.PropertyGrid.ToolTipController = Me.ToolTipController
            '
            'ImageColl
            '
            Me.ImageColl.ImageStream = CType(resources.GetObject("ImageColl.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
            Me.ImageColl.Images.SetKeyName(0, "branch_element.png")
            '
            'ToolTipController
            '
            Me.ToolTipController.AutoPopDelay = 10000
            Me.ToolTipController.InitialDelay = 200
            '
            'CtlPropertyGridInfo
            '
            Me.CtlPropertyGridInfo.Appearance.BackColor = System.Drawing.Color.White
            Me.CtlPropertyGridInfo.Appearance.Options.UseBackColor = True
            resources.ApplyResources(Me.CtlPropertyGridInfo, "CtlPropertyGridInfo")
            Me.CtlPropertyGridInfo.LookAndFeel.UseDefaultLookAndFeel = False
            Me.CtlPropertyGridInfo.Name = "CtlPropertyGridInfo"
            '
            'LayoutControl1
            '
            Me.LayoutControl1.AllowCustomization = False
            Me.LayoutControl1.Controls.Add(Me.ButtonEditMediaQueries)
            Me.LayoutControl1.Controls.Add(Me.ComboBoxMediaQueries)
            Me.LayoutControl1.Controls.Add(Me.ComboBoxStates)
            Me.LayoutControl1.Controls.Add(Me.SplitContainerControl1)
            Me.LayoutControl1.Controls.Add(Me.ComboBoxZones)
            resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
            Me.LayoutControl1.Name = "LayoutControl1"
            Me.LayoutControl1.Root = Me.LayoutControlGroup1
            '
            'ButtonEditMediaQueries
            '
            Me.ButtonEditMediaQueries.Cursor = System.Windows.Forms.Cursors.Hand
            Me.ButtonEditMediaQueries.Image = CType(resources.GetObject("ButtonEditMediaQueries.Image"), System.Drawing.Image)
            Me.ButtonEditMediaQueries.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
            resources.ApplyResources(Me.ButtonEditMediaQueries, "ButtonEditMediaQueries")
            Me.ButtonEditMediaQueries.Name = "ButtonEditMediaQueries"
            Me.ButtonEditMediaQueries.StyleController = Me.LayoutControl1
            '
            'ComboBoxMediaQueries
            '
            resources.ApplyResources(Me.ComboBoxMediaQueries, "ComboBoxMediaQueries")
            Me.ComboBoxMediaQueries.Name = "ComboBoxMediaQueries"
            Me.ComboBoxMediaQueries.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboBoxMediaQueries.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
            Me.ComboBoxMediaQueries.Properties.Items.AddRange(New Object() {resources.GetString("ComboBoxMediaQueries.Properties.Items")})
            Me.ComboBoxMediaQueries.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            Me.ComboBoxMediaQueries.StyleController = Me.LayoutControl1
            '
            'ComboBoxStates
            '
            resources.ApplyResources(Me.ComboBoxStates, "ComboBoxStates")
            Me.ComboBoxStates.Name = "ComboBoxStates"
            Me.ComboBoxStates.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboBoxStates.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
            Me.ComboBoxStates.Properties.DropDownItemHeight = 22
            Me.ComboBoxStates.Properties.HighlightedItemStyle = DevExpress.XtraEditors.HighlightStyle.Skin
            Me.ComboBoxStates.Properties.Items.AddRange(New Object() {resources.GetString("ComboBoxStates.Properties.Items"), resources.GetString("ComboBoxStates.Properties.Items1"), resources.GetString("ComboBoxStates.Properties.Items2")})
            Me.ComboBoxStates.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            Me.ComboBoxStates.StyleController = Me.LayoutControl1
            '
            'ComboBoxZones
            '
            resources.ApplyResources(Me.ComboBoxZones, "ComboBoxZones")
            Me.ComboBoxZones.Name = "ComboBoxZones"
            Me.ComboBoxZones.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboBoxZones.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
            Me.ComboBoxZones.Properties.DropDownItemHeight = 22
            Me.ComboBoxZones.Properties.HighlightedItemStyle = DevExpress.XtraEditors.HighlightStyle.Skin
            Me.ComboBoxZones.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            Me.ComboBoxZones.StyleController = Me.LayoutControl1
            '
            'LayoutControlGroup1
            '
            resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
            Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
            Me.LayoutControlGroup1.GroupBordersVisible = False
            Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem5, Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem4})
            Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
            Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
            Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
            Me.LayoutControlGroup1.Size = New System.Drawing.Size(278, 439)
            Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
            Me.LayoutControlGroup1.TextVisible = False
            '
            'LayoutControlItem5
            '
            Me.LayoutControlItem5.Control = Me.SplitContainerControl1
            resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
            Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 72)
            Me.LayoutControlItem5.MinSize = New System.Drawing.Size(204, 24)
            Me.LayoutControlItem5.Name = "LayoutControlItem5"
            Me.LayoutControlItem5.Size = New System.Drawing.Size(278, 367)
            Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
            Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
            Me.LayoutControlItem5.TextToControlDistance = 0
            Me.LayoutControlItem5.TextVisible = False
            '
            'LayoutControlItem1
            '
            Me.LayoutControlItem1.Control = Me.ComboBoxStates
            resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
            Me.LayoutControlItem1.Image = CType(resources.GetObject("LayoutControlItem1.Image"), System.Drawing.Image)
            Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 24)
            Me.LayoutControlItem1.Name = "LayoutControlItem1"
            Me.LayoutControlItem1.Size = New System.Drawing.Size(278, 24)
            Me.LayoutControlItem1.TextSize = New System.Drawing.Size(57, 16)
            '
            'LayoutControlItem2
            '
            Me.LayoutControlItem2.Control = Me.ComboBoxZones
            resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
            Me.LayoutControlItem2.Image = CType(resources.GetObject("LayoutControlItem2.Image"), System.Drawing.Image)
            Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
            Me.LayoutControlItem2.Name = "LayoutControlItem2"
            Me.LayoutControlItem2.Size = New System.Drawing.Size(278, 24)
            Me.LayoutControlItem2.TextSize = New System.Drawing.Size(57, 16)
            '
            'LayoutControlItem3
            '
            Me.LayoutControlItem3.Control = Me.ComboBoxMediaQueries
            resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
            Me.LayoutControlItem3.Image = CType(resources.GetObject("LayoutControlItem3.Image"), System.Drawing.Image)
            Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 48)
            Me.LayoutControlItem3.Name = "LayoutControlItem3"
            Me.LayoutControlItem3.Size = New System.Drawing.Size(253, 24)
            Me.LayoutControlItem3.TextSize = New System.Drawing.Size(57, 16)
            '
            'LayoutControlItem4
            '
            Me.LayoutControlItem4.Control = Me.ButtonEditMediaQueries
            resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
            Me.LayoutControlItem4.Location = New System.Drawing.Point(253, 48)
            Me.LayoutControlItem4.Name = "LayoutControlItem4"
            Me.LayoutControlItem4.Size = New System.Drawing.Size(25, 24)
            Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
            Me.LayoutControlItem4.TextToControlDistance = 0
            Me.LayoutControlItem4.TextVisible = False
            '
            'CtlStylesCss
            '
            resources.ApplyResources(Me, "$this")
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.LayoutControl1)
            Me.Name = "CtlStylesCss"
            CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.SplitContainerControl1.ResumeLayout(False)
            CType(Me.PropertyGrid, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.ImageColl, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.LayoutControl1.ResumeLayout(False)
            CType(Me.ComboBoxMediaQueries.Properties, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.ComboBoxStates.Properties, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.ComboBoxZones.Properties, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
        Friend WithEvents ComboBoxStates As DevExpress.XtraEditors.ComboBoxEdit
        Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
        Friend WithEvents PropertyGrid As DevExpress.XtraVerticalGrid.PropertyGridControl
        Friend WithEvents ComboBoxZones As DevExpress.XtraEditors.ComboBoxEdit
        Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
        Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
        Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
        Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
        Friend WithEvents CtlPropertyGridInfo As zenleTro.Controls.CtlPropertyGridInfo
        Friend WithEvents ComboBoxMediaQueries As DevExpress.XtraEditors.ComboBoxEdit
        Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
        Friend WithEvents ButtonEditMediaQueries As DevExpress.XtraEditors.SimpleButton
        Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
        Friend WithEvents ImageColl As DevExpress.Utils.ImageCollection
        Friend WithEvents ToolTipController As DevExpress.Utils.ToolTipController
    End Class
End Namespace
