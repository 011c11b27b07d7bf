Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend NotInheritable Class FrmLibrary
    Inherits DevExpress.XtraEditors.XtraForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLibrary))
        Me.XtraTabControl = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageImage = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlDXListFilesImage = New ZenleTro.Controls.CtlListLibrary()
        Me.XtraTabPageVideo = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlDXListFilesVideo = New ZenleTro.Controls.CtlListLibrary()
        Me.XtraTabPageAudio = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlDXListFilesAudio = New ZenleTro.Controls.CtlListLibrary()
        Me.XtraTabPageFlash = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlDXListFilesFlash = New ZenleTro.Controls.CtlListLibrary()
        Me.XtraTabPageOther = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlDXListFilesOther = New ZenleTro.Controls.CtlListLibrary()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BarButtonAddFile = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonAddFolder = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonView = New DevExpress.XtraBars.BarSubItem()
        Me.BarViewLargeIcon = New DevExpress.XtraBars.BarCheckItem()
        Me.BarViewSmallIcon = New DevExpress.XtraBars.BarCheckItem()
        Me.BBI_UploadRessource = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.ICMenu16x16 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.RepositoryItemImageComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.Label_FolderPath = New DevExpress.XtraEditors.LabelControl()
        Me.Label_folder = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditLinkValue = New DevExpress.XtraEditors.TextEdit()
        Me.ButtonSelect = New DevExpress.XtraEditors.SimpleButton()
        Me.ButtonAbord = New DevExpress.XtraEditors.SimpleButton()
        Me.EraseLink = New DevExpress.XtraEditors.PictureEdit()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AsyncLoad = New System.Windows.Forms.Timer(Me.components)
        CType(Me.XtraTabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl.SuspendLayout()
        Me.XtraTabPageImage.SuspendLayout()
        Me.XtraTabPageVideo.SuspendLayout()
        Me.XtraTabPageAudio.SuspendLayout()
        Me.XtraTabPageFlash.SuspendLayout()
        Me.XtraTabPageOther.SuspendLayout()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ICMenu16x16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.TextEditLinkValue.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EraseLink.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XtraTabControl
        '
        resources.ApplyResources(Me.XtraTabControl, "XtraTabControl")
        Me.XtraTabControl.Name = "XtraTabControl"
        Me.XtraTabControl.SelectedTabPage = Me.XtraTabPageImage
        Me.XtraTabControl.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageImage, Me.XtraTabPageVideo, Me.XtraTabPageAudio, Me.XtraTabPageFlash, Me.XtraTabPageOther})
        Me.XtraTabControl.TabStop = False
        '
        'XtraTabPageImage
        '
        Me.XtraTabPageImage.Controls.Add(Me.CtlDXListFilesImage)
        Me.XtraTabPageImage.Image = CType(resources.GetObject("XtraTabPageImage.Image"), System.Drawing.Image)
        Me.XtraTabPageImage.Name = "XtraTabPageImage"
        Me.XtraTabPageImage.PageEnabled = False
        resources.ApplyResources(Me.XtraTabPageImage, "XtraTabPageImage")
        '
        'CtlDXListFilesImage
        '
        resources.ApplyResources(Me.CtlDXListFilesImage, "CtlDXListFilesImage")
        Me.CtlDXListFilesImage.Name = "CtlDXListFilesImage"
        '
        'XtraTabPageVideo
        '
        Me.XtraTabPageVideo.Controls.Add(Me.CtlDXListFilesVideo)
        Me.XtraTabPageVideo.Image = CType(resources.GetObject("XtraTabPageVideo.Image"), System.Drawing.Image)
        Me.XtraTabPageVideo.Name = "XtraTabPageVideo"
        Me.XtraTabPageVideo.PageEnabled = False
        resources.ApplyResources(Me.XtraTabPageVideo, "XtraTabPageVideo")
        '
        'CtlDXListFilesVideo
        '
        resources.ApplyResources(Me.CtlDXListFilesVideo, "CtlDXListFilesVideo")
        Me.CtlDXListFilesVideo.Name = "CtlDXListFilesVideo"
        '
        'XtraTabPageAudio
        '
        Me.XtraTabPageAudio.Controls.Add(Me.CtlDXListFilesAudio)
        Me.XtraTabPageAudio.Image = CType(resources.GetObject("XtraTabPageAudio.Image"), System.Drawing.Image)
        Me.XtraTabPageAudio.Name = "XtraTabPageAudio"
        Me.XtraTabPageAudio.PageEnabled = False
        resources.ApplyResources(Me.XtraTabPageAudio, "XtraTabPageAudio")
        '
        'CtlDXListFilesAudio
        '
        resources.ApplyResources(Me.CtlDXListFilesAudio, "CtlDXListFilesAudio")
        Me.CtlDXListFilesAudio.Name = "CtlDXListFilesAudio"
        '
        'XtraTabPageFlash
        '
        Me.XtraTabPageFlash.Controls.Add(Me.CtlDXListFilesFlash)
        Me.XtraTabPageFlash.Image = CType(resources.GetObject("XtraTabPageFlash.Image"), System.Drawing.Image)
        Me.XtraTabPageFlash.Name = "XtraTabPageFlash"
        Me.XtraTabPageFlash.PageEnabled = False
        resources.ApplyResources(Me.XtraTabPageFlash, "XtraTabPageFlash")
        '
        'CtlDXListFilesFlash
        '
        resources.ApplyResources(Me.CtlDXListFilesFlash, "CtlDXListFilesFlash")
        Me.CtlDXListFilesFlash.Name = "CtlDXListFilesFlash"
        '
        'XtraTabPageOther
        '
        Me.XtraTabPageOther.Controls.Add(Me.CtlDXListFilesOther)
        Me.XtraTabPageOther.Image = CType(resources.GetObject("XtraTabPageOther.Image"), System.Drawing.Image)
        Me.XtraTabPageOther.Name = "XtraTabPageOther"
        Me.XtraTabPageOther.PageEnabled = False
        resources.ApplyResources(Me.XtraTabPageOther, "XtraTabPageOther")
        '
        'CtlDXListFilesOther
        '
        resources.ApplyResources(Me.CtlDXListFilesOther, "CtlDXListFilesOther")
        Me.CtlDXListFilesOther.Name = "CtlDXListFilesOther"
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
        Me.BarManager1.Images = Me.ICMenu16x16
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonAddFile, Me.BarButtonDelete, Me.BarButtonView, Me.BarViewLargeIcon, Me.BarViewSmallIcon, Me.BarButtonAddFolder, Me.BarButtonRefresh, Me.BBI_UploadRessource})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 9
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemImageComboBox1})
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonAddFile), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonAddFolder), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonRefresh), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonDelete), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonView), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_UploadRessource)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DisableClose = True
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar2, "Bar2")
        '
        'BarButtonAddFile
        '
        resources.ApplyResources(Me.BarButtonAddFile, "BarButtonAddFile")
        Me.BarButtonAddFile.Glyph = CType(resources.GetObject("BarButtonAddFile.Glyph"), System.Drawing.Image)
        Me.BarButtonAddFile.Id = 0
        Me.BarButtonAddFile.Name = "BarButtonAddFile"
        Me.BarButtonAddFile.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonAddFolder
        '
        resources.ApplyResources(Me.BarButtonAddFolder, "BarButtonAddFolder")
        Me.BarButtonAddFolder.Glyph = CType(resources.GetObject("BarButtonAddFolder.Glyph"), System.Drawing.Image)
        Me.BarButtonAddFolder.Id = 6
        Me.BarButtonAddFolder.Name = "BarButtonAddFolder"
        Me.BarButtonAddFolder.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonRefresh
        '
        resources.ApplyResources(Me.BarButtonRefresh, "BarButtonRefresh")
        Me.BarButtonRefresh.Glyph = CType(resources.GetObject("BarButtonRefresh.Glyph"), System.Drawing.Image)
        Me.BarButtonRefresh.Id = 7
        Me.BarButtonRefresh.Name = "BarButtonRefresh"
        Me.BarButtonRefresh.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonDelete
        '
        resources.ApplyResources(Me.BarButtonDelete, "BarButtonDelete")
        Me.BarButtonDelete.Glyph = CType(resources.GetObject("BarButtonDelete.Glyph"), System.Drawing.Image)
        Me.BarButtonDelete.Id = 1
        Me.BarButtonDelete.Name = "BarButtonDelete"
        Me.BarButtonDelete.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonView
        '
        resources.ApplyResources(Me.BarButtonView, "BarButtonView")
        Me.BarButtonView.Glyph = CType(resources.GetObject("BarButtonView.Glyph"), System.Drawing.Image)
        Me.BarButtonView.Id = 2
        Me.BarButtonView.ImageIndex = 3
        Me.BarButtonView.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarViewLargeIcon), New DevExpress.XtraBars.LinkPersistInfo(Me.BarViewSmallIcon)})
        Me.BarButtonView.Name = "BarButtonView"
        Me.BarButtonView.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarViewLargeIcon
        '
        resources.ApplyResources(Me.BarViewLargeIcon, "BarViewLargeIcon")
        Me.BarViewLargeIcon.Id = 3
        Me.BarViewLargeIcon.Name = "BarViewLargeIcon"
        '
        'BarViewSmallIcon
        '
        resources.ApplyResources(Me.BarViewSmallIcon, "BarViewSmallIcon")
        Me.BarViewSmallIcon.Id = 4
        Me.BarViewSmallIcon.Name = "BarViewSmallIcon"
        '
        'BBI_UploadRessource
        '
        resources.ApplyResources(Me.BBI_UploadRessource, "BBI_UploadRessource")
        Me.BBI_UploadRessource.Glyph = CType(resources.GetObject("BBI_UploadRessource.Glyph"), System.Drawing.Image)
        Me.BBI_UploadRessource.Id = 8
        Me.BBI_UploadRessource.Name = "BBI_UploadRessource"
        Me.BBI_UploadRessource.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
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
        'ICMenu16x16
        '
        Me.ICMenu16x16.ImageStream = CType(resources.GetObject("ICMenu16x16.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ICMenu16x16.Images.SetKeyName(0, "document_into.png")
        Me.ICMenu16x16.Images.SetKeyName(1, "folder_add.png")
        Me.ICMenu16x16.Images.SetKeyName(2, "delete.png")
        Me.ICMenu16x16.Images.SetKeyName(3, "view.png")
        '
        'RepositoryItemImageComboBox1
        '
        resources.ApplyResources(Me.RepositoryItemImageComboBox1, "RepositoryItemImageComboBox1")
        Me.RepositoryItemImageComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemImageComboBox1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemImageComboBox1.Name = "RepositoryItemImageComboBox1"
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomizationMenu = False
        Me.LayoutControl1.Controls.Add(Me.Label_FolderPath)
        Me.LayoutControl1.Controls.Add(Me.Label_folder)
        Me.LayoutControl1.Controls.Add(Me.TextEditLinkValue)
        Me.LayoutControl1.Controls.Add(Me.ButtonSelect)
        Me.LayoutControl1.Controls.Add(Me.ButtonAbord)
        Me.LayoutControl1.Controls.Add(Me.XtraTabControl)
        Me.LayoutControl1.Controls.Add(Me.EraseLink)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'Label_FolderPath
        '
        resources.ApplyResources(Me.Label_FolderPath, "Label_FolderPath")
        Me.Label_FolderPath.Name = "Label_FolderPath"
        Me.Label_FolderPath.StyleController = Me.LayoutControl1
        '
        'Label_folder
        '
        resources.ApplyResources(Me.Label_folder, "Label_folder")
        Me.Label_folder.Name = "Label_folder"
        Me.Label_folder.StyleController = Me.LayoutControl1
        '
        'TextEditLinkValue
        '
        resources.ApplyResources(Me.TextEditLinkValue, "TextEditLinkValue")
        Me.TextEditLinkValue.MenuManager = Me.BarManager1
        Me.TextEditLinkValue.Name = "TextEditLinkValue"
        Me.TextEditLinkValue.Properties.ReadOnly = True
        Me.TextEditLinkValue.StyleController = Me.LayoutControl1
        '
        'ButtonSelect
        '
        Me.ButtonSelect.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.ButtonSelect, "ButtonSelect")
        Me.ButtonSelect.Name = "ButtonSelect"
        Me.ButtonSelect.StyleController = Me.LayoutControl1
        '
        'ButtonAbord
        '
        Me.ButtonAbord.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.ButtonAbord, "ButtonAbord")
        Me.ButtonAbord.Name = "ButtonAbord"
        Me.ButtonAbord.StyleController = Me.LayoutControl1
        '
        'EraseLink
        '
        Me.EraseLink.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.EraseLink, "EraseLink")
        Me.EraseLink.MenuManager = Me.BarManager1
        Me.EraseLink.Name = "EraseLink"
        Me.EraseLink.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.EraseLink.Properties.Appearance.Options.UseBackColor = True
        Me.EraseLink.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.EraseLink.StyleController = Me.LayoutControl1
        '
        'LayoutControlGroup2
        '
        resources.ApplyResources(Me.LayoutControlGroup2, "LayoutControlGroup2")
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 378)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(686, 70)
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem4, Me.LayoutControlItem3, Me.LayoutControlItem2, Me.LayoutControlItem5, Me.LayoutControlItem6, Me.LayoutControlItem7})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(666, 472)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.XtraTabControl
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 20)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(646, 393)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.TextEditLinkValue
        Me.LayoutControlItem4.ControlAlignment = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.FillControlToClientArea = False
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 413)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(116, 29)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 10, 2, 2)
        Me.LayoutControlItem4.Size = New System.Drawing.Size(358, 39)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(38, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.ButtonSelect
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(358, 413)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(134, 39)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(134, 39)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(134, 39)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextToControlDistance = 0
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.ButtonAbord
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(492, 413)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(124, 39)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(124, 39)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(124, 39)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.EraseLink
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.FillControlToClientArea = False
        Me.LayoutControlItem5.Location = New System.Drawing.Point(616, 413)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(30, 39)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(30, 39)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(30, 39)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextToControlDistance = 0
        Me.LayoutControlItem5.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.Label_folder
        resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem6.MinSize = New System.Drawing.Size(49, 17)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(49, 20)
        Me.LayoutControlItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextToControlDistance = 0
        Me.LayoutControlItem6.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.Label_FolderPath
        resources.ApplyResources(Me.LayoutControlItem7, "LayoutControlItem7")
        Me.LayoutControlItem7.Location = New System.Drawing.Point(49, 0)
        Me.LayoutControlItem7.MinSize = New System.Drawing.Size(70, 20)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(597, 20)
        Me.LayoutControlItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextToControlDistance = 0
        Me.LayoutControlItem7.TextVisible = False
        '
        'AsyncLoad
        '
        Me.AsyncLoad.Interval = 1
        '
        'FrmLibrary
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.MinimizeBox = False
        Me.Name = "FrmLibrary"
        Me.ShowInTaskbar = False
        CType(Me.XtraTabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl.ResumeLayout(False)
        Me.XtraTabPageImage.ResumeLayout(False)
        Me.XtraTabPageVideo.ResumeLayout(False)
        Me.XtraTabPageAudio.ResumeLayout(False)
        Me.XtraTabPageFlash.ResumeLayout(False)
        Me.XtraTabPageOther.ResumeLayout(False)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ICMenu16x16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.TextEditLinkValue.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EraseLink.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XtraTabControl As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPageImage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPageVideo As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPageAudio As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPageOther As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents CtlDXListFilesImage As ZenleTro.Controls.CtlListLibrary
    Friend WithEvents CtlDXListFilesVideo As ZenleTro.Controls.CtlListLibrary
    Friend WithEvents CtlDXListFilesAudio As ZenleTro.Controls.CtlListLibrary
    Friend WithEvents CtlDXListFilesOther As ZenleTro.Controls.CtlListLibrary
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BarButtonAddFile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents ButtonSelect As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ButtonAbord As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarButtonView As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarViewLargeIcon As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarViewSmallIcon As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents TextEditLinkValue As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents XtraTabPageFlash As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents CtlDXListFilesFlash As ZenleTro.Controls.CtlListLibrary
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents RepositoryItemImageComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents BarButtonAddFolder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ICMenu16x16 As DevExpress.Utils.ImageCollection
    Friend WithEvents BarButtonRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents AsyncLoad As System.Windows.Forms.Timer
    Friend WithEvents BBI_UploadRessource As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents EraseLink As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Label_folder As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Label_FolderPath As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
