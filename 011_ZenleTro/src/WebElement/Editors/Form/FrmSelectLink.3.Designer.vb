Namespace WebElement.Editors.Form
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSelectLink
    Inherits DevExpress.XtraEditors.XtraForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSelectLink))
        Me.TabControlLink = New DevExpress.XtraTab.XtraTabControl()
        Me.Tab_Link = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.TextEditExterneLink = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditExterneEmail = New DevExpress.XtraEditors.TextEdit()
        Me.LabelURL = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.AutoCultureCheck = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.DDL_languageListe = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.EraseImage = New DevExpress.XtraEditors.PictureEdit()
        Me.LabelConsigne = New DevExpress.XtraEditors.LabelControl()
        Me.TreeList1 = New DevExpress.XtraTreeList.TreeList()
        Me.PresentationName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.Extension = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.BaseName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.FullName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TypeNode = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleSeparator3 = New DevExpress.XtraLayout.SimpleSeparator()
        Me.SimpleSeparator4 = New DevExpress.XtraLayout.SimpleSeparator()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutTextEditExterneLink = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleSeparator1 = New DevExpress.XtraLayout.SimpleSeparator()
        Me.SimpleSeparator5 = New DevExpress.XtraLayout.SimpleSeparator()
        Me.Tab_Target = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.CheckEditLeftAuto = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEditTopAuto = New DevExpress.XtraEditors.CheckEdit()
        Me.SpinEditLeft = New DevExpress.XtraEditors.SpinEdit()
        Me.SpinEditTop = New DevExpress.XtraEditors.SpinEdit()
        Me.SpinEditHeight = New DevExpress.XtraEditors.SpinEdit()
        Me.RadioGroupTarget = New DevExpress.XtraEditors.RadioGroup()
        Me.SpinEditWidth = New DevExpress.XtraEditors.SpinEdit()
        Me.CheckedListBoxOptions = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.LayoutControlGroupPopup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.GroupePopup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleSeparator2 = New DevExpress.XtraLayout.SimpleSeparator()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ButtonOk = New DevExpress.XtraEditors.SimpleButton()
        Me.ButtonCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraTreeListBlending1 = New DevExpress.XtraTreeList.Blending.XtraTreeListBlending()
        Me.ImageCollection2 = New DevExpress.Utils.ImageCollection(Me.components)
        CType(Me.TabControlLink, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlLink.SuspendLayout()
        Me.Tab_Link.SuspendLayout()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.TextEditExterneLink.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditExterneEmail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutoCultureCheck.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DDL_languageListe.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EraseImage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutTextEditExterneLink, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_Target.SuspendLayout()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.CheckEditLeftAuto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEditTopAuto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEditLeft.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEditTop.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEditHeight.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioGroupTarget.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEditWidth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckedListBoxOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupPopup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupePopup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControlLink
        '
        resources.ApplyResources(Me.TabControlLink, "TabControlLink")
        Me.TabControlLink.Name = "TabControlLink"
        Me.TabControlLink.SelectedTabPage = Me.Tab_Link
        Me.TabControlLink.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.Tab_Link, Me.Tab_Target})
        '
        'Tab_Link
        '
        Me.Tab_Link.Controls.Add(Me.LayoutControl1)
        Me.Tab_Link.Name = "Tab_Link"
        resources.ApplyResources(Me.Tab_Link, "Tab_Link")
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomizationMenu = False
        Me.LayoutControl1.Controls.Add(Me.TextEditExterneLink)
        Me.LayoutControl1.Controls.Add(Me.TextEditExterneEmail)
        Me.LayoutControl1.Controls.Add(Me.LabelURL)
        Me.LayoutControl1.Controls.Add(Me.LabelControl2)
        Me.LayoutControl1.Controls.Add(Me.AutoCultureCheck)
        Me.LayoutControl1.Controls.Add(Me.LabelControl1)
        Me.LayoutControl1.Controls.Add(Me.DDL_languageListe)
        Me.LayoutControl1.Controls.Add(Me.EraseImage)
        Me.LayoutControl1.Controls.Add(Me.LabelConsigne)
        Me.LayoutControl1.Controls.Add(Me.TreeList1)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'TextEditExterneLink
        '
        resources.ApplyResources(Me.TextEditExterneLink, "TextEditExterneLink")
        Me.TextEditExterneLink.Name = "TextEditExterneLink"
        Me.TextEditExterneLink.StyleController = Me.LayoutControl1
        '
        'TextEditExterneEmail
        '
        resources.ApplyResources(Me.TextEditExterneEmail, "TextEditExterneEmail")
        Me.TextEditExterneEmail.Name = "TextEditExterneEmail"
        Me.TextEditExterneEmail.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("TextEditExterneEmail.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.TextEditExterneEmail.StyleController = Me.LayoutControl1
        '
        'LabelURL
        '
        Me.LabelURL.Appearance.Options.UseTextOptions = True
        Me.LabelURL.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelURL.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.LabelURL, "LabelURL")
        Me.LabelURL.Name = "LabelURL"
        Me.LabelURL.StyleController = Me.LayoutControl1
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Options.UseTextOptions = True
        Me.LabelControl2.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.StyleController = Me.LayoutControl1
        '
        'AutoCultureCheck
        '
        resources.ApplyResources(Me.AutoCultureCheck, "AutoCultureCheck")
        Me.AutoCultureCheck.Name = "AutoCultureCheck"
        Me.AutoCultureCheck.Properties.Caption = resources.GetString("AutoCultureCheck.Properties.Caption")
        Me.AutoCultureCheck.StyleController = Me.LayoutControl1
        '
        'LabelControl1
        '
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.StyleController = Me.LayoutControl1
        '
        'DDL_languageListe
        '
        resources.ApplyResources(Me.DDL_languageListe, "DDL_languageListe")
        Me.DDL_languageListe.Name = "DDL_languageListe"
        Me.DDL_languageListe.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("DDL_languageListe.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.DDL_languageListe.StyleController = Me.LayoutControl1
        '
        'EraseImage
        '
        Me.EraseImage.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.EraseImage, "EraseImage")
        Me.EraseImage.Name = "EraseImage"
        Me.EraseImage.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.EraseImage.Properties.Appearance.Options.UseBackColor = True
        Me.EraseImage.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.EraseImage.StyleController = Me.LayoutControl1
        '
        'LabelConsigne
        '
        Me.LabelConsigne.Appearance.Options.UseTextOptions = True
        Me.LabelConsigne.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelConsigne.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.LabelConsigne, "LabelConsigne")
        Me.LabelConsigne.Name = "LabelConsigne"
        Me.LabelConsigne.StyleController = Me.LayoutControl1
        '
        'TreeList1
        '
        Me.TreeList1.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.PresentationName, Me.Extension, Me.BaseName, Me.FullName, Me.TypeNode})
        resources.ApplyResources(Me.TreeList1, "TreeList1")
        Me.TreeList1.Name = "TreeList1"
        Me.TreeList1.OptionsBehavior.Editable = False
        Me.TreeList1.OptionsMenu.EnableColumnMenu = False
        Me.TreeList1.OptionsMenu.EnableFooterMenu = False
        Me.TreeList1.OptionsView.ShowColumns = False
        Me.TreeList1.OptionsView.ShowIndicator = False
        Me.TreeList1.SelectImageList = Me.ImageCollection1
        '
        'PresentationName
        '
        resources.ApplyResources(Me.PresentationName, "PresentationName")
        Me.PresentationName.FieldName = "PresentationName"
        Me.PresentationName.Name = "PresentationName"
        '
        'Extension
        '
        resources.ApplyResources(Me.Extension, "Extension")
        Me.Extension.FieldName = "Extension"
        Me.Extension.Name = "Extension"
        '
        'BaseName
        '
        resources.ApplyResources(Me.BaseName, "BaseName")
        Me.BaseName.FieldName = "BaseName"
        Me.BaseName.Name = "BaseName"
        '
        'FullName
        '
        resources.ApplyResources(Me.FullName, "FullName")
        Me.FullName.FieldName = "FullName"
        Me.FullName.Name = "FullName"
        '
        'TypeNode
        '
        resources.ApplyResources(Me.TypeNode, "TypeNode")
        Me.TypeNode.FieldName = "TypeNode"
        Me.TypeNode.Name = "TypeNode"
        '
        'ImageCollection1
        '
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection1.Images.SetKeyName(0, "folder.png")
        Me.ImageCollection1.Images.SetKeyName(1, "html.png")
        Me.ImageCollection1.Images.SetKeyName(2, "RootSite.ico")
        Me.ImageCollection1.Images.SetKeyName(3, "eraser.png")
        Me.ImageCollection1.Images.SetKeyName(4, "stop.png")
        Me.ImageCollection1.Images.SetKeyName(5, "scroll.png")
        Me.ImageCollection1.Images.SetKeyName(6, "scroll2.png")
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem7, Me.LayoutControlGroup2, Me.LayoutControlGroup3, Me.SimpleSeparator1, Me.SimpleSeparator5})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(8, 8, 5, 5)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(357, 461)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem7.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LayoutControlItem7.Control = Me.LabelURL
        resources.ApplyResources(Me.LayoutControlItem7, "LayoutControlItem7")
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 414)
        Me.LayoutControlItem7.MinSize = New System.Drawing.Size(14, 17)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(341, 37)
        Me.LayoutControlItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem7.Spacing = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlItem7.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(92, 13)
        Me.LayoutControlItem7.TextToControlDistance = 5
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AppearanceGroup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LayoutControlGroup2.AppearanceGroup.Options.UseFont = True
        resources.ApplyResources(Me.LayoutControlGroup2, "LayoutControlGroup2")
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem4, Me.LayoutControlItem1, Me.LayoutControlItem11, Me.LayoutControlItem6, Me.LayoutControlItem9, Me.SimpleSeparator3, Me.SimpleSeparator4})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(341, 295)
        Me.LayoutControlGroup2.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem4.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LayoutControlItem4.Control = Me.LabelConsigne
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 47)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(129, 17)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(329, 24)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 2, 3)
        Me.LayoutControlItem4.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextToControlDistance = 0
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.AppearanceItemCaption.BorderColor = System.Drawing.Color.Transparent
        Me.LayoutControlItem1.AppearanceItemCaption.Options.UseBorderColor = True
        Me.LayoutControlItem1.Control = Me.TreeList1
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 71)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(329, 192)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.LabelControl2
        resources.ApplyResources(Me.LayoutControlItem11, "LayoutControlItem11")
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(329, 20)
        Me.LayoutControlItem11.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 3)
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextToControlDistance = 0
        Me.LayoutControlItem11.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.DDL_languageListe
        Me.LayoutControlItem6.ControlAlignment = System.Drawing.ContentAlignment.BottomLeft
        resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.ImageAlignment = System.Drawing.ContentAlignment.BottomLeft
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 20)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem6.Size = New System.Drawing.Size(229, 23)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(3, 13)
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.AutoCultureCheck
        Me.LayoutControlItem9.ControlAlignment = System.Drawing.ContentAlignment.TopRight
        resources.ApplyResources(Me.LayoutControlItem9, "LayoutControlItem9")
        Me.LayoutControlItem9.Location = New System.Drawing.Point(229, 20)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 2, 2, 2)
        Me.LayoutControlItem9.Size = New System.Drawing.Size(100, 23)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextToControlDistance = 0
        Me.LayoutControlItem9.TextVisible = False
        '
        'SimpleSeparator3
        '
        resources.ApplyResources(Me.SimpleSeparator3, "SimpleSeparator3")
        Me.SimpleSeparator3.Location = New System.Drawing.Point(0, 43)
        Me.SimpleSeparator3.Name = "SimpleSeparator3"
        Me.SimpleSeparator3.Size = New System.Drawing.Size(329, 2)
        '
        'SimpleSeparator4
        '
        resources.ApplyResources(Me.SimpleSeparator4, "SimpleSeparator4")
        Me.SimpleSeparator4.Location = New System.Drawing.Point(0, 45)
        Me.SimpleSeparator4.Name = "SimpleSeparator4"
        Me.SimpleSeparator4.Size = New System.Drawing.Size(329, 2)
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.AppearanceGroup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LayoutControlGroup3.AppearanceGroup.Options.UseFont = True
        resources.ApplyResources(Me.LayoutControlGroup3, "LayoutControlGroup3")
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3, Me.LayoutControlItem8, Me.LayoutControlItem10, Me.LayoutTextEditExterneLink})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 295)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(341, 115)
        Me.LayoutControlGroup3.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 5, 5)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.LabelControl1
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(271, 17)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(307, 25)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextToControlDistance = 0
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.EraseImage
        resources.ApplyResources(Me.LayoutControlItem8, "LayoutControlItem8")
        Me.LayoutControlItem8.Location = New System.Drawing.Point(307, 0)
        Me.LayoutControlItem8.MaxSize = New System.Drawing.Size(22, 0)
        Me.LayoutControlItem8.MinSize = New System.Drawing.Size(22, 20)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem8.Size = New System.Drawing.Size(22, 25)
        Me.LayoutControlItem8.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextToControlDistance = 0
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem10.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LayoutControlItem10.Control = Me.TextEditExterneEmail
        resources.ApplyResources(Me.LayoutControlItem10, "LayoutControlItem10")
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 49)
        Me.LayoutControlItem10.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem10.MinSize = New System.Drawing.Size(169, 24)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(329, 24)
        Me.LayoutControlItem10.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem10.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(55, 13)
        Me.LayoutControlItem10.TextToControlDistance = 5
        '
        'LayoutTextEditExterneLink
        '
        Me.LayoutTextEditExterneLink.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutTextEditExterneLink.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LayoutTextEditExterneLink.Control = Me.TextEditExterneLink
        resources.ApplyResources(Me.LayoutTextEditExterneLink, "LayoutTextEditExterneLink")
        Me.LayoutTextEditExterneLink.Location = New System.Drawing.Point(0, 25)
        Me.LayoutTextEditExterneLink.Name = "LayoutTextEditExterneLink"
        Me.LayoutTextEditExterneLink.Size = New System.Drawing.Size(329, 24)
        Me.LayoutTextEditExterneLink.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutTextEditExterneLink.TextSize = New System.Drawing.Size(55, 13)
        Me.LayoutTextEditExterneLink.TextToControlDistance = 5
        '
        'SimpleSeparator1
        '
        resources.ApplyResources(Me.SimpleSeparator1, "SimpleSeparator1")
        Me.SimpleSeparator1.Location = New System.Drawing.Point(0, 410)
        Me.SimpleSeparator1.Name = "SimpleSeparator1"
        Me.SimpleSeparator1.Size = New System.Drawing.Size(341, 2)
        '
        'SimpleSeparator5
        '
        resources.ApplyResources(Me.SimpleSeparator5, "SimpleSeparator5")
        Me.SimpleSeparator5.Location = New System.Drawing.Point(0, 412)
        Me.SimpleSeparator5.Name = "SimpleSeparator5"
        Me.SimpleSeparator5.Size = New System.Drawing.Size(341, 2)
        '
        'Tab_Target
        '
        Me.Tab_Target.Controls.Add(Me.LayoutControl2)
        Me.Tab_Target.Name = "Tab_Target"
        resources.ApplyResources(Me.Tab_Target, "Tab_Target")
        '
        'LayoutControl2
        '
        Me.LayoutControl2.AllowCustomizationMenu = False
        Me.LayoutControl2.Controls.Add(Me.CheckEditLeftAuto)
        Me.LayoutControl2.Controls.Add(Me.CheckEditTopAuto)
        Me.LayoutControl2.Controls.Add(Me.SpinEditLeft)
        Me.LayoutControl2.Controls.Add(Me.SpinEditTop)
        Me.LayoutControl2.Controls.Add(Me.SpinEditHeight)
        Me.LayoutControl2.Controls.Add(Me.RadioGroupTarget)
        Me.LayoutControl2.Controls.Add(Me.SpinEditWidth)
        Me.LayoutControl2.Controls.Add(Me.CheckedListBoxOptions)
        resources.ApplyResources(Me.LayoutControl2, "LayoutControl2")
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.Root = Me.LayoutControlGroupPopup
        '
        'CheckEditLeftAuto
        '
        resources.ApplyResources(Me.CheckEditLeftAuto, "CheckEditLeftAuto")
        Me.CheckEditLeftAuto.Name = "CheckEditLeftAuto"
        Me.CheckEditLeftAuto.Properties.Caption = resources.GetString("CheckEditLeftAuto.Properties.Caption")
        Me.CheckEditLeftAuto.StyleController = Me.LayoutControl2
        '
        'CheckEditTopAuto
        '
        resources.ApplyResources(Me.CheckEditTopAuto, "CheckEditTopAuto")
        Me.CheckEditTopAuto.Name = "CheckEditTopAuto"
        Me.CheckEditTopAuto.Properties.Caption = resources.GetString("CheckEditTopAuto.Properties.Caption")
        Me.CheckEditTopAuto.StyleController = Me.LayoutControl2
        '
        'SpinEditLeft
        '
        resources.ApplyResources(Me.SpinEditLeft, "SpinEditLeft")
        Me.SpinEditLeft.Name = "SpinEditLeft"
        Me.SpinEditLeft.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEditLeft.Properties.IsFloatValue = False
        Me.SpinEditLeft.Properties.Mask.EditMask = resources.GetString("SpinEditLeft.Properties.Mask.EditMask")
        Me.SpinEditLeft.Properties.MaxValue = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.SpinEditLeft.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.SpinEditLeft.StyleController = Me.LayoutControl2
        '
        'SpinEditTop
        '
        resources.ApplyResources(Me.SpinEditTop, "SpinEditTop")
        Me.SpinEditTop.Name = "SpinEditTop"
        Me.SpinEditTop.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEditTop.Properties.IsFloatValue = False
        Me.SpinEditTop.Properties.Mask.EditMask = resources.GetString("SpinEditTop.Properties.Mask.EditMask")
        Me.SpinEditTop.Properties.MaxValue = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.SpinEditTop.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.SpinEditTop.StyleController = Me.LayoutControl2
        '
        'SpinEditHeight
        '
        resources.ApplyResources(Me.SpinEditHeight, "SpinEditHeight")
        Me.SpinEditHeight.Name = "SpinEditHeight"
        Me.SpinEditHeight.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEditHeight.Properties.IsFloatValue = False
        Me.SpinEditHeight.Properties.Mask.EditMask = resources.GetString("SpinEditHeight.Properties.Mask.EditMask")
        Me.SpinEditHeight.Properties.MaxValue = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.SpinEditHeight.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.SpinEditHeight.StyleController = Me.LayoutControl2
        '
        'RadioGroupTarget
        '
        resources.ApplyResources(Me.RadioGroupTarget, "RadioGroupTarget")
        Me.RadioGroupTarget.Name = "RadioGroupTarget"
        Me.RadioGroupTarget.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RadioGroupTarget.Properties.Appearance.Options.UseBackColor = True
        Me.RadioGroupTarget.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RadioGroupTarget.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("RadioGroupTarget.Properties.Items"), resources.GetString("RadioGroupTarget.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("RadioGroupTarget.Properties.Items2"), resources.GetString("RadioGroupTarget.Properties.Items3")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("RadioGroupTarget.Properties.Items4"), resources.GetString("RadioGroupTarget.Properties.Items5"))})
        Me.RadioGroupTarget.StyleController = Me.LayoutControl2
        '
        'SpinEditWidth
        '
        resources.ApplyResources(Me.SpinEditWidth, "SpinEditWidth")
        Me.SpinEditWidth.Name = "SpinEditWidth"
        Me.SpinEditWidth.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEditWidth.Properties.IsFloatValue = False
        Me.SpinEditWidth.Properties.Mask.EditMask = resources.GetString("SpinEditWidth.Properties.Mask.EditMask")
        Me.SpinEditWidth.Properties.MaxValue = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.SpinEditWidth.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.SpinEditWidth.StyleController = Me.LayoutControl2
        '
        'CheckedListBoxOptions
        '
        Me.CheckedListBoxOptions.CheckOnClick = True
        Me.CheckedListBoxOptions.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetString("CheckedListBoxOptions.Items"), resources.GetString("CheckedListBoxOptions.Items1")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetString("CheckedListBoxOptions.Items2"), resources.GetString("CheckedListBoxOptions.Items3")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetString("CheckedListBoxOptions.Items4"), resources.GetString("CheckedListBoxOptions.Items5")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetString("CheckedListBoxOptions.Items6"), resources.GetString("CheckedListBoxOptions.Items7")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetString("CheckedListBoxOptions.Items8"), resources.GetString("CheckedListBoxOptions.Items9")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetString("CheckedListBoxOptions.Items10"), resources.GetString("CheckedListBoxOptions.Items11")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetString("CheckedListBoxOptions.Items12"), resources.GetString("CheckedListBoxOptions.Items13"))})
        resources.ApplyResources(Me.CheckedListBoxOptions, "CheckedListBoxOptions")
        Me.CheckedListBoxOptions.Name = "CheckedListBoxOptions"
        Me.CheckedListBoxOptions.StyleController = Me.LayoutControl2
        '
        'LayoutControlGroupPopup
        '
        resources.ApplyResources(Me.LayoutControlGroupPopup, "LayoutControlGroupPopup")
        Me.LayoutControlGroupPopup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroupPopup.GroupBordersVisible = False
        Me.LayoutControlGroupPopup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem19, Me.EmptySpaceItem1, Me.GroupePopup})
        Me.LayoutControlGroupPopup.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroupPopup.Name = "Root"
        Me.LayoutControlGroupPopup.Size = New System.Drawing.Size(357, 461)
        Me.LayoutControlGroupPopup.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroupPopup.TextVisible = False
        '
        'LayoutControlItem19
        '
        Me.LayoutControlItem19.Control = Me.RadioGroupTarget
        resources.ApplyResources(Me.LayoutControlItem19, "LayoutControlItem19")
        Me.LayoutControlItem19.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem19.Name = "LayoutControlItem19"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(337, 77)
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem19.TextToControlDistance = 0
        Me.LayoutControlItem19.TextVisible = False
        '
        'EmptySpaceItem1
        '
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 362)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(337, 79)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'GroupePopup
        '
        resources.ApplyResources(Me.GroupePopup, "GroupePopup")
        Me.GroupePopup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem16, Me.LayoutControlItem18, Me.LayoutControlItem15, Me.LayoutControlItem17, Me.LayoutControlItem14, Me.LayoutControlItem13, Me.SimpleSeparator2, Me.LayoutControlItem12})
        Me.GroupePopup.Location = New System.Drawing.Point(0, 77)
        Me.GroupePopup.Name = "GroupePopup"
        Me.GroupePopup.Size = New System.Drawing.Size(337, 285)
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.CheckedListBoxOptions
        resources.ApplyResources(Me.LayoutControlItem16, "LayoutControlItem16")
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 98)
        Me.LayoutControlItem16.Name = "LayoutControlItem5"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(313, 143)
        Me.LayoutControlItem16.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 10, 0)
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem16.TextToControlDistance = 0
        Me.LayoutControlItem16.TextVisible = False
        '
        'LayoutControlItem18
        '
        Me.LayoutControlItem18.Control = Me.CheckEditLeftAuto
        resources.ApplyResources(Me.LayoutControlItem18, "LayoutControlItem18")
        Me.LayoutControlItem18.Location = New System.Drawing.Point(262, 74)
        Me.LayoutControlItem18.Name = "LayoutControlItem7"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(51, 24)
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem18.TextToControlDistance = 0
        Me.LayoutControlItem18.TextVisible = False
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.SpinEditLeft
        resources.ApplyResources(Me.LayoutControlItem15, "LayoutControlItem15")
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 74)
        Me.LayoutControlItem15.Name = "LayoutControlItem4"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(262, 24)
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(130, 13)
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.Control = Me.CheckEditTopAuto
        resources.ApplyResources(Me.LayoutControlItem17, "LayoutControlItem17")
        Me.LayoutControlItem17.Location = New System.Drawing.Point(262, 50)
        Me.LayoutControlItem17.MaxSize = New System.Drawing.Size(60, 23)
        Me.LayoutControlItem17.MinSize = New System.Drawing.Size(1, 23)
        Me.LayoutControlItem17.Name = "LayoutControlItem6"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(51, 24)
        Me.LayoutControlItem17.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem17.TextToControlDistance = 0
        Me.LayoutControlItem17.TextVisible = False
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.SpinEditTop
        resources.ApplyResources(Me.LayoutControlItem14, "LayoutControlItem14")
        Me.LayoutControlItem14.Location = New System.Drawing.Point(0, 50)
        Me.LayoutControlItem14.Name = "LayoutControlItem3"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(262, 24)
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(130, 13)
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.SpinEditHeight
        resources.ApplyResources(Me.LayoutControlItem13, "LayoutControlItem13")
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 26)
        Me.LayoutControlItem13.Name = "LayoutControlItem2"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(313, 24)
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(130, 13)
        '
        'SimpleSeparator2
        '
        resources.ApplyResources(Me.SimpleSeparator2, "SimpleSeparator2")
        Me.SimpleSeparator2.Location = New System.Drawing.Point(0, 24)
        Me.SimpleSeparator2.Name = "SimpleSeparator2"
        Me.SimpleSeparator2.Size = New System.Drawing.Size(313, 2)
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.SpinEditWidth
        resources.ApplyResources(Me.LayoutControlItem12, "LayoutControlItem12")
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem12.Name = "LayoutControlItem1"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(313, 24)
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(130, 13)
        '
        'ButtonOk
        '
        Me.ButtonOk.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.ButtonOk, "ButtonOk")
        Me.ButtonOk.Name = "ButtonOk"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        '
        'XtraTreeListBlending1
        '
        Me.XtraTreeListBlending1.AlphaStyles.AddReplace("GroupButton", 116)
        Me.XtraTreeListBlending1.TreeListControl = Me.TreeList1
        '
        'ImageCollection2
        '
        Me.ImageCollection2.ImageStream = CType(resources.GetObject("ImageCollection2.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'FrmSelectLink
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.TabControlLink)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSelectLink"
        Me.ShowInTaskbar = False
        CType(Me.TabControlLink, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlLink.ResumeLayout(False)
        Me.Tab_Link.ResumeLayout(False)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.TextEditExterneLink.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditExterneEmail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutoCultureCheck.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DDL_languageListe.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EraseImage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutTextEditExterneLink, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_Target.ResumeLayout(False)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.CheckEditLeftAuto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEditTopAuto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditLeft.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditTop.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditHeight.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioGroupTarget.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditWidth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckedListBoxOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupPopup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupePopup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TextEditExterneEmail As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelURL As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents EraseImage As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents TreeList1 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleSeparator1 As DevExpress.XtraLayout.SimpleSeparator
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents XtraTreeListBlending1 As DevExpress.XtraTreeList.Blending.XtraTreeListBlending
    Friend WithEvents SimpleSeparator3 As DevExpress.XtraLayout.SimpleSeparator
    Friend WithEvents SimpleSeparator4 As DevExpress.XtraLayout.SimpleSeparator
    Friend WithEvents SimpleSeparator5 As DevExpress.XtraLayout.SimpleSeparator
    Friend WithEvents ImageCollection2 As DevExpress.Utils.ImageCollection
End Class
End Namespace
