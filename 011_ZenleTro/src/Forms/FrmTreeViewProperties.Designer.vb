Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTreeViewProperties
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTreeViewProperties))
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ButtonOK = New DevExpress.XtraEditors.SimpleButton()
        Me.ButtonCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.ButtonApply = New DevExpress.XtraEditors.SimpleButton()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.ImageCollectionRight = New DevExpress.Utils.ImageCollection(Me.components)
        Me.GridBand2 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.XtraTabPageTeamWork = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.LabelInfoUpload = New DevExpress.XtraEditors.LabelControl()
        Me.LabelTWEtat = New DevExpress.XtraEditors.LabelControl()
        Me.LabelUserLocker = New DevExpress.XtraEditors.LabelControl()
        Me.ButtonMAJ = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelExtractDate = New DevExpress.XtraEditors.LabelControl()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItemMAJTW = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LCG_InfoTW = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItemEtat = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemDateExtract = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LCG_InfoUpload = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LCI_lastUploadDate = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.XtraTabPageSecurite = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl()
        Me.Label_RightInfo = New DevExpress.XtraEditors.LabelControl()
        Me.GridControlRight = New DevExpress.XtraGrid.GridControl()
        Me.GridViewRight = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumnTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnAutoriser = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.GridColumnRefuser = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemPictureEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LabelSecName = New DevExpress.XtraEditors.LabelControl()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutLabel_RightInfo = New DevExpress.XtraLayout.LayoutControlItem()
        Me.PictureEditGeneral = New DevExpress.XtraEditors.PictureEdit()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.LabelHtmcount = New DevExpress.XtraEditors.LabelControl()
        Me.LabelModifyDate = New DevExpress.XtraEditors.LabelControl()
        Me.LabelCreationDate = New DevExpress.XtraEditors.LabelControl()
        Me.LabelDiskSize = New DevExpress.XtraEditors.LabelControl()
        Me.LabelEmplacement = New DevExpress.XtraEditors.LabelControl()
        Me.LabelType = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditName = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleSeparator1 = New DevExpress.XtraLayout.SimpleSeparator()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleSeparator2 = New DevExpress.XtraLayout.SimpleSeparator()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItemHtmCount = New DevExpress.XtraLayout.LayoutControlItem()
        Me.XtraTabControlProperties = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageGeneralite = New DevExpress.XtraTab.XtraTabPage()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.ImageCollectionRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageTeamWork.SuspendLayout()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemMAJTW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCG_InfoTW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemEtat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemDateExtract, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCG_InfoUpload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCI_lastUploadDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageSecurite.SuspendLayout()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl3.SuspendLayout()
        CType(Me.GridControlRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutLabel_RightInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureEditGeneral.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.TextEditName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemHtmCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControlProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControlProperties.SuspendLayout()
        Me.XtraTabPageGeneralite.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageCollection1
        '
        resources.ApplyResources(Me.ImageCollection1, "ImageCollection1")
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection1.Images.SetKeyName(0, "document_notebook.png")
        Me.ImageCollection1.Images.SetKeyName(1, "document_plain.png")
        Me.ImageCollection1.Images.SetKeyName(2, "folder.png")
        Me.ImageCollection1.Images.SetKeyName(3, "folder_document.png")
        Me.ImageCollection1.Images.SetKeyName(4, "FichierBrilavik.png")
        Me.ImageCollection1.Images.SetKeyName(5, "notebook.png")
        Me.ImageCollection1.Images.SetKeyName(6, "Image.png")
        Me.ImageCollection1.Images.SetKeyName(7, "FichierTemplate.png")
        Me.ImageCollection1.Images.SetKeyName(8, "Site.png")
        '
        'ButtonOK
        '
        Me.ButtonOK.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.ButtonOK, "ButtonOK")
        Me.ButtonOK.Name = "ButtonOK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        '
        'ButtonApply
        '
        Me.ButtonApply.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.ButtonApply, "ButtonApply")
        Me.ButtonApply.Name = "ButtonApply"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.LabelControl5, 0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'LabelControl5
        '
        resources.ApplyResources(Me.LabelControl5, "LabelControl5")
        Me.LabelControl5.Name = "LabelControl5"
        '
        'LabelControl10
        '
        resources.ApplyResources(Me.LabelControl10, "LabelControl10")
        Me.LabelControl10.Name = "LabelControl10"
        '
        'ImageCollectionRight
        '
        Me.ImageCollectionRight.ImageStream = CType(resources.GetObject("ImageCollectionRight.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollectionRight.Images.SetKeyName(0, "check.png")
        Me.ImageCollectionRight.Images.SetKeyName(1, "delete.png")
        Me.ImageCollectionRight.Images.SetKeyName(2, "Nothing.png")
        '
        'GridBand2
        '
        resources.ApplyResources(Me.GridBand2, "GridBand2")
        '
        'GridView1
        '
        Me.GridView1.Name = "GridView1"
        '
        'XtraTabPageTeamWork
        '
        Me.XtraTabPageTeamWork.Controls.Add(Me.LayoutControl2)
        Me.XtraTabPageTeamWork.Name = "XtraTabPageTeamWork"
        resources.ApplyResources(Me.XtraTabPageTeamWork, "XtraTabPageTeamWork")
        '
        'LayoutControl2
        '
        Me.LayoutControl2.AllowCustomizationMenu = False
        Me.LayoutControl2.Controls.Add(Me.LabelInfoUpload)
        Me.LayoutControl2.Controls.Add(Me.LabelTWEtat)
        Me.LayoutControl2.Controls.Add(Me.LabelUserLocker)
        Me.LayoutControl2.Controls.Add(Me.ButtonMAJ)
        Me.LayoutControl2.Controls.Add(Me.LabelExtractDate)
        resources.ApplyResources(Me.LayoutControl2, "LayoutControl2")
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.Root = Me.LayoutControlGroup2
        '
        'LabelInfoUpload
        '
        Me.LabelInfoUpload.Appearance.Options.UseTextOptions = True
        Me.LabelInfoUpload.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LabelInfoUpload.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelInfoUpload.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        resources.ApplyResources(Me.LabelInfoUpload, "LabelInfoUpload")
        Me.LabelInfoUpload.Name = "LabelInfoUpload"
        Me.LabelInfoUpload.StyleController = Me.LayoutControl2
        '
        'LabelTWEtat
        '
        Me.LabelTWEtat.Appearance.Options.UseTextOptions = True
        Me.LabelTWEtat.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        resources.ApplyResources(Me.LabelTWEtat, "LabelTWEtat")
        Me.LabelTWEtat.MaximumSize = New System.Drawing.Size(0, 29)
        Me.LabelTWEtat.MinimumSize = New System.Drawing.Size(0, 29)
        Me.LabelTWEtat.Name = "LabelTWEtat"
        Me.LabelTWEtat.StyleController = Me.LayoutControl2
        '
        'LabelUserLocker
        '
        resources.ApplyResources(Me.LabelUserLocker, "LabelUserLocker")
        Me.LabelUserLocker.MaximumSize = New System.Drawing.Size(0, 29)
        Me.LabelUserLocker.MinimumSize = New System.Drawing.Size(0, 29)
        Me.LabelUserLocker.Name = "LabelUserLocker"
        Me.LabelUserLocker.StyleController = Me.LayoutControl2
        '
        'ButtonMAJ
        '
        Me.ButtonMAJ.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.ButtonMAJ, "ButtonMAJ")
        Me.ButtonMAJ.MaximumSize = New System.Drawing.Size(0, 26)
        Me.ButtonMAJ.Name = "ButtonMAJ"
        Me.ButtonMAJ.StyleController = Me.LayoutControl2
        '
        'LabelExtractDate
        '
        resources.ApplyResources(Me.LabelExtractDate, "LabelExtractDate")
        Me.LabelExtractDate.MaximumSize = New System.Drawing.Size(0, 29)
        Me.LabelExtractDate.MinimumSize = New System.Drawing.Size(0, 29)
        Me.LabelExtractDate.Name = "LabelExtractDate"
        Me.LabelExtractDate.StyleController = Me.LayoutControl2
        '
        'LayoutControlGroup2
        '
        resources.ApplyResources(Me.LayoutControlGroup2, "LayoutControlGroup2")
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItemMAJTW, Me.LCG_InfoTW, Me.LCG_InfoUpload, Me.EmptySpaceItem2})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "Root"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(407, 324)
        Me.LayoutControlGroup2.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItemMAJTW
        '
        Me.LayoutControlItemMAJTW.Control = Me.ButtonMAJ
        Me.LayoutControlItemMAJTW.ControlAlignment = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.LayoutControlItemMAJTW, "LayoutControlItemMAJTW")
        Me.LayoutControlItemMAJTW.Location = New System.Drawing.Point(0, 229)
        Me.LayoutControlItemMAJTW.MaxSize = New System.Drawing.Size(179, 0)
        Me.LayoutControlItemMAJTW.MinSize = New System.Drawing.Size(179, 26)
        Me.LayoutControlItemMAJTW.Name = "LayoutControlItemMAJTW"
        Me.LayoutControlItemMAJTW.Size = New System.Drawing.Size(387, 75)
        Me.LayoutControlItemMAJTW.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemMAJTW.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemMAJTW.TextToControlDistance = 0
        Me.LayoutControlItemMAJTW.TextVisible = False
        '
        'LCG_InfoTW
        '
        resources.ApplyResources(Me.LCG_InfoTW, "LCG_InfoTW")
        Me.LCG_InfoTW.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItemEtat, Me.LayoutControlItemDateExtract, Me.LayoutControlItem18})
        Me.LCG_InfoTW.Location = New System.Drawing.Point(0, 86)
        Me.LCG_InfoTW.Name = "LCG_InfoTW"
        Me.LCG_InfoTW.Size = New System.Drawing.Size(387, 143)
        '
        'LayoutControlItemEtat
        '
        Me.LayoutControlItemEtat.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItemEtat.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LayoutControlItemEtat.Control = Me.LabelTWEtat
        resources.ApplyResources(Me.LayoutControlItemEtat, "LayoutControlItemEtat")
        Me.LayoutControlItemEtat.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItemEtat.MaxSize = New System.Drawing.Size(0, 29)
        Me.LayoutControlItemEtat.MinSize = New System.Drawing.Size(70, 29)
        Me.LayoutControlItemEtat.Name = "LayoutControlItemEtat"
        Me.LayoutControlItemEtat.Size = New System.Drawing.Size(363, 29)
        Me.LayoutControlItemEtat.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemEtat.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItemEtat.TextSize = New System.Drawing.Size(130, 13)
        Me.LayoutControlItemEtat.TextToControlDistance = 2
        '
        'LayoutControlItemDateExtract
        '
        Me.LayoutControlItemDateExtract.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItemDateExtract.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LayoutControlItemDateExtract.Control = Me.LabelExtractDate
        resources.ApplyResources(Me.LayoutControlItemDateExtract, "LayoutControlItemDateExtract")
        Me.LayoutControlItemDateExtract.Location = New System.Drawing.Point(0, 29)
        Me.LayoutControlItemDateExtract.MaxSize = New System.Drawing.Size(0, 35)
        Me.LayoutControlItemDateExtract.MinSize = New System.Drawing.Size(87, 29)
        Me.LayoutControlItemDateExtract.Name = "LayoutControlItemDateExtract"
        Me.LayoutControlItemDateExtract.Size = New System.Drawing.Size(363, 35)
        Me.LayoutControlItemDateExtract.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemDateExtract.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItemDateExtract.TextSize = New System.Drawing.Size(130, 13)
        Me.LayoutControlItemDateExtract.TextToControlDistance = 2
        '
        'LayoutControlItem18
        '
        Me.LayoutControlItem18.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem18.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LayoutControlItem18.Control = Me.LabelUserLocker
        resources.ApplyResources(Me.LayoutControlItem18, "LayoutControlItem18")
        Me.LayoutControlItem18.Location = New System.Drawing.Point(0, 64)
        Me.LayoutControlItem18.MaxSize = New System.Drawing.Size(0, 35)
        Me.LayoutControlItem18.MinSize = New System.Drawing.Size(8, 29)
        Me.LayoutControlItem18.Name = "LayoutControlItem18"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(363, 35)
        Me.LayoutControlItem18.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem18.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(130, 13)
        Me.LayoutControlItem18.TextToControlDistance = 2
        '
        'LCG_InfoUpload
        '
        resources.ApplyResources(Me.LCG_InfoUpload, "LCG_InfoUpload")
        Me.LCG_InfoUpload.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LCI_lastUploadDate})
        Me.LCG_InfoUpload.Location = New System.Drawing.Point(0, 0)
        Me.LCG_InfoUpload.Name = "LCG_InfoUpload"
        Me.LCG_InfoUpload.Size = New System.Drawing.Size(387, 75)
        '
        'LCI_lastUploadDate
        '
        Me.LCI_lastUploadDate.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LCI_lastUploadDate.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LCI_lastUploadDate.Control = Me.LabelInfoUpload
        resources.ApplyResources(Me.LCI_lastUploadDate, "LCI_lastUploadDate")
        Me.LCI_lastUploadDate.Location = New System.Drawing.Point(0, 0)
        Me.LCI_lastUploadDate.MinSize = New System.Drawing.Size(14, 30)
        Me.LCI_lastUploadDate.Name = "LCI_lastUploadDate"
        Me.LCI_lastUploadDate.Size = New System.Drawing.Size(363, 31)
        Me.LCI_lastUploadDate.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LCI_lastUploadDate.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LCI_lastUploadDate.TextSize = New System.Drawing.Size(130, 13)
        Me.LCI_lastUploadDate.TextToControlDistance = 0
        '
        'EmptySpaceItem2
        '
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 75)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(387, 11)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'ToolTipController1
        '
        Me.ToolTipController1.AutoPopDelay = 30000
        '
        'XtraTabPageSecurite
        '
        Me.XtraTabPageSecurite.Controls.Add(Me.LayoutControl3)
        Me.XtraTabPageSecurite.Name = "XtraTabPageSecurite"
        resources.ApplyResources(Me.XtraTabPageSecurite, "XtraTabPageSecurite")
        '
        'LayoutControl3
        '
        Me.LayoutControl3.AllowCustomizationMenu = False
        Me.LayoutControl3.Controls.Add(Me.Label_RightInfo)
        Me.LayoutControl3.Controls.Add(Me.GridControlRight)
        Me.LayoutControl3.Controls.Add(Me.LabelSecName)
        resources.ApplyResources(Me.LayoutControl3, "LayoutControl3")
        Me.LayoutControl3.Name = "LayoutControl3"
        Me.LayoutControl3.Root = Me.LayoutControlGroup3
        '
        'Label_RightInfo
        '
        Me.Label_RightInfo.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic)
        Me.Label_RightInfo.Appearance.Options.UseFont = True
        Me.Label_RightInfo.Appearance.Options.UseTextOptions = True
        Me.Label_RightInfo.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        resources.ApplyResources(Me.Label_RightInfo, "Label_RightInfo")
        Me.Label_RightInfo.Name = "Label_RightInfo"
        Me.Label_RightInfo.StyleController = Me.LayoutControl3
        '
        'GridControlRight
        '
        resources.ApplyResources(Me.GridControlRight, "GridControlRight")
        Me.GridControlRight.MainView = Me.GridViewRight
        Me.GridControlRight.Name = "GridControlRight"
        Me.GridControlRight.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemPictureEdit1, Me.RepositoryItemPictureEdit2})
        Me.GridControlRight.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewRight, Me.GridView2})
        '
        'GridViewRight
        '
        Me.GridViewRight.Appearance.SelectedRow.BackColor = System.Drawing.Color.Transparent
        Me.GridViewRight.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumnTitle, Me.GridColumnAutoriser, Me.GridColumnRefuser})
        Me.GridViewRight.GridControl = Me.GridControlRight
        Me.GridViewRight.Name = "GridViewRight"
        Me.GridViewRight.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridViewRight.OptionsBehavior.Editable = False
        Me.GridViewRight.OptionsCustomization.AllowColumnMoving = False
        Me.GridViewRight.OptionsCustomization.AllowColumnResizing = False
        Me.GridViewRight.OptionsCustomization.AllowFilter = False
        Me.GridViewRight.OptionsCustomization.AllowGroup = False
        Me.GridViewRight.OptionsCustomization.AllowQuickHideColumns = False
        Me.GridViewRight.OptionsCustomization.AllowSort = False
        Me.GridViewRight.OptionsMenu.EnableColumnMenu = False
        Me.GridViewRight.OptionsMenu.EnableFooterMenu = False
        Me.GridViewRight.OptionsMenu.EnableGroupPanelMenu = False
        Me.GridViewRight.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.GridViewRight.OptionsView.ShowGroupPanel = False
        Me.GridViewRight.OptionsView.ShowHorzLines = False
        Me.GridViewRight.OptionsView.ShowIndicator = False
        Me.GridViewRight.OptionsView.ShowVertLines = False
        Me.GridViewRight.RowHeight = 30
        Me.GridViewRight.ViewCaptionHeight = 5
        '
        'GridColumnTitle
        '
        resources.ApplyResources(Me.GridColumnTitle, "GridColumnTitle")
        Me.GridColumnTitle.Name = "GridColumnTitle"
        Me.GridColumnTitle.OptionsColumn.ShowInCustomizationForm = False
        '
        'GridColumnAutoriser
        '
        Me.GridColumnAutoriser.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumnAutoriser.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.GridColumnAutoriser, "GridColumnAutoriser")
        Me.GridColumnAutoriser.ColumnEdit = Me.RepositoryItemPictureEdit1
        Me.GridColumnAutoriser.Name = "GridColumnAutoriser"
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemPictureEdit1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RepositoryItemPictureEdit1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        '
        'GridColumnRefuser
        '
        Me.GridColumnRefuser.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumnRefuser.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.GridColumnRefuser, "GridColumnRefuser")
        Me.GridColumnRefuser.ColumnEdit = Me.RepositoryItemPictureEdit2
        Me.GridColumnRefuser.Name = "GridColumnRefuser"
        '
        'RepositoryItemPictureEdit2
        '
        Me.RepositoryItemPictureEdit2.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemPictureEdit2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RepositoryItemPictureEdit2.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.RepositoryItemPictureEdit2.Name = "RepositoryItemPictureEdit2"
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.GridControlRight
        Me.GridView2.Name = "GridView2"
        '
        'LabelSecName
        '
        Me.LabelSecName.Appearance.Options.UseTextOptions = True
        Me.LabelSecName.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelSecName.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        resources.ApplyResources(Me.LabelSecName, "LabelSecName")
        Me.LabelSecName.Name = "LabelSecName"
        Me.LabelSecName.StyleController = Me.LayoutControl3
        '
        'LayoutControlGroup3
        '
        resources.ApplyResources(Me.LayoutControlGroup3, "LayoutControlGroup3")
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem22, Me.LayoutControlItem23, Me.LayoutLabel_RightInfo})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "Root"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(407, 324)
        Me.LayoutControlGroup3.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup3.TextVisible = False
        '
        'LayoutControlItem22
        '
        Me.LayoutControlItem22.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem22.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LayoutControlItem22.AppearanceItemCaption.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.LayoutControlItem22.Control = Me.LabelSecName
        resources.ApplyResources(Me.LayoutControlItem22, "LayoutControlItem22")
        Me.LayoutControlItem22.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem22.MinSize = New System.Drawing.Size(8, 17)
        Me.LayoutControlItem22.Name = "LayoutControlItem22"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(387, 57)
        Me.LayoutControlItem22.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem22.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(75, 13)
        Me.LayoutControlItem22.TextToControlDistance = 6
        '
        'LayoutControlItem23
        '
        Me.LayoutControlItem23.Control = Me.GridControlRight
        resources.ApplyResources(Me.LayoutControlItem23, "LayoutControlItem23")
        Me.LayoutControlItem23.Location = New System.Drawing.Point(0, 57)
        Me.LayoutControlItem23.MinSize = New System.Drawing.Size(104, 24)
        Me.LayoutControlItem23.Name = "LayoutControlItem23"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(387, 204)
        Me.LayoutControlItem23.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem23.TextToControlDistance = 0
        Me.LayoutControlItem23.TextVisible = False
        '
        'LayoutLabel_RightInfo
        '
        Me.LayoutLabel_RightInfo.Control = Me.Label_RightInfo
        resources.ApplyResources(Me.LayoutLabel_RightInfo, "LayoutLabel_RightInfo")
        Me.LayoutLabel_RightInfo.Location = New System.Drawing.Point(0, 261)
        Me.LayoutLabel_RightInfo.MinSize = New System.Drawing.Size(70, 17)
        Me.LayoutLabel_RightInfo.Name = "LayoutLabel_RightInfo"
        Me.LayoutLabel_RightInfo.Size = New System.Drawing.Size(387, 43)
        Me.LayoutLabel_RightInfo.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutLabel_RightInfo.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutLabel_RightInfo.TextToControlDistance = 0
        Me.LayoutLabel_RightInfo.TextVisible = False
        Me.LayoutLabel_RightInfo.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'PictureEditGeneral
        '
        resources.ApplyResources(Me.PictureEditGeneral, "PictureEditGeneral")
        Me.PictureEditGeneral.Name = "PictureEditGeneral"
        Me.PictureEditGeneral.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PictureEditGeneral.Properties.Appearance.Options.UseBackColor = True
        Me.PictureEditGeneral.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PictureEditGeneral.StyleController = Me.LayoutControl1
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomizationMenu = False
        Me.LayoutControl1.Controls.Add(Me.LabelHtmcount)
        Me.LayoutControl1.Controls.Add(Me.LabelModifyDate)
        Me.LayoutControl1.Controls.Add(Me.LabelCreationDate)
        Me.LayoutControl1.Controls.Add(Me.LabelDiskSize)
        Me.LayoutControl1.Controls.Add(Me.LabelEmplacement)
        Me.LayoutControl1.Controls.Add(Me.LabelType)
        Me.LayoutControl1.Controls.Add(Me.PictureEditGeneral)
        Me.LayoutControl1.Controls.Add(Me.TextEditName)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'LabelHtmcount
        '
        Me.LabelHtmcount.Appearance.Options.UseTextOptions = True
        Me.LabelHtmcount.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        resources.ApplyResources(Me.LabelHtmcount, "LabelHtmcount")
        Me.LabelHtmcount.Name = "LabelHtmcount"
        Me.LabelHtmcount.StyleController = Me.LayoutControl1
        '
        'LabelModifyDate
        '
        Me.LabelModifyDate.Appearance.Options.UseTextOptions = True
        Me.LabelModifyDate.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        resources.ApplyResources(Me.LabelModifyDate, "LabelModifyDate")
        Me.LabelModifyDate.Name = "LabelModifyDate"
        Me.LabelModifyDate.StyleController = Me.LayoutControl1
        '
        'LabelCreationDate
        '
        Me.LabelCreationDate.Appearance.Options.UseTextOptions = True
        Me.LabelCreationDate.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        resources.ApplyResources(Me.LabelCreationDate, "LabelCreationDate")
        Me.LabelCreationDate.Name = "LabelCreationDate"
        Me.LabelCreationDate.StyleController = Me.LayoutControl1
        '
        'LabelDiskSize
        '
        Me.LabelDiskSize.Appearance.Options.UseTextOptions = True
        Me.LabelDiskSize.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        resources.ApplyResources(Me.LabelDiskSize, "LabelDiskSize")
        Me.LabelDiskSize.Name = "LabelDiskSize"
        Me.LabelDiskSize.StyleController = Me.LayoutControl1
        '
        'LabelEmplacement
        '
        Me.LabelEmplacement.Appearance.Options.UseTextOptions = True
        Me.LabelEmplacement.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelEmplacement.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        resources.ApplyResources(Me.LabelEmplacement, "LabelEmplacement")
        Me.LabelEmplacement.Name = "LabelEmplacement"
        Me.LabelEmplacement.StyleController = Me.LayoutControl1
        '
        'LabelType
        '
        Me.LabelType.Appearance.Options.UseTextOptions = True
        Me.LabelType.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        resources.ApplyResources(Me.LabelType, "LabelType")
        Me.LabelType.Name = "LabelType"
        Me.LabelType.StyleController = Me.LayoutControl1
        '
        'TextEditName
        '
        resources.ApplyResources(Me.TextEditName, "TextEditName")
        Me.TextEditName.Name = "TextEditName"
        Me.TextEditName.Properties.MaxLength = 35
        Me.TextEditName.StyleController = Me.LayoutControl1
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlItem1, Me.SimpleSeparator1, Me.LayoutControlItem6, Me.LayoutControlItem7, Me.LayoutControlItem8, Me.SimpleSeparator2, Me.LayoutControlItem11, Me.LayoutControlItem12, Me.EmptySpaceItem1, Me.LayoutControlItemHtmCount})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(407, 324)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.TextEditName
        Me.LayoutControlItem2.ControlAlignment = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(65, 0)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(0, 65)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(54, 65)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 25, 2)
        Me.LayoutControlItem2.Size = New System.Drawing.Size(322, 65)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.Spacing = New DevExpress.XtraLayout.Utils.Padding(20, 20, 0, 0)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.PictureEditGeneral
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(65, 65)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(65, 65)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(65, 65)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'SimpleSeparator1
        '
        resources.ApplyResources(Me.SimpleSeparator1, "SimpleSeparator1")
        Me.SimpleSeparator1.Location = New System.Drawing.Point(0, 65)
        Me.SimpleSeparator1.Name = "SimpleSeparator1"
        Me.SimpleSeparator1.Size = New System.Drawing.Size(387, 2)
        Me.SimpleSeparator1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem6.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LayoutControlItem6.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LayoutControlItem6.Control = Me.LabelType
        resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 67)
        Me.LayoutControlItem6.MaxSize = New System.Drawing.Size(0, 34)
        Me.LayoutControlItem6.MinSize = New System.Drawing.Size(205, 25)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(387, 34)
        Me.LayoutControlItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem6.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 5, 0)
        Me.LayoutControlItem6.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(130, 0)
        Me.LayoutControlItem6.TextToControlDistance = 2
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem7.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LayoutControlItem7.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LayoutControlItem7.Control = Me.LabelEmplacement
        resources.ApplyResources(Me.LayoutControlItem7, "LayoutControlItem7")
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 101)
        Me.LayoutControlItem7.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem7.MinSize = New System.Drawing.Size(166, 30)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(387, 30)
        Me.LayoutControlItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem7.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(130, 0)
        Me.LayoutControlItem7.TextToControlDistance = 2
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem8.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LayoutControlItem8.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LayoutControlItem8.Control = Me.LabelDiskSize
        resources.ApplyResources(Me.LayoutControlItem8, "LayoutControlItem8")
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 131)
        Me.LayoutControlItem8.MaxSize = New System.Drawing.Size(0, 29)
        Me.LayoutControlItem8.MinSize = New System.Drawing.Size(166, 29)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(387, 29)
        Me.LayoutControlItem8.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem8.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(130, 0)
        Me.LayoutControlItem8.TextToControlDistance = 2
        '
        'SimpleSeparator2
        '
        resources.ApplyResources(Me.SimpleSeparator2, "SimpleSeparator2")
        Me.SimpleSeparator2.Location = New System.Drawing.Point(0, 189)
        Me.SimpleSeparator2.Name = "SimpleSeparator2"
        Me.SimpleSeparator2.Size = New System.Drawing.Size(387, 2)
        Me.SimpleSeparator2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem11.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LayoutControlItem11.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LayoutControlItem11.Control = Me.LabelCreationDate
        resources.ApplyResources(Me.LayoutControlItem11, "LayoutControlItem11")
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 191)
        Me.LayoutControlItem11.MaxSize = New System.Drawing.Size(0, 34)
        Me.LayoutControlItem11.MinSize = New System.Drawing.Size(245, 29)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(387, 31)
        Me.LayoutControlItem11.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem11.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 5, 0)
        Me.LayoutControlItem11.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(130, 0)
        Me.LayoutControlItem11.TextToControlDistance = 2
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem12.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LayoutControlItem12.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LayoutControlItem12.Control = Me.LabelModifyDate
        resources.ApplyResources(Me.LayoutControlItem12, "LayoutControlItem12")
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 222)
        Me.LayoutControlItem12.MaxSize = New System.Drawing.Size(0, 29)
        Me.LayoutControlItem12.MinSize = New System.Drawing.Size(236, 29)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(387, 29)
        Me.LayoutControlItem12.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem12.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(130, 0)
        Me.LayoutControlItem12.TextToControlDistance = 2
        '
        'EmptySpaceItem1
        '
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 251)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(387, 53)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItemHtmCount
        '
        Me.LayoutControlItemHtmCount.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItemHtmCount.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LayoutControlItemHtmCount.AppearanceItemCaption.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.LayoutControlItemHtmCount.Control = Me.LabelHtmcount
        resources.ApplyResources(Me.LayoutControlItemHtmCount, "LayoutControlItemHtmCount")
        Me.LayoutControlItemHtmCount.Location = New System.Drawing.Point(0, 160)
        Me.LayoutControlItemHtmCount.MaxSize = New System.Drawing.Size(0, 29)
        Me.LayoutControlItemHtmCount.MinSize = New System.Drawing.Size(183, 29)
        Me.LayoutControlItemHtmCount.Name = "LayoutControlItemHtmCount"
        Me.LayoutControlItemHtmCount.Size = New System.Drawing.Size(387, 29)
        Me.LayoutControlItemHtmCount.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemHtmCount.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItemHtmCount.TextSize = New System.Drawing.Size(130, 13)
        Me.LayoutControlItemHtmCount.TextToControlDistance = 2
        Me.LayoutControlItemHtmCount.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'XtraTabControlProperties
        '
        resources.ApplyResources(Me.XtraTabControlProperties, "XtraTabControlProperties")
        Me.XtraTabControlProperties.Name = "XtraTabControlProperties"
        Me.XtraTabControlProperties.SelectedTabPage = Me.XtraTabPageGeneralite
        Me.XtraTabControlProperties.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageGeneralite, Me.XtraTabPageSecurite, Me.XtraTabPageTeamWork})
        '
        'XtraTabPageGeneralite
        '
        Me.XtraTabPageGeneralite.Controls.Add(Me.LayoutControl1)
        Me.XtraTabPageGeneralite.Name = "XtraTabPageGeneralite"
        resources.ApplyResources(Me.XtraTabPageGeneralite, "XtraTabPageGeneralite")
        '
        'FrmTreeViewProperties
        '
        Me.AcceptButton = Me.ButtonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.XtraTabControlProperties)
        Me.Controls.Add(Me.ButtonApply)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmTreeViewProperties"
        Me.ShowInTaskbar = False
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.ImageCollectionRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageTeamWork.ResumeLayout(False)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemMAJTW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCG_InfoTW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemEtat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemDateExtract, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCG_InfoUpload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCI_lastUploadDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageSecurite.ResumeLayout(False)
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl3.ResumeLayout(False)
        CType(Me.GridControlRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutLabel_RightInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureEditGeneral.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.TextEditName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemHtmCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControlProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControlProperties.ResumeLayout(False)
        Me.XtraTabPageGeneralite.ResumeLayout(False)
        Me.ResumeLayout(False)


    End Sub
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents ButtonOK As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ButtonCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ButtonApply As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ImageCollectionRight As DevExpress.Utils.ImageCollection
    Friend WithEvents GridBand2 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents XtraTabPageTeamWork As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ButtonMAJ As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelUserLocker As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelExtractDate As DevExpress.XtraEditors.LabelControl
    Friend WithEvents XtraTabPageSecurite As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridControlRight As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewRight As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumnTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnAutoriser As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemPictureEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents GridColumnRefuser As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemPictureEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents LabelSecName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LabelType As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelEmplacement As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelDiskSize As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelCreationDate As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelModifyDate As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PictureEditGeneral As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents XtraTabControlProperties As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleSeparator1 As DevExpress.XtraLayout.SimpleSeparator
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleSeparator2 As DevExpress.XtraLayout.SimpleSeparator
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents XtraTabPageGeneralite As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItemDateExtract As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemMAJTW As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem18 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LabelTWEtat As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItemEtat As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LabelInfoUpload As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LCG_InfoTW As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LCG_InfoUpload As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LCI_lastUploadDate As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControl3 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem22 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem23 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Label_RightInfo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutLabel_RightInfo As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LabelHtmcount As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItemHtmCount As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
End Class
End Namespace
