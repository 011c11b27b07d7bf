<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRssEditor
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
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl
        Me.PathName = New System.Windows.Forms.TextBox
        Me.ValideRss = New DevExpress.XtraEditors.SimpleButton
        Me.Desc2 = New DevExpress.XtraEditors.TextEdit
        Me.Link = New DevExpress.XtraEditors.TextEdit
        Me.Title = New DevExpress.XtraEditors.TextEdit
        Me.Pubdate = New DevExpress.XtraEditors.TextEdit
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.Textbox4 = New DevExpress.XtraLayout.LayoutControlItem
        Me.Textbox1 = New DevExpress.XtraLayout.LayoutControlItem
        Me.Textbox2 = New DevExpress.XtraLayout.LayoutControlItem
        Me.Textbox3 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem
        Me.TextBox9 = New DevExpress.XtraLayout.LayoutControlItem
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage
        Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl
        Me.CreateValidate = New DevExpress.XtraEditors.SimpleButton
        Me.CreateTitle = New DevExpress.XtraEditors.TextEdit
        Me.Createpubdate = New DevExpress.XtraEditors.TextEdit
        Me.CreateLink = New DevExpress.XtraEditors.TextEdit
        Me.CreateDescription = New DevExpress.XtraEditors.MemoEdit
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.Msgbox1 = New DevExpress.XtraLayout.LayoutControlItem
        Me.Textbox7 = New DevExpress.XtraLayout.LayoutControlItem
        Me.Textbox6 = New DevExpress.XtraLayout.LayoutControlItem
        Me.Textbox5 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage
        Me.LayoutControl4 = New DevExpress.XtraLayout.LayoutControl
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.SimpleSeparator4 = New DevExpress.XtraLayout.SimpleSeparator
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem
        Me.Desc = New DevExpress.XtraLayout.LayoutControlItem
        Me.Titre = New DevExpress.XtraLayout.LayoutControlItem
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.Desc2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Link.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Title.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pubdate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Textbox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Textbox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Textbox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Textbox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage2.SuspendLayout()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl3.SuspendLayout()
        CType(Me.CreateTitle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Createpubdate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CreateLink.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CreateDescription.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Msgbox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Textbox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Textbox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Textbox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage3.SuspendLayout()
        CType(Me.LayoutControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Desc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Titre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.XtraTabControl1)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(1180, 533)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Location = New System.Drawing.Point(12, 12)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(1156, 507)
        Me.XtraTabControl1.TabIndex = 9
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2, Me.XtraTabPage3})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.LayoutControl2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(1149, 478)
        Me.XtraTabPage1.Text = "Creation de Flux Rss"
        '
        'LayoutControl2
        '
        Me.LayoutControl2.Controls.Add(Me.PathName)
        Me.LayoutControl2.Controls.Add(Me.Desc2)
        Me.LayoutControl2.Controls.Add(Me.Link)
        Me.LayoutControl2.Controls.Add(Me.Title)
        Me.LayoutControl2.Controls.Add(Me.Pubdate)
        Me.LayoutControl2.Controls.Add(Me.ValideRss)
        Me.LayoutControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.Root = Me.LayoutControlGroup2
        Me.LayoutControl2.Size = New System.Drawing.Size(1149, 478)
        Me.LayoutControl2.TabIndex = 0
        Me.LayoutControl2.Text = "LayoutControl2"
        '
        'PathName
        '
        Me.PathName.Location = New System.Drawing.Point(144, 108)
        Me.PathName.Name = "PathName"
        Me.PathName.Size = New System.Drawing.Size(993, 20)
        Me.PathName.TabIndex = 9
        '
        'ValideRss
        '
        Me.ValideRss.Location = New System.Drawing.Point(12, 132)
        Me.ValideRss.Name = "ValideRss"
        Me.ValideRss.Size = New System.Drawing.Size(1125, 22)
        Me.ValideRss.StyleController = Me.LayoutControl2
        Me.ValideRss.TabIndex = 8
        Me.ValideRss.Text = "Creer un nouveau Flux Rss"
        '
        'Desc2
        '
        Me.Desc2.Location = New System.Drawing.Point(144, 60)
        Me.Desc2.Name = "Desc2"
        Me.Desc2.Size = New System.Drawing.Size(993, 20)
        Me.Desc2.StyleController = Me.LayoutControl2
        Me.Desc2.TabIndex = 7
        '
        'Link
        '
        Me.Link.Location = New System.Drawing.Point(144, 36)
        Me.Link.Name = "Link"
        Me.Link.Size = New System.Drawing.Size(993, 20)
        Me.Link.StyleController = Me.LayoutControl2
        Me.Link.TabIndex = 6
        '
        'Title
        '
        Me.Title.Location = New System.Drawing.Point(144, 12)
        Me.Title.Name = "Title"
        Me.Title.Size = New System.Drawing.Size(993, 20)
        Me.Title.StyleController = Me.LayoutControl2
        Me.Title.TabIndex = 5
        '
        'Pubdate
        '
        Me.Pubdate.Location = New System.Drawing.Point(144, 84)
        Me.Pubdate.Name = "Pubdate"
        Me.Pubdate.Properties.Mask.EditMask = "d"
        Me.Pubdate.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTime
        Me.Pubdate.Size = New System.Drawing.Size(993, 20)
        Me.Pubdate.StyleController = Me.LayoutControl2
        Me.Pubdate.TabIndex = 4
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.CustomizationFormText = "LayoutControlGroup2"
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.Textbox4, Me.Textbox1, Me.Textbox2, Me.Textbox3, Me.LayoutControlItem6, Me.TextBox9})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(1149, 478)
        Me.LayoutControlGroup2.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup2.Text = "LayoutControlGroup2"
        Me.LayoutControlGroup2.TextVisible = False
        '
        'Textbox4
        '
        Me.Textbox4.Control = Me.Pubdate
        Me.Textbox4.CustomizationFormText = "Date de publication du flux"
        Me.Textbox4.Location = New System.Drawing.Point(0, 72)
        Me.Textbox4.Name = "Textbox4"
        Me.Textbox4.Size = New System.Drawing.Size(1129, 24)
        Me.Textbox4.Text = "Date de publication du flux"
        Me.Textbox4.TextSize = New System.Drawing.Size(128, 13)
        '
        'Textbox1
        '
        Me.Textbox1.Control = Me.Title
        Me.Textbox1.CustomizationFormText = "LayoutControlItem3"
        Me.Textbox1.Location = New System.Drawing.Point(0, 0)
        Me.Textbox1.Name = "Textbox1"
        Me.Textbox1.Size = New System.Drawing.Size(1129, 24)
        Me.Textbox1.Text = "Titre"
        Me.Textbox1.TextSize = New System.Drawing.Size(128, 13)
        '
        'Textbox2
        '
        Me.Textbox2.Control = Me.Link
        Me.Textbox2.CustomizationFormText = "LayoutControlItem4"
        Me.Textbox2.Location = New System.Drawing.Point(0, 24)
        Me.Textbox2.Name = "Textbox2"
        Me.Textbox2.Size = New System.Drawing.Size(1129, 24)
        Me.Textbox2.Text = "Lien du site"
        Me.Textbox2.TextSize = New System.Drawing.Size(128, 13)
        '
        'Textbox3
        '
        Me.Textbox3.Control = Me.Desc2
        Me.Textbox3.CustomizationFormText = "Description du  flux"
        Me.Textbox3.Location = New System.Drawing.Point(0, 48)
        Me.Textbox3.Name = "Desc"
        Me.Textbox3.Size = New System.Drawing.Size(1129, 24)
        Me.Textbox3.Text = "Description du  flux"
        Me.Textbox3.TextSize = New System.Drawing.Size(128, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.ValideRss
        Me.LayoutControlItem6.CustomizationFormText = "LayoutControlItem6"
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(1129, 338)
        Me.LayoutControlItem6.Text = "LayoutControlItem6"
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextToControlDistance = 0
        Me.LayoutControlItem6.TextVisible = False
        '
        'TextBox9
        '
        Me.TextBox9.Control = Me.PathName
        Me.TextBox9.CustomizationFormText = "Nom du flux Rss"
        Me.TextBox9.Location = New System.Drawing.Point(0, 96)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(1129, 24)
        Me.TextBox9.Text = "Nom du flux Rss"
        Me.TextBox9.TextSize = New System.Drawing.Size(128, 13)
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.LayoutControl3)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(1149, 478)
        Me.XtraTabPage2.Text = "Création d'Article"
        '
        'LayoutControl3
        '
        Me.LayoutControl3.Controls.Add(Me.CreateValidate)
        Me.LayoutControl3.Controls.Add(Me.CreateTitle)
        Me.LayoutControl3.Controls.Add(Me.Createpubdate)
        Me.LayoutControl3.Controls.Add(Me.CreateLink)
        Me.LayoutControl3.Controls.Add(Me.CreateDescription)
        Me.LayoutControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl3.Name = "LayoutControl3"
        Me.LayoutControl3.Root = Me.LayoutControlGroup3
        Me.LayoutControl3.Size = New System.Drawing.Size(1149, 478)
        Me.LayoutControl3.TabIndex = 0
        Me.LayoutControl3.Text = "LayoutControl3"
        '
        'CreateValidate
        '
        Me.CreateValidate.Location = New System.Drawing.Point(12, 444)
        Me.CreateValidate.Name = "CreateValidate"
        Me.CreateValidate.Size = New System.Drawing.Size(1125, 22)
        Me.CreateValidate.StyleController = Me.LayoutControl3
        Me.CreateValidate.TabIndex = 8
        Me.CreateValidate.Text = "Creer un nouvel article"
        '
        'CreateTitle
        '
        Me.CreateTitle.Location = New System.Drawing.Point(141, 12)
        Me.CreateTitle.Name = "CreateTitle"
        Me.CreateTitle.Size = New System.Drawing.Size(996, 20)
        Me.CreateTitle.StyleController = Me.LayoutControl3
        Me.CreateTitle.TabIndex = 7
        '
        'Createpubdate
        '
        Me.Createpubdate.Location = New System.Drawing.Point(141, 36)
        Me.Createpubdate.Name = "Createpubdate"
        Me.Createpubdate.Properties.Mask.EditMask = "d"
        Me.Createpubdate.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTime
        Me.Createpubdate.Size = New System.Drawing.Size(996, 20)
        Me.Createpubdate.StyleController = Me.LayoutControl3
        Me.Createpubdate.TabIndex = 6
        '
        'CreateLink
        '
        Me.CreateLink.Location = New System.Drawing.Point(141, 60)
        Me.CreateLink.Name = "CreateLink"
        Me.CreateLink.Size = New System.Drawing.Size(996, 20)
        Me.CreateLink.StyleController = Me.LayoutControl3
        Me.CreateLink.TabIndex = 5
        '
        'CreateDescription
        '
        Me.CreateDescription.Location = New System.Drawing.Point(141, 84)
        Me.CreateDescription.Name = "CreateDescription"
        Me.CreateDescription.Size = New System.Drawing.Size(996, 356)
        Me.CreateDescription.StyleController = Me.LayoutControl3
        Me.CreateDescription.TabIndex = 4
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.CustomizationFormText = "LayoutControlGroup3"
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.Msgbox1, Me.Textbox7, Me.Textbox6, Me.Textbox5, Me.LayoutControlItem7})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(1149, 478)
        Me.LayoutControlGroup3.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup3.Text = "LayoutControlGroup3"
        Me.LayoutControlGroup3.TextVisible = False
        '
        'Msgbox1
        '
        Me.Msgbox1.Control = Me.CreateDescription
        Me.Msgbox1.CustomizationFormText = "Contenu de l'article"
        Me.Msgbox1.Location = New System.Drawing.Point(0, 72)
        Me.Msgbox1.Name = "Msgbox1"
        Me.Msgbox1.Size = New System.Drawing.Size(1129, 360)
        Me.Msgbox1.Text = "Contenu de l'article"
        Me.Msgbox1.TextSize = New System.Drawing.Size(125, 13)
        '
        'Textbox7
        '
        Me.Textbox7.Control = Me.CreateLink
        Me.Textbox7.CustomizationFormText = "Lien de l'article sur le site"
        Me.Textbox7.Location = New System.Drawing.Point(0, 48)
        Me.Textbox7.Name = "Textbox7"
        Me.Textbox7.Size = New System.Drawing.Size(1129, 24)
        Me.Textbox7.Text = "Lien de l'article sur le site"
        Me.Textbox7.TextSize = New System.Drawing.Size(125, 13)
        '
        'Textbox6
        '
        Me.Textbox6.Control = Me.Createpubdate
        Me.Textbox6.CustomizationFormText = "Date de publication Article"
        Me.Textbox6.Location = New System.Drawing.Point(0, 24)
        Me.Textbox6.Name = "Textbox6"
        Me.Textbox6.Size = New System.Drawing.Size(1129, 24)
        Me.Textbox6.Text = "Date de publication Article"
        Me.Textbox6.TextSize = New System.Drawing.Size(125, 13)
        '
        'Textbox5
        '
        Me.Textbox5.Control = Me.CreateTitle
        Me.Textbox5.CustomizationFormText = "Titre"
        Me.Textbox5.Location = New System.Drawing.Point(0, 0)
        Me.Textbox5.Name = "Textbox5"
        Me.Textbox5.Size = New System.Drawing.Size(1129, 24)
        Me.Textbox5.Text = "Titre"
        Me.Textbox5.TextSize = New System.Drawing.Size(125, 13)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.CreateValidate
        Me.LayoutControlItem7.CustomizationFormText = "LayoutControlItem7"
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 432)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(1129, 26)
        Me.LayoutControlItem7.Text = "LayoutControlItem7"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextToControlDistance = 0
        Me.LayoutControlItem7.TextVisible = False
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.LayoutControl4)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(1149, 478)
        Me.XtraTabPage3.Text = "Edition d'Article"
        '
        'LayoutControl4
        '
        Me.LayoutControl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl4.Name = "LayoutControl4"
        Me.LayoutControl4.Root = Me.LayoutControlGroup4
        Me.LayoutControl4.Size = New System.Drawing.Size(1149, 478)
        Me.LayoutControl4.TabIndex = 0
        Me.LayoutControl4.Text = "LayoutControl4"
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.CustomizationFormText = "LayoutControlGroup4"
        Me.LayoutControlGroup4.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup4.GroupBordersVisible = False
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup4.Name = "LayoutControlGroup4"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(1149, 478)
        Me.LayoutControlGroup4.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup4.Text = "LayoutControlGroup4"
        Me.LayoutControlGroup4.TextVisible = False
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "Root"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.SimpleSeparator4, Me.LayoutControlItem2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(1180, 533)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Text = "Root"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'SimpleSeparator4
        '
        Me.SimpleSeparator4.CustomizationFormText = "SimpleSeparator4"
        Me.SimpleSeparator4.Location = New System.Drawing.Point(0, 511)
        Me.SimpleSeparator4.Name = "SimpleSeparator4"
        Me.SimpleSeparator4.Size = New System.Drawing.Size(1160, 2)
        Me.SimpleSeparator4.Text = "SimpleSeparator4"
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.XtraTabControl1
        Me.LayoutControlItem2.CustomizationFormText = "LayoutControlItem2"
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(236, 24)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(1160, 511)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.Text = "LayoutControlItem2"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'Desc
        '
        Me.Desc.Control = Me.Desc2
        Me.Desc.CustomizationFormText = "Description du  flux"
        Me.Desc.Location = New System.Drawing.Point(0, 48)
        Me.Desc.Name = "Desc"
        Me.Desc.Size = New System.Drawing.Size(1029, 24)
        Me.Desc.Text = "Description du  flux"
        Me.Desc.TextSize = New System.Drawing.Size(128, 13)
        Me.Desc.TextToControlDistance = 5
        '
        'Titre
        '
        Me.Titre.CustomizationFormText = "Titre"
        Me.Titre.Location = New System.Drawing.Point(0, 0)
        Me.Titre.Name = "Titre"
        Me.Titre.Size = New System.Drawing.Size(439, 98)
        Me.Titre.Text = "Titre"
        Me.Titre.TextSize = New System.Drawing.Size(128, 13)
        Me.Titre.TextToControlDistance = 5
        '
        'FrmRssEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1180, 539)
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "FrmRssEditor"
        Me.Text = "RssEditor"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.Desc2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Link.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Title.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pubdate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Textbox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Textbox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Textbox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Textbox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage2.ResumeLayout(False)
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl3.ResumeLayout(False)
        CType(Me.CreateTitle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Createpubdate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CreateLink.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CreateDescription.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Msgbox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Textbox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Textbox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Textbox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage3.ResumeLayout(False)
        CType(Me.LayoutControl4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Desc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Titre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents SimpleSeparator4 As DevExpress.XtraLayout.SimpleSeparator
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents Titre As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Desc2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Link As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Title As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Pubdate As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Textbox4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Textbox1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Textbox2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Desc As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ValideRss As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents XtraTabPage3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LayoutControl3 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControl4 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents Createpubdate As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CreateLink As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CreateDescription As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents Msgbox1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Textbox7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Textbox6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CreateTitle As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Textbox5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CreateValidate As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Textbox3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PathName As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As DevExpress.XtraLayout.LayoutControlItem
End Class
