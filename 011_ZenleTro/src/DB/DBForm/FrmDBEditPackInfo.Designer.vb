Namespace DB.DBForm
Partial Class FrmDBEditPackInfo
    Inherits zenleTro.OEXtraForm

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDBEditPackInfo))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.CtlHelp1 = New zenleTro.Controls.CtlHelp()
        Me.CBLang = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.BCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.BOk = New DevExpress.XtraEditors.SimpleButton()
        Me.TSubCateg = New DevExpress.XtraEditors.TextEdit()
        Me.TName = New DevExpress.XtraEditors.TextEdit()
        Me.LabelLoadFile = New DevExpress.XtraEditors.LabelControl()
        Me.LabelCapture = New DevExpress.XtraEditors.LabelControl()
        Me.LabelCaptureOptions = New DevExpress.XtraEditors.LabelControl()
        Me.TDescription = New DevExpress.XtraEditors.MemoEdit()
        Me.PIcon = New DevExpress.XtraEditors.PictureEdit()
        Me.TAuthor = New DevExpress.XtraEditors.TextEdit()
        Me.TCategory = New DevExpress.XtraEditors.TextEdit()
        Me.CEEnableAutoInstall = New DevExpress.XtraEditors.CheckEdit()
        Me.TInstallFinalText = New DevExpress.XtraEditors.MemoEdit()
        Me.TInstallIntroText = New DevExpress.XtraEditors.MemoEdit()
        Me.TCategoryDescription = New DevExpress.XtraEditors.MemoEdit()
        Me.TPagePath = New DevExpress.XtraEditors.TextEdit()
        Me.CNoHomePage = New DevExpress.XtraEditors.CheckEdit()
        Me.TWikiPack = New DevExpress.XtraEditors.TextEdit()
        Me.TWikiCategory = New DevExpress.XtraEditors.TextEdit()
        Me.BRegenerateID = New DevExpress.XtraEditors.SimpleButton()
        Me.TLAllPacks = New DevExpress.XtraTreeList.TreeList()
        Me.TLColumn1 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.BRemoveIncompatible = New DevExpress.XtraEditors.SimpleButton()
        Me.BAddIncompatible = New DevExpress.XtraEditors.SimpleButton()
        Me.COneCopy = New DevExpress.XtraEditors.CheckEdit()
        Me.LBIncompatiblePacks = New DevExpress.XtraEditors.ListBoxControl()
        Me.TVersion = New DevExpress.XtraEditors.TextEdit()
        Me.TSortVal = New DevExpress.XtraEditors.TextEdit()
        Me.TID = New DevExpress.XtraEditors.TextEdit()
        Me.BAutoAddParams = New DevExpress.XtraEditors.SimpleButton()
        Me.BRemovePageParam = New DevExpress.XtraEditors.SimpleButton()
        Me.BPageParamDown = New DevExpress.XtraEditors.SimpleButton()
        Me.BPageParamUp = New DevExpress.XtraEditors.SimpleButton()
        Me.CPageExpert = New DevExpress.XtraEditors.CheckEdit()
        Me.LBPageParams = New DevExpress.XtraEditors.ListBoxControl()
        Me.TPageDescription = New DevExpress.XtraEditors.MemoEdit()
        Me.TPageName = New DevExpress.XtraEditors.TextEdit()
        Me.BRemoveParam = New DevExpress.XtraEditors.SimpleButton()
        Me.BEditParam = New DevExpress.XtraEditors.SimpleButton()
        Me.BNewParam = New DevExpress.XtraEditors.SimpleButton()
        Me.BAssignParamToPage = New DevExpress.XtraEditors.SimpleButton()
        Me.BDownPage = New DevExpress.XtraEditors.SimpleButton()
        Me.BUpPage = New DevExpress.XtraEditors.SimpleButton()
        Me.BRemovePage = New DevExpress.XtraEditors.SimpleButton()
        Me.LBAllParams = New DevExpress.XtraEditors.ListBoxControl()
        Me.BAddPage = New DevExpress.XtraEditors.SimpleButton()
        Me.LBPages = New DevExpress.XtraEditors.ListBoxControl()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.TCGPages = New DevExpress.XtraLayout.TabbedControlGroup()
        Me.LCGGeneral = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem51 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LCGParameters = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup6 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem6 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem7 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem24 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem27 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem28 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem29 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem25 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem39 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LCGWizardPage = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem30 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem31 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem32 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem33 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem36 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem8 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem37 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem38 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LCGAdvanced = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem43 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem40 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem41 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem42 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LCGAutoInstall = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem45 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem9 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem46 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem48 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem49 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem50 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem34 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem35 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem26 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem44 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem47 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.CBLang.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TSubCateg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TDescription.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIcon.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TAuthor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TCategory.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CEEnableAutoInstall.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TInstallFinalText.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TInstallIntroText.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TCategoryDescription.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TPagePath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CNoHomePage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TWikiPack.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TWikiCategory.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TLAllPacks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.COneCopy.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LBIncompatiblePacks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TVersion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TSortVal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CPageExpert.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LBPageParams, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TPageDescription.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TPageName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LBAllParams, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LBPages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TCGPages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCGGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCGParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCGWizardPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCGAdvanced, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCGAutoInstall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem47, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.CtlHelp1)
        Me.LayoutControl1.Controls.Add(Me.CBLang)
        Me.LayoutControl1.Controls.Add(Me.BCancel)
        Me.LayoutControl1.Controls.Add(Me.BOk)
        Me.LayoutControl1.Controls.Add(Me.TSubCateg)
        Me.LayoutControl1.Controls.Add(Me.TName)
        Me.LayoutControl1.Controls.Add(Me.LabelLoadFile)
        Me.LayoutControl1.Controls.Add(Me.LabelCapture)
        Me.LayoutControl1.Controls.Add(Me.LabelCaptureOptions)
        Me.LayoutControl1.Controls.Add(Me.TDescription)
        Me.LayoutControl1.Controls.Add(Me.PIcon)
        Me.LayoutControl1.Controls.Add(Me.TAuthor)
        Me.LayoutControl1.Controls.Add(Me.TCategory)
        Me.LayoutControl1.Controls.Add(Me.CEEnableAutoInstall)
        Me.LayoutControl1.Controls.Add(Me.TInstallFinalText)
        Me.LayoutControl1.Controls.Add(Me.TInstallIntroText)
        Me.LayoutControl1.Controls.Add(Me.TCategoryDescription)
        Me.LayoutControl1.Controls.Add(Me.TPagePath)
        Me.LayoutControl1.Controls.Add(Me.CNoHomePage)
        Me.LayoutControl1.Controls.Add(Me.TWikiPack)
        Me.LayoutControl1.Controls.Add(Me.TWikiCategory)
        Me.LayoutControl1.Controls.Add(Me.BRegenerateID)
        Me.LayoutControl1.Controls.Add(Me.TLAllPacks)
        Me.LayoutControl1.Controls.Add(Me.BRemoveIncompatible)
        Me.LayoutControl1.Controls.Add(Me.BAddIncompatible)
        Me.LayoutControl1.Controls.Add(Me.COneCopy)
        Me.LayoutControl1.Controls.Add(Me.LBIncompatiblePacks)
        Me.LayoutControl1.Controls.Add(Me.TVersion)
        Me.LayoutControl1.Controls.Add(Me.TSortVal)
        Me.LayoutControl1.Controls.Add(Me.TID)
        Me.LayoutControl1.Controls.Add(Me.BAutoAddParams)
        Me.LayoutControl1.Controls.Add(Me.BRemovePageParam)
        Me.LayoutControl1.Controls.Add(Me.BPageParamDown)
        Me.LayoutControl1.Controls.Add(Me.BPageParamUp)
        Me.LayoutControl1.Controls.Add(Me.CPageExpert)
        Me.LayoutControl1.Controls.Add(Me.LBPageParams)
        Me.LayoutControl1.Controls.Add(Me.TPageDescription)
        Me.LayoutControl1.Controls.Add(Me.TPageName)
        Me.LayoutControl1.Controls.Add(Me.BRemoveParam)
        Me.LayoutControl1.Controls.Add(Me.BEditParam)
        Me.LayoutControl1.Controls.Add(Me.BNewParam)
        Me.LayoutControl1.Controls.Add(Me.BAssignParamToPage)
        Me.LayoutControl1.Controls.Add(Me.BDownPage)
        Me.LayoutControl1.Controls.Add(Me.BUpPage)
        Me.LayoutControl1.Controls.Add(Me.BRemovePage)
        Me.LayoutControl1.Controls.Add(Me.LBAllParams)
        Me.LayoutControl1.Controls.Add(Me.BAddPage)
        Me.LayoutControl1.Controls.Add(Me.LBPages)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'CtlHelp1
        '
        resources.ApplyResources(Me.CtlHelp1, "CtlHelp1")
        Me.CtlHelp1.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp1.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp1.Name = "CtlHelp1"
        Me.CtlHelp1.TabStop = False
        '
        'CBLang
        '
        resources.ApplyResources(Me.CBLang, "CBLang")
        Me.CBLang.Name = "CBLang"
        Me.CBLang.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("CBLang.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.CBLang.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.CBLang.StyleController = Me.LayoutControl1
        '
        'BCancel
        '
        Me.BCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.BCancel, "BCancel")
        Me.BCancel.Name = "BCancel"
        Me.BCancel.StyleController = Me.LayoutControl1
        '
        'BOk
        '
        Me.BOk.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BOk, "BOk")
        Me.BOk.Name = "BOk"
        Me.BOk.StyleController = Me.LayoutControl1
        '
        'TSubCateg
        '
        Me.TSubCateg.EditValue = Global.ZenleTro.My.Resources.Text.WebElement._0020
        resources.ApplyResources(Me.TSubCateg, "TSubCateg")
        Me.TSubCateg.Name = "TSubCateg"
        Me.TSubCateg.StyleController = Me.LayoutControl1
        '
        'TName
        '
        resources.ApplyResources(Me.TName, "TName")
        Me.TName.Name = "TName"
        Me.TName.StyleController = Me.LayoutControl1
        '
        'LabelLoadFile
        '
        Me.LabelLoadFile.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline)
        Me.LabelLoadFile.Appearance.Image = CType(resources.GetObject("LabelLoadFile.Appearance.Image"), System.Drawing.Image)
        Me.LabelLoadFile.Appearance.Options.UseFont = True
        Me.LabelLoadFile.Appearance.Options.UseImage = True
        Me.LabelLoadFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelLoadFile.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        resources.ApplyResources(Me.LabelLoadFile, "LabelLoadFile")
        Me.LabelLoadFile.Name = "LabelLoadFile"
        Me.LabelLoadFile.StyleController = Me.LayoutControl1
        '
        'LabelCapture
        '
        Me.LabelCapture.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline)
        Me.LabelCapture.Appearance.Image = CType(resources.GetObject("LabelCapture.Appearance.Image"), System.Drawing.Image)
        Me.LabelCapture.Appearance.Options.UseFont = True
        Me.LabelCapture.Appearance.Options.UseImage = True
        Me.LabelCapture.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelCapture.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        resources.ApplyResources(Me.LabelCapture, "LabelCapture")
        Me.LabelCapture.Name = "LabelCapture"
        Me.LabelCapture.StyleController = Me.LayoutControl1
        '
        'LabelCaptureOptions
        '
        Me.LabelCaptureOptions.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline)
        Me.LabelCaptureOptions.Appearance.Image = CType(resources.GetObject("LabelCaptureOptions.Appearance.Image"), System.Drawing.Image)
        Me.LabelCaptureOptions.Appearance.Options.UseFont = True
        Me.LabelCaptureOptions.Appearance.Options.UseImage = True
        Me.LabelCaptureOptions.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelCaptureOptions.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        resources.ApplyResources(Me.LabelCaptureOptions, "LabelCaptureOptions")
        Me.LabelCaptureOptions.Name = "LabelCaptureOptions"
        Me.LabelCaptureOptions.StyleController = Me.LayoutControl1
        '
        'TDescription
        '
        resources.ApplyResources(Me.TDescription, "TDescription")
        Me.TDescription.Name = "TDescription"
        Me.TDescription.StyleController = Me.LayoutControl1
        '
        'PIcon
        '
        resources.ApplyResources(Me.PIcon, "PIcon")
        Me.PIcon.MaximumSize = New System.Drawing.Size(90, 90)
        Me.PIcon.MinimumSize = New System.Drawing.Size(90, 90)
        Me.PIcon.Name = "PIcon"
        Me.PIcon.Properties.NullText = resources.GetString("PIcon.Properties.NullText")
        Me.PIcon.Properties.PictureAlignment = System.Drawing.ContentAlignment.TopCenter
        Me.PIcon.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Stretch
        Me.PIcon.StyleController = Me.LayoutControl1
        '
        'TAuthor
        '
        resources.ApplyResources(Me.TAuthor, "TAuthor")
        Me.TAuthor.Name = "TAuthor"
        Me.TAuthor.StyleController = Me.LayoutControl1
        '
        'TCategory
        '
        Me.TCategory.EditValue = Global.ZenleTro.My.Resources.Text.WebElement._0020
        resources.ApplyResources(Me.TCategory, "TCategory")
        Me.TCategory.Name = "TCategory"
        Me.TCategory.StyleController = Me.LayoutControl1
        '
        'CEEnableAutoInstall
        '
        resources.ApplyResources(Me.CEEnableAutoInstall, "CEEnableAutoInstall")
        Me.CEEnableAutoInstall.Name = "CEEnableAutoInstall"
        Me.CEEnableAutoInstall.Properties.Caption = resources.GetString("CEEnableAutoInstall.Properties.Caption")
        Me.CEEnableAutoInstall.StyleController = Me.LayoutControl1
        '
        'TInstallFinalText
        '
        resources.ApplyResources(Me.TInstallFinalText, "TInstallFinalText")
        Me.TInstallFinalText.Name = "TInstallFinalText"
        Me.TInstallFinalText.StyleController = Me.LayoutControl1
        '
        'TInstallIntroText
        '
        resources.ApplyResources(Me.TInstallIntroText, "TInstallIntroText")
        Me.TInstallIntroText.Name = "TInstallIntroText"
        Me.TInstallIntroText.StyleController = Me.LayoutControl1
        '
        'TCategoryDescription
        '
        resources.ApplyResources(Me.TCategoryDescription, "TCategoryDescription")
        Me.TCategoryDescription.Name = "TCategoryDescription"
        Me.TCategoryDescription.StyleController = Me.LayoutControl1
        '
        'TPagePath
        '
        Me.TPagePath.EditValue = Global.ZenleTro.My.Resources.Text.WebElement._0020
        resources.ApplyResources(Me.TPagePath, "TPagePath")
        Me.TPagePath.Name = "TPagePath"
        Me.TPagePath.StyleController = Me.LayoutControl1
        '
        'CNoHomePage
        '
        resources.ApplyResources(Me.CNoHomePage, "CNoHomePage")
        Me.CNoHomePage.Name = "CNoHomePage"
        Me.CNoHomePage.Properties.Caption = resources.GetString("CNoHomePage.Properties.Caption")
        Me.CNoHomePage.StyleController = Me.LayoutControl1
        '
        'TWikiPack
        '
        resources.ApplyResources(Me.TWikiPack, "TWikiPack")
        Me.TWikiPack.Name = "TWikiPack"
        Me.TWikiPack.StyleController = Me.LayoutControl1
        '
        'TWikiCategory
        '
        resources.ApplyResources(Me.TWikiCategory, "TWikiCategory")
        Me.TWikiCategory.Name = "TWikiCategory"
        Me.TWikiCategory.StyleController = Me.LayoutControl1
        '
        'BRegenerateID
        '
        Me.BRegenerateID.Image = CType(resources.GetObject("BRegenerateID.Image"), System.Drawing.Image)
        Me.BRegenerateID.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.BRegenerateID, "BRegenerateID")
        Me.BRegenerateID.Name = "BRegenerateID"
        Me.BRegenerateID.StyleController = Me.LayoutControl1
        '
        'TLAllPacks
        '
        Me.TLAllPacks.Appearance.FocusedCell.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TLAllPacks.Appearance.FocusedCell.BackColor2 = System.Drawing.SystemColors.GradientActiveCaption
        Me.TLAllPacks.Appearance.FocusedCell.Options.UseBackColor = True
        Me.TLAllPacks.Appearance.FocusedRow.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLAllPacks.Appearance.FocusedRow.Options.UseFont = True
        Me.TLAllPacks.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLAllPacks.Appearance.Row.Options.UseFont = True
        Me.TLAllPacks.Appearance.SelectedRow.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLAllPacks.Appearance.SelectedRow.Options.UseFont = True
        Me.TLAllPacks.Appearance.TreeLine.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLAllPacks.Appearance.TreeLine.Options.UseFont = True
        Me.TLAllPacks.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TLColumn1})
        resources.ApplyResources(Me.TLAllPacks, "TLAllPacks")
        Me.TLAllPacks.Name = "TLAllPacks"
        Me.TLAllPacks.BeginUnboundLoad()
        Me.TLAllPacks.AppendNode(New Object() {"Test2"}, -1)
        Me.TLAllPacks.AppendNode(New Object() {"Test"}, -1)
        Me.TLAllPacks.EndUnboundLoad()
        Me.TLAllPacks.OptionsBehavior.AutoChangeParent = False
        Me.TLAllPacks.OptionsBehavior.Editable = False
        Me.TLAllPacks.OptionsBehavior.PopulateServiceColumns = True
        Me.TLAllPacks.OptionsBehavior.ResizeNodes = False
        Me.TLAllPacks.OptionsLayout.AddNewColumns = False
        Me.TLAllPacks.OptionsView.ShowColumns = False
        Me.TLAllPacks.OptionsView.ShowIndicator = False
        Me.TLAllPacks.TreeLevelWidth = 25
        '
        'TLColumn1
        '
        resources.ApplyResources(Me.TLColumn1, "TLColumn1")
        Me.TLColumn1.FieldName = "Name"
        Me.TLColumn1.Name = "TLColumn1"
        '
        'BRemoveIncompatible
        '
        Me.BRemoveIncompatible.Image = Global.ZenleTro.My.Resources.Resources.delete1
        Me.BRemoveIncompatible.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.BRemoveIncompatible, "BRemoveIncompatible")
        Me.BRemoveIncompatible.Name = "BRemoveIncompatible"
        Me.BRemoveIncompatible.StyleController = Me.LayoutControl1
        '
        'BAddIncompatible
        '
        Me.BAddIncompatible.Image = Global.ZenleTro.My.Resources.Resources.plus_ns
        Me.BAddIncompatible.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.BAddIncompatible, "BAddIncompatible")
        Me.BAddIncompatible.Name = "BAddIncompatible"
        Me.BAddIncompatible.StyleController = Me.LayoutControl1
        '
        'COneCopy
        '
        resources.ApplyResources(Me.COneCopy, "COneCopy")
        Me.COneCopy.Name = "COneCopy"
        Me.COneCopy.Properties.Caption = resources.GetString("COneCopy.Properties.Caption")
        Me.COneCopy.StyleController = Me.LayoutControl1
        '
        'LBIncompatiblePacks
        '
        resources.ApplyResources(Me.LBIncompatiblePacks, "LBIncompatiblePacks")
        Me.LBIncompatiblePacks.Name = "LBIncompatiblePacks"
        Me.LBIncompatiblePacks.StyleController = Me.LayoutControl1
        '
        'TVersion
        '
        resources.ApplyResources(Me.TVersion, "TVersion")
        Me.TVersion.Name = "TVersion"
        Me.TVersion.StyleController = Me.LayoutControl1
        '
        'TSortVal
        '
        resources.ApplyResources(Me.TSortVal, "TSortVal")
        Me.TSortVal.Name = "TSortVal"
        Me.TSortVal.StyleController = Me.LayoutControl1
        '
        'TID
        '
        resources.ApplyResources(Me.TID, "TID")
        Me.TID.Name = "TID"
        Me.TID.StyleController = Me.LayoutControl1
        '
        'BAutoAddParams
        '
        Me.BAutoAddParams.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BAutoAddParams.Appearance.ForeColor = System.Drawing.Color.Green
        Me.BAutoAddParams.Appearance.Options.UseFont = True
        Me.BAutoAddParams.Appearance.Options.UseForeColor = True
        Me.BAutoAddParams.Image = CType(resources.GetObject("BAutoAddParams.Image"), System.Drawing.Image)
        Me.BAutoAddParams.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.BAutoAddParams, "BAutoAddParams")
        Me.BAutoAddParams.Name = "BAutoAddParams"
        Me.BAutoAddParams.StyleController = Me.LayoutControl1
        '
        'BRemovePageParam
        '
        Me.BRemovePageParam.Image = Global.ZenleTro.My.Resources.Resources.delete1
        Me.BRemovePageParam.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.BRemovePageParam, "BRemovePageParam")
        Me.BRemovePageParam.Name = "BRemovePageParam"
        Me.BRemovePageParam.StyleController = Me.LayoutControl1
        '
        'BPageParamDown
        '
        Me.BPageParamDown.Image = Global.ZenleTro.My.Resources.Resources.arrow_dn_sm2
        Me.BPageParamDown.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.BPageParamDown, "BPageParamDown")
        Me.BPageParamDown.Name = "BPageParamDown"
        Me.BPageParamDown.StyleController = Me.LayoutControl1
        '
        'BPageParamUp
        '
        Me.BPageParamUp.Image = Global.ZenleTro.My.Resources.Resources.arrow_up_sm2
        Me.BPageParamUp.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.BPageParamUp, "BPageParamUp")
        Me.BPageParamUp.Name = "BPageParamUp"
        Me.BPageParamUp.StyleController = Me.LayoutControl1
        '
        'CPageExpert
        '
        resources.ApplyResources(Me.CPageExpert, "CPageExpert")
        Me.CPageExpert.Name = "CPageExpert"
        Me.CPageExpert.Properties.Caption = resources.GetString("CPageExpert.Properties.Caption")
        Me.CPageExpert.StyleController = Me.LayoutControl1
        '
        'LBPageParams
        '
        Me.LBPageParams.AllowDrop = True
        resources.ApplyResources(Me.LBPageParams, "LBPageParams")
        Me.LBPageParams.Name = "LBPageParams"
        Me.LBPageParams.StyleController = Me.LayoutControl1
        '
        'TPageDescription
        '
        resources.ApplyResources(Me.TPageDescription, "TPageDescription")
        Me.TPageDescription.Name = "TPageDescription"
        Me.TPageDescription.StyleController = Me.LayoutControl1
        '
        'TPageName
        '
        resources.ApplyResources(Me.TPageName, "TPageName")
        Me.TPageName.Name = "TPageName"
        Me.TPageName.StyleController = Me.LayoutControl1
        '
        'BRemoveParam
        '
        Me.BRemoveParam.Image = Global.ZenleTro.My.Resources.Resources.delete1
        Me.BRemoveParam.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.BRemoveParam, "BRemoveParam")
        Me.BRemoveParam.Name = "BRemoveParam"
        Me.BRemoveParam.StyleController = Me.LayoutControl1
        '
        'BEditParam
        '
        Me.BEditParam.Image = Global.ZenleTro.My.Resources.Resources.maintenance
        Me.BEditParam.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.BEditParam, "BEditParam")
        Me.BEditParam.Name = "BEditParam"
        Me.BEditParam.StyleController = Me.LayoutControl1
        '
        'BNewParam
        '
        Me.BNewParam.Image = Global.ZenleTro.My.Resources.Resources.plus_ns
        Me.BNewParam.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.BNewParam, "BNewParam")
        Me.BNewParam.Name = "BNewParam"
        Me.BNewParam.StyleController = Me.LayoutControl1
        '
        'BAssignParamToPage
        '
        Me.BAssignParamToPage.Image = Global.ZenleTro.My.Resources.Resources.arrow_dn
        Me.BAssignParamToPage.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.BAssignParamToPage, "BAssignParamToPage")
        Me.BAssignParamToPage.Name = "BAssignParamToPage"
        Me.BAssignParamToPage.StyleController = Me.LayoutControl1
        '
        'BDownPage
        '
        Me.BDownPage.Image = Global.ZenleTro.My.Resources.Resources.arrow_dn_sm2
        Me.BDownPage.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.BDownPage, "BDownPage")
        Me.BDownPage.Name = "BDownPage"
        Me.BDownPage.StyleController = Me.LayoutControl1
        '
        'BUpPage
        '
        Me.BUpPage.Image = Global.ZenleTro.My.Resources.Resources.arrow_up_sm2
        Me.BUpPage.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.BUpPage, "BUpPage")
        Me.BUpPage.Name = "BUpPage"
        Me.BUpPage.StyleController = Me.LayoutControl1
        '
        'BRemovePage
        '
        Me.BRemovePage.Image = Global.ZenleTro.My.Resources.Resources.delete1
        Me.BRemovePage.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.BRemovePage, "BRemovePage")
        Me.BRemovePage.Name = "BRemovePage"
        Me.BRemovePage.StyleController = Me.LayoutControl1
        '
        'LBAllParams
        '
        resources.ApplyResources(Me.LBAllParams, "LBAllParams")
        Me.LBAllParams.Name = "LBAllParams"
        Me.LBAllParams.StyleController = Me.LayoutControl1
        '
        'BAddPage
        '
        Me.BAddPage.Image = Global.ZenleTro.My.Resources.Resources.plus_ns
        Me.BAddPage.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.BAddPage, "BAddPage")
        Me.BAddPage.Name = "BAddPage"
        Me.BAddPage.StyleController = Me.LayoutControl1
        '
        'LBPages
        '
        resources.ApplyResources(Me.LBPages, "LBPages")
        Me.LBPages.Name = "LBPages"
        Me.LBPages.StyleController = Me.LayoutControl1
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem3, Me.LayoutControlItem1, Me.LayoutControlItem2, Me.TCGPages, Me.LayoutControlItem34, Me.LayoutControlItem35, Me.EmptySpaceItem5})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(758, 536)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'EmptySpaceItem3
        '
        resources.ApplyResources(Me.EmptySpaceItem3, "EmptySpaceItem3")
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(297, 482)
        Me.EmptySpaceItem3.MinSize = New System.Drawing.Size(104, 24)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(193, 34)
        Me.EmptySpaceItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.BOk
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(490, 482)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.BCancel
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(614, 482)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'TCGPages
        '
        resources.ApplyResources(Me.TCGPages, "TCGPages")
        Me.TCGPages.Location = New System.Drawing.Point(0, 0)
        Me.TCGPages.Name = "TCGPages"
        Me.TCGPages.SelectedTabPage = Me.LCGGeneral
        Me.TCGPages.SelectedTabPageIndex = 0
        Me.TCGPages.Size = New System.Drawing.Size(738, 482)
        Me.TCGPages.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LCGGeneral, Me.LCGParameters, Me.LCGAdvanced, Me.LCGAutoInstall})
        '
        'LCGGeneral
        '
        resources.ApplyResources(Me.LCGGeneral, "LCGGeneral")
        Me.LCGGeneral.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem14, Me.LayoutControlItem15, Me.LayoutControlItem16, Me.LayoutControlItem13, Me.LayoutControlItem10, Me.LayoutControlItem7, Me.EmptySpaceItem4, Me.LayoutControlItem9, Me.LayoutControlItem21, Me.LayoutControlItem51})
        Me.LCGGeneral.Location = New System.Drawing.Point(0, 0)
        Me.LCGGeneral.Name = "LCGGeneral"
        Me.LCGGeneral.OptionsItemText.TextAlignMode = DevExpress.XtraLayout.TextAlignModeGroup.AlignLocal
        Me.LCGGeneral.Size = New System.Drawing.Size(714, 436)
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.LabelCaptureOptions
        resources.ApplyResources(Me.LayoutControlItem14, "LayoutControlItem14")
        Me.LayoutControlItem14.Location = New System.Drawing.Point(0, 228)
        Me.LayoutControlItem14.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem14.MinSize = New System.Drawing.Size(117, 24)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(155, 24)
        Me.LayoutControlItem14.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextToControlDistance = 0
        Me.LayoutControlItem14.TextVisible = False
        Me.LayoutControlItem14.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.LabelCapture
        resources.ApplyResources(Me.LayoutControlItem15, "LayoutControlItem15")
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 252)
        Me.LayoutControlItem15.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem15.MinSize = New System.Drawing.Size(68, 24)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(155, 24)
        Me.LayoutControlItem15.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem15.TextToControlDistance = 0
        Me.LayoutControlItem15.TextVisible = False
        Me.LayoutControlItem15.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.LabelLoadFile
        resources.ApplyResources(Me.LayoutControlItem16, "LayoutControlItem16")
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 276)
        Me.LayoutControlItem16.MaxSize = New System.Drawing.Size(0, 34)
        Me.LayoutControlItem16.MinSize = New System.Drawing.Size(111, 34)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(155, 34)
        Me.LayoutControlItem16.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem16.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 10)
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem16.TextToControlDistance = 0
        Me.LayoutControlItem16.TextVisible = False
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.PIcon
        resources.ApplyResources(Me.LayoutControlItem13, "LayoutControlItem13")
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 108)
        Me.LayoutControlItem13.MaxSize = New System.Drawing.Size(0, 120)
        Me.LayoutControlItem13.MinSize = New System.Drawing.Size(94, 120)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(155, 120)
        Me.LayoutControlItem13.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem13.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 10)
        Me.LayoutControlItem13.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(88, 13)
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.TDescription
        resources.ApplyResources(Me.LayoutControlItem10, "LayoutControlItem10")
        Me.LayoutControlItem10.Location = New System.Drawing.Point(155, 108)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(559, 328)
        Me.LayoutControlItem10.Spacing = New DevExpress.XtraLayout.Utils.Padding(10, 0, 0, 10)
        Me.LayoutControlItem10.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(88, 13)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LayoutControlItem7.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem7.Control = Me.TCategory
        resources.ApplyResources(Me.LayoutControlItem7, "LayoutControlItem7")
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 34)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(714, 34)
        Me.LayoutControlItem7.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 10)
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(88, 13)
        '
        'EmptySpaceItem4
        '
        resources.ApplyResources(Me.EmptySpaceItem4, "EmptySpaceItem4")
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(0, 310)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(155, 126)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.TAuthor
        resources.ApplyResources(Me.LayoutControlItem9, "LayoutControlItem9")
        Me.LayoutControlItem9.Location = New System.Drawing.Point(356, 0)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(358, 34)
        Me.LayoutControlItem9.Spacing = New DevExpress.XtraLayout.Utils.Padding(10, 0, 0, 10)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(88, 13)
        '
        'LayoutControlItem21
        '
        Me.LayoutControlItem21.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LayoutControlItem21.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem21.Control = Me.TName
        resources.ApplyResources(Me.LayoutControlItem21, "LayoutControlItem21")
        Me.LayoutControlItem21.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem21.Name = "LayoutControlItem21"
        Me.LayoutControlItem21.Size = New System.Drawing.Size(356, 34)
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(88, 13)
        '
        'LayoutControlItem51
        '
        Me.LayoutControlItem51.Control = Me.TSubCateg
        resources.ApplyResources(Me.LayoutControlItem51, "LayoutControlItem51")
        Me.LayoutControlItem51.Location = New System.Drawing.Point(0, 68)
        Me.LayoutControlItem51.Name = "LayoutControlItem51"
        Me.LayoutControlItem51.Size = New System.Drawing.Size(714, 40)
        Me.LayoutControlItem51.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 16)
        Me.LayoutControlItem51.TextSize = New System.Drawing.Size(88, 13)
        '
        'LCGParameters
        '
        resources.ApplyResources(Me.LCGParameters, "LCGParameters")
        Me.LCGParameters.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup6, Me.LCGWizardPage})
        Me.LCGParameters.Location = New System.Drawing.Point(0, 0)
        Me.LCGParameters.Name = "LCGParameters"
        Me.LCGParameters.Size = New System.Drawing.Size(714, 436)
        '
        'LayoutControlGroup6
        '
        resources.ApplyResources(Me.LayoutControlGroup6, "LayoutControlGroup6")
        Me.LayoutControlGroup6.ExpandButtonVisible = True
        Me.LayoutControlGroup6.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem5, Me.EmptySpaceItem6, Me.LayoutControlItem3, Me.EmptySpaceItem7, Me.LayoutControlItem6, Me.LayoutControlItem22, Me.LayoutControlItem23, Me.LayoutControlItem24, Me.LayoutControlItem27, Me.LayoutControlItem28, Me.LayoutControlItem29, Me.LayoutControlItem25, Me.LayoutControlItem39})
        Me.LayoutControlGroup6.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup6.Name = "LayoutControlGroup6"
        Me.LayoutControlGroup6.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 2, 2)
        Me.LayoutControlGroup6.Size = New System.Drawing.Size(714, 238)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.LBPages
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(317, 208)
        Me.LayoutControlItem5.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 4, 0, 0)
        Me.LayoutControlItem5.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(238, 13)
        '
        'EmptySpaceItem6
        '
        resources.ApplyResources(Me.EmptySpaceItem6, "EmptySpaceItem6")
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(678, 126)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(30, 38)
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.LBAllParams
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(347, 0)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(331, 0)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(331, 36)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(331, 208)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.Spacing = New DevExpress.XtraLayout.Utils.Padding(10, 4, 0, 0)
        Me.LayoutControlItem3.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(238, 13)
        '
        'EmptySpaceItem7
        '
        resources.ApplyResources(Me.EmptySpaceItem7, "EmptySpaceItem7")
        Me.EmptySpaceItem7.Location = New System.Drawing.Point(317, 134)
        Me.EmptySpaceItem7.Name = "EmptySpaceItem7"
        Me.EmptySpaceItem7.Size = New System.Drawing.Size(30, 74)
        Me.EmptySpaceItem7.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.BAddPage
        resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.Location = New System.Drawing.Point(317, 0)
        Me.LayoutControlItem6.MaxSize = New System.Drawing.Size(30, 42)
        Me.LayoutControlItem6.MinSize = New System.Drawing.Size(30, 42)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(30, 42)
        Me.LayoutControlItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem6.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(238, 13)
        '
        'LayoutControlItem22
        '
        Me.LayoutControlItem22.Control = Me.BRemovePage
        resources.ApplyResources(Me.LayoutControlItem22, "LayoutControlItem22")
        Me.LayoutControlItem22.Location = New System.Drawing.Point(317, 42)
        Me.LayoutControlItem22.MaxSize = New System.Drawing.Size(30, 30)
        Me.LayoutControlItem22.MinSize = New System.Drawing.Size(30, 30)
        Me.LayoutControlItem22.Name = "LayoutControlItem22"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(30, 30)
        Me.LayoutControlItem22.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem22.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 2, 2)
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem22.TextToControlDistance = 0
        Me.LayoutControlItem22.TextVisible = False
        '
        'LayoutControlItem23
        '
        Me.LayoutControlItem23.Control = Me.BUpPage
        resources.ApplyResources(Me.LayoutControlItem23, "LayoutControlItem23")
        Me.LayoutControlItem23.Location = New System.Drawing.Point(317, 72)
        Me.LayoutControlItem23.Name = "LayoutControlItem23"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(30, 34)
        Me.LayoutControlItem23.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 6, 2)
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem23.TextToControlDistance = 0
        Me.LayoutControlItem23.TextVisible = False
        '
        'LayoutControlItem24
        '
        Me.LayoutControlItem24.Control = Me.BDownPage
        resources.ApplyResources(Me.LayoutControlItem24, "LayoutControlItem24")
        Me.LayoutControlItem24.Location = New System.Drawing.Point(317, 106)
        Me.LayoutControlItem24.Name = "LayoutControlItem24"
        Me.LayoutControlItem24.Size = New System.Drawing.Size(30, 28)
        Me.LayoutControlItem24.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 2)
        Me.LayoutControlItem24.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem24.TextToControlDistance = 0
        Me.LayoutControlItem24.TextVisible = False
        '
        'LayoutControlItem27
        '
        Me.LayoutControlItem27.Control = Me.BNewParam
        resources.ApplyResources(Me.LayoutControlItem27, "LayoutControlItem27")
        Me.LayoutControlItem27.Location = New System.Drawing.Point(678, 0)
        Me.LayoutControlItem27.MaxSize = New System.Drawing.Size(30, 44)
        Me.LayoutControlItem27.MinSize = New System.Drawing.Size(30, 44)
        Me.LayoutControlItem27.Name = "LayoutControlItem27"
        Me.LayoutControlItem27.Size = New System.Drawing.Size(30, 44)
        Me.LayoutControlItem27.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem27.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 2)
        Me.LayoutControlItem27.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem27.TextSize = New System.Drawing.Size(238, 13)
        '
        'LayoutControlItem28
        '
        Me.LayoutControlItem28.Control = Me.BEditParam
        resources.ApplyResources(Me.LayoutControlItem28, "LayoutControlItem28")
        Me.LayoutControlItem28.Location = New System.Drawing.Point(678, 70)
        Me.LayoutControlItem28.Name = "LayoutControlItem28"
        Me.LayoutControlItem28.Size = New System.Drawing.Size(30, 28)
        Me.LayoutControlItem28.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 2)
        Me.LayoutControlItem28.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem28.TextToControlDistance = 0
        Me.LayoutControlItem28.TextVisible = False
        '
        'LayoutControlItem29
        '
        Me.LayoutControlItem29.Control = Me.BRemoveParam
        resources.ApplyResources(Me.LayoutControlItem29, "LayoutControlItem29")
        Me.LayoutControlItem29.Location = New System.Drawing.Point(678, 98)
        Me.LayoutControlItem29.Name = "LayoutControlItem29"
        Me.LayoutControlItem29.Size = New System.Drawing.Size(30, 28)
        Me.LayoutControlItem29.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 2)
        Me.LayoutControlItem29.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem29.TextToControlDistance = 0
        Me.LayoutControlItem29.TextVisible = False
        '
        'LayoutControlItem25
        '
        Me.LayoutControlItem25.Control = Me.BAssignParamToPage
        resources.ApplyResources(Me.LayoutControlItem25, "LayoutControlItem25")
        Me.LayoutControlItem25.Location = New System.Drawing.Point(678, 164)
        Me.LayoutControlItem25.MaxSize = New System.Drawing.Size(30, 44)
        Me.LayoutControlItem25.MinSize = New System.Drawing.Size(30, 44)
        Me.LayoutControlItem25.Name = "LayoutControlItem25"
        Me.LayoutControlItem25.Size = New System.Drawing.Size(30, 44)
        Me.LayoutControlItem25.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem25.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 4, 0)
        Me.LayoutControlItem25.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem25.TextToControlDistance = 0
        Me.LayoutControlItem25.TextVisible = False
        '
        'LayoutControlItem39
        '
        Me.LayoutControlItem39.Control = Me.BAutoAddParams
        resources.ApplyResources(Me.LayoutControlItem39, "LayoutControlItem39")
        Me.LayoutControlItem39.Location = New System.Drawing.Point(678, 44)
        Me.LayoutControlItem39.Name = "LayoutControlItem39"
        Me.LayoutControlItem39.Size = New System.Drawing.Size(30, 26)
        Me.LayoutControlItem39.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem39.TextToControlDistance = 0
        Me.LayoutControlItem39.TextVisible = False
        '
        'LCGWizardPage
        '
        resources.ApplyResources(Me.LCGWizardPage, "LCGWizardPage")
        Me.LCGWizardPage.ExpandButtonVisible = True
        Me.LCGWizardPage.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem30, Me.LayoutControlItem31, Me.LayoutControlItem32, Me.LayoutControlItem33, Me.LayoutControlItem36, Me.EmptySpaceItem8, Me.LayoutControlItem37, Me.LayoutControlItem38})
        Me.LCGWizardPage.Location = New System.Drawing.Point(0, 238)
        Me.LCGWizardPage.Name = "LCGWizardPage"
        Me.LCGWizardPage.OptionsItemText.TextAlignMode = DevExpress.XtraLayout.TextAlignModeGroup.AlignLocal
        Me.LCGWizardPage.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 2, 2)
        Me.LCGWizardPage.Size = New System.Drawing.Size(714, 198)
        '
        'LayoutControlItem30
        '
        Me.LayoutControlItem30.Control = Me.TPageName
        resources.ApplyResources(Me.LayoutControlItem30, "LayoutControlItem30")
        Me.LayoutControlItem30.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem30.Name = "LayoutControlItem30"
        Me.LayoutControlItem30.Size = New System.Drawing.Size(347, 50)
        Me.LayoutControlItem30.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 10)
        Me.LayoutControlItem30.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem30.TextSize = New System.Drawing.Size(204, 13)
        '
        'LayoutControlItem31
        '
        Me.LayoutControlItem31.Control = Me.TPageDescription
        resources.ApplyResources(Me.LayoutControlItem31, "LayoutControlItem31")
        Me.LayoutControlItem31.Location = New System.Drawing.Point(0, 50)
        Me.LayoutControlItem31.Name = "LayoutControlItem31"
        Me.LayoutControlItem31.Size = New System.Drawing.Size(347, 95)
        Me.LayoutControlItem31.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 10)
        Me.LayoutControlItem31.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem31.TextSize = New System.Drawing.Size(204, 13)
        '
        'LayoutControlItem32
        '
        Me.LayoutControlItem32.Control = Me.LBPageParams
        resources.ApplyResources(Me.LayoutControlItem32, "LayoutControlItem32")
        Me.LayoutControlItem32.Location = New System.Drawing.Point(347, 0)
        Me.LayoutControlItem32.MaxSize = New System.Drawing.Size(331, 0)
        Me.LayoutControlItem32.MinSize = New System.Drawing.Size(331, 36)
        Me.LayoutControlItem32.Name = "LayoutControlItem32"
        Me.LayoutControlItem32.Size = New System.Drawing.Size(331, 168)
        Me.LayoutControlItem32.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem32.Spacing = New DevExpress.XtraLayout.Utils.Padding(10, 4, 0, 0)
        Me.LayoutControlItem32.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem32.TextSize = New System.Drawing.Size(204, 13)
        '
        'LayoutControlItem33
        '
        Me.LayoutControlItem33.Control = Me.CPageExpert
        resources.ApplyResources(Me.LayoutControlItem33, "LayoutControlItem33")
        Me.LayoutControlItem33.Location = New System.Drawing.Point(0, 145)
        Me.LayoutControlItem33.Name = "LayoutControlItem33"
        Me.LayoutControlItem33.Size = New System.Drawing.Size(347, 23)
        Me.LayoutControlItem33.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem33.TextToControlDistance = 0
        Me.LayoutControlItem33.TextVisible = False
        '
        'LayoutControlItem36
        '
        Me.LayoutControlItem36.Control = Me.BPageParamUp
        resources.ApplyResources(Me.LayoutControlItem36, "LayoutControlItem36")
        Me.LayoutControlItem36.Location = New System.Drawing.Point(678, 0)
        Me.LayoutControlItem36.MaxSize = New System.Drawing.Size(30, 44)
        Me.LayoutControlItem36.MinSize = New System.Drawing.Size(30, 44)
        Me.LayoutControlItem36.Name = "LayoutControlItem36"
        Me.LayoutControlItem36.Size = New System.Drawing.Size(30, 44)
        Me.LayoutControlItem36.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem36.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 2)
        Me.LayoutControlItem36.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem36.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem36.TextSize = New System.Drawing.Size(3, 13)
        Me.LayoutControlItem36.TextToControlDistance = 3
        '
        'EmptySpaceItem8
        '
        resources.ApplyResources(Me.EmptySpaceItem8, "EmptySpaceItem8")
        Me.EmptySpaceItem8.Location = New System.Drawing.Point(678, 100)
        Me.EmptySpaceItem8.Name = "EmptySpaceItem8"
        Me.EmptySpaceItem8.Size = New System.Drawing.Size(30, 68)
        Me.EmptySpaceItem8.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem37
        '
        Me.LayoutControlItem37.Control = Me.BPageParamDown
        resources.ApplyResources(Me.LayoutControlItem37, "LayoutControlItem37")
        Me.LayoutControlItem37.Location = New System.Drawing.Point(678, 44)
        Me.LayoutControlItem37.Name = "LayoutControlItem37"
        Me.LayoutControlItem37.Size = New System.Drawing.Size(30, 28)
        Me.LayoutControlItem37.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 2)
        Me.LayoutControlItem37.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem37.TextToControlDistance = 0
        Me.LayoutControlItem37.TextVisible = False
        '
        'LayoutControlItem38
        '
        Me.LayoutControlItem38.Control = Me.BRemovePageParam
        resources.ApplyResources(Me.LayoutControlItem38, "LayoutControlItem38")
        Me.LayoutControlItem38.Location = New System.Drawing.Point(678, 72)
        Me.LayoutControlItem38.Name = "LayoutControlItem38"
        Me.LayoutControlItem38.Size = New System.Drawing.Size(30, 28)
        Me.LayoutControlItem38.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 2)
        Me.LayoutControlItem38.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem38.TextToControlDistance = 0
        Me.LayoutControlItem38.TextVisible = False
        '
        'LCGAdvanced
        '
        resources.ApplyResources(Me.LCGAdvanced, "LCGAdvanced")
        Me.LCGAdvanced.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem8, Me.EmptySpaceItem2, Me.LayoutControlGroup4, Me.LayoutControlItem40, Me.LayoutControlItem11, Me.LayoutControlItem41, Me.LayoutControlItem12, Me.LayoutControlItem42})
        Me.LCGAdvanced.Location = New System.Drawing.Point(0, 0)
        Me.LCGAdvanced.Name = "LCGAdvanced"
        Me.LCGAdvanced.OptionsItemText.TextAlignMode = DevExpress.XtraLayout.TextAlignModeGroup.AlignLocal
        Me.LCGAdvanced.Size = New System.Drawing.Size(714, 436)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.TID
        resources.ApplyResources(Me.LayoutControlItem8, "LayoutControlItem8")
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem8.MinSize = New System.Drawing.Size(106, 50)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(268, 50)
        Me.LayoutControlItem8.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem8.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 10)
        Me.LayoutControlItem8.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(222, 13)
        '
        'EmptySpaceItem2
        '
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 217)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(104, 24)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(296, 183)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroup4
        '
        resources.ApplyResources(Me.LayoutControlGroup4, "LayoutControlGroup4")
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem18, Me.LayoutControlItem17, Me.LayoutControlItem19, Me.LayoutControlItem20, Me.EmptySpaceItem1, Me.LayoutControlItem4, Me.LayoutControlItem43})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(296, 0)
        Me.LayoutControlGroup4.Name = "LayoutControlGroup4"
        Me.LayoutControlGroup4.Padding = New DevExpress.XtraLayout.Utils.Padding(8, 8, 8, 0)
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(418, 436)
        '
        'LayoutControlItem18
        '
        Me.LayoutControlItem18.Control = Me.COneCopy
        resources.ApplyResources(Me.LayoutControlItem18, "LayoutControlItem18")
        Me.LayoutControlItem18.Location = New System.Drawing.Point(0, 33)
        Me.LayoutControlItem18.Name = "LayoutControlItem18"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(396, 33)
        Me.LayoutControlItem18.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 10)
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem18.TextToControlDistance = 0
        Me.LayoutControlItem18.TextVisible = False
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.Control = Me.LBIncompatiblePacks
        resources.ApplyResources(Me.LayoutControlItem17, "LayoutControlItem17")
        Me.LayoutControlItem17.Location = New System.Drawing.Point(0, 66)
        Me.LayoutControlItem17.MinSize = New System.Drawing.Size(1, 86)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(366, 92)
        Me.LayoutControlItem17.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem17.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 10)
        Me.LayoutControlItem17.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(312, 13)
        '
        'LayoutControlItem19
        '
        Me.LayoutControlItem19.Control = Me.BAddIncompatible
        resources.ApplyResources(Me.LayoutControlItem19, "LayoutControlItem19")
        Me.LayoutControlItem19.Location = New System.Drawing.Point(366, 66)
        Me.LayoutControlItem19.MaxSize = New System.Drawing.Size(30, 42)
        Me.LayoutControlItem19.MinSize = New System.Drawing.Size(30, 42)
        Me.LayoutControlItem19.Name = "LayoutControlItem19"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(30, 42)
        Me.LayoutControlItem19.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem19.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(312, 13)
        '
        'LayoutControlItem20
        '
        Me.LayoutControlItem20.Control = Me.BRemoveIncompatible
        resources.ApplyResources(Me.LayoutControlItem20, "LayoutControlItem20")
        Me.LayoutControlItem20.Location = New System.Drawing.Point(366, 108)
        Me.LayoutControlItem20.MaxSize = New System.Drawing.Size(30, 26)
        Me.LayoutControlItem20.MinSize = New System.Drawing.Size(30, 26)
        Me.LayoutControlItem20.Name = "LayoutControlItem20"
        Me.LayoutControlItem20.Size = New System.Drawing.Size(30, 26)
        Me.LayoutControlItem20.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem20.TextToControlDistance = 0
        Me.LayoutControlItem20.TextVisible = False
        '
        'EmptySpaceItem1
        '
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(366, 134)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(30, 24)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.TLAllPacks
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 158)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(396, 244)
        Me.LayoutControlItem4.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(312, 13)
        '
        'LayoutControlItem43
        '
        Me.LayoutControlItem43.Control = Me.CNoHomePage
        resources.ApplyResources(Me.LayoutControlItem43, "LayoutControlItem43")
        Me.LayoutControlItem43.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem43.Name = "LayoutControlItem43"
        Me.LayoutControlItem43.Size = New System.Drawing.Size(396, 33)
        Me.LayoutControlItem43.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 10)
        Me.LayoutControlItem43.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem43.TextToControlDistance = 0
        Me.LayoutControlItem43.TextVisible = False
        '
        'LayoutControlItem40
        '
        Me.LayoutControlItem40.Control = Me.BRegenerateID
        resources.ApplyResources(Me.LayoutControlItem40, "LayoutControlItem40")
        Me.LayoutControlItem40.Location = New System.Drawing.Point(268, 0)
        Me.LayoutControlItem40.MaxSize = New System.Drawing.Size(28, 44)
        Me.LayoutControlItem40.MinSize = New System.Drawing.Size(28, 34)
        Me.LayoutControlItem40.Name = "LayoutControlItem40"
        Me.LayoutControlItem40.Size = New System.Drawing.Size(28, 50)
        Me.LayoutControlItem40.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem40.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem40.TextSize = New System.Drawing.Size(222, 13)
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.TSortVal
        resources.ApplyResources(Me.LayoutControlItem11, "LayoutControlItem11")
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 400)
        Me.LayoutControlItem11.MinSize = New System.Drawing.Size(135, 34)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(296, 36)
        Me.LayoutControlItem11.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem11.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 10)
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(222, 13)
        Me.LayoutControlItem11.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.OnlyInCustomization
        '
        'LayoutControlItem41
        '
        Me.LayoutControlItem41.Control = Me.TWikiCategory
        resources.ApplyResources(Me.LayoutControlItem41, "LayoutControlItem41")
        Me.LayoutControlItem41.Location = New System.Drawing.Point(0, 117)
        Me.LayoutControlItem41.Name = "LayoutControlItem41"
        Me.LayoutControlItem41.Size = New System.Drawing.Size(296, 50)
        Me.LayoutControlItem41.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 10)
        Me.LayoutControlItem41.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem41.TextSize = New System.Drawing.Size(222, 13)
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.TVersion
        resources.ApplyResources(Me.LayoutControlItem12, "LayoutControlItem12")
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 50)
        Me.LayoutControlItem12.MinSize = New System.Drawing.Size(226, 56)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(296, 67)
        Me.LayoutControlItem12.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem12.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 16)
        Me.LayoutControlItem12.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(222, 13)
        '
        'LayoutControlItem42
        '
        Me.LayoutControlItem42.Control = Me.TWikiPack
        resources.ApplyResources(Me.LayoutControlItem42, "LayoutControlItem42")
        Me.LayoutControlItem42.Location = New System.Drawing.Point(0, 167)
        Me.LayoutControlItem42.Name = "LayoutControlItem42"
        Me.LayoutControlItem42.Size = New System.Drawing.Size(296, 50)
        Me.LayoutControlItem42.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 10)
        Me.LayoutControlItem42.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem42.TextSize = New System.Drawing.Size(222, 13)
        '
        'LCGAutoInstall
        '
        resources.ApplyResources(Me.LCGAutoInstall, "LCGAutoInstall")
        Me.LCGAutoInstall.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem45, Me.EmptySpaceItem9, Me.LayoutControlItem46, Me.LayoutControlItem48, Me.LayoutControlItem49, Me.LayoutControlItem50})
        Me.LCGAutoInstall.Location = New System.Drawing.Point(0, 0)
        Me.LCGAutoInstall.Name = "LCGAutoInstall"
        Me.LCGAutoInstall.Size = New System.Drawing.Size(714, 436)
        '
        'LayoutControlItem45
        '
        Me.LayoutControlItem45.Control = Me.TPagePath
        resources.ApplyResources(Me.LayoutControlItem45, "LayoutControlItem45")
        Me.LayoutControlItem45.Location = New System.Drawing.Point(0, 33)
        Me.LayoutControlItem45.Name = "LayoutControlItem45"
        Me.LayoutControlItem45.Size = New System.Drawing.Size(714, 50)
        Me.LayoutControlItem45.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 10)
        Me.LayoutControlItem45.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem45.TextSize = New System.Drawing.Size(238, 13)
        '
        'EmptySpaceItem9
        '
        resources.ApplyResources(Me.EmptySpaceItem9, "EmptySpaceItem9")
        Me.EmptySpaceItem9.Location = New System.Drawing.Point(0, 369)
        Me.EmptySpaceItem9.Name = "EmptySpaceItem9"
        Me.EmptySpaceItem9.Size = New System.Drawing.Size(714, 67)
        Me.EmptySpaceItem9.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem46
        '
        Me.LayoutControlItem46.Control = Me.TCategoryDescription
        resources.ApplyResources(Me.LayoutControlItem46, "LayoutControlItem46")
        Me.LayoutControlItem46.Location = New System.Drawing.Point(0, 267)
        Me.LayoutControlItem46.Name = "LayoutControlItem46"
        Me.LayoutControlItem46.Size = New System.Drawing.Size(714, 102)
        Me.LayoutControlItem46.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 10, 10)
        Me.LayoutControlItem46.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem46.TextSize = New System.Drawing.Size(238, 13)
        '
        'LayoutControlItem48
        '
        Me.LayoutControlItem48.Control = Me.TInstallIntroText
        resources.ApplyResources(Me.LayoutControlItem48, "LayoutControlItem48")
        Me.LayoutControlItem48.Location = New System.Drawing.Point(0, 83)
        Me.LayoutControlItem48.Name = "LayoutControlItem48"
        Me.LayoutControlItem48.Size = New System.Drawing.Size(714, 92)
        Me.LayoutControlItem48.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 10)
        Me.LayoutControlItem48.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem48.TextSize = New System.Drawing.Size(238, 13)
        '
        'LayoutControlItem49
        '
        Me.LayoutControlItem49.Control = Me.TInstallFinalText
        resources.ApplyResources(Me.LayoutControlItem49, "LayoutControlItem49")
        Me.LayoutControlItem49.Location = New System.Drawing.Point(0, 175)
        Me.LayoutControlItem49.Name = "LayoutControlItem49"
        Me.LayoutControlItem49.Size = New System.Drawing.Size(714, 92)
        Me.LayoutControlItem49.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 10)
        Me.LayoutControlItem49.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem49.TextSize = New System.Drawing.Size(238, 13)
        '
        'LayoutControlItem50
        '
        Me.LayoutControlItem50.Control = Me.CEEnableAutoInstall
        resources.ApplyResources(Me.LayoutControlItem50, "LayoutControlItem50")
        Me.LayoutControlItem50.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem50.Name = "LayoutControlItem50"
        Me.LayoutControlItem50.Size = New System.Drawing.Size(714, 33)
        Me.LayoutControlItem50.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 10)
        Me.LayoutControlItem50.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem50.TextToControlDistance = 0
        Me.LayoutControlItem50.TextVisible = False
        '
        'LayoutControlItem34
        '
        Me.LayoutControlItem34.Control = Me.CBLang
        resources.ApplyResources(Me.LayoutControlItem34, "LayoutControlItem34")
        Me.LayoutControlItem34.Location = New System.Drawing.Point(0, 482)
        Me.LayoutControlItem34.Name = "LayoutControlItem34"
        Me.LayoutControlItem34.Size = New System.Drawing.Size(275, 34)
        Me.LayoutControlItem34.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem34.TextSize = New System.Drawing.Size(78, 13)
        Me.LayoutControlItem34.TextToControlDistance = 5
        '
        'LayoutControlItem35
        '
        Me.LayoutControlItem35.Control = Me.CtlHelp1
        resources.ApplyResources(Me.LayoutControlItem35, "LayoutControlItem35")
        Me.LayoutControlItem35.Location = New System.Drawing.Point(275, 482)
        Me.LayoutControlItem35.Name = "LayoutControlItem35"
        Me.LayoutControlItem35.Size = New System.Drawing.Size(22, 22)
        Me.LayoutControlItem35.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem35.TextToControlDistance = 0
        Me.LayoutControlItem35.TextVisible = False
        '
        'EmptySpaceItem5
        '
        resources.ApplyResources(Me.EmptySpaceItem5, "EmptySpaceItem5")
        Me.EmptySpaceItem5.Location = New System.Drawing.Point(275, 504)
        Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Size = New System.Drawing.Size(22, 12)
        Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem26
        '
        Me.LayoutControlItem26.Control = Me.BAddPage
        resources.ApplyResources(Me.LayoutControlItem26, "LayoutControlItem26")
        Me.LayoutControlItem26.Location = New System.Drawing.Point(325, 0)
        Me.LayoutControlItem26.MaxSize = New System.Drawing.Size(30, 42)
        Me.LayoutControlItem26.MinSize = New System.Drawing.Size(30, 42)
        Me.LayoutControlItem26.Name = "LayoutControlItem6"
        Me.LayoutControlItem26.Size = New System.Drawing.Size(30, 42)
        Me.LayoutControlItem26.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem26.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem26.TextSize = New System.Drawing.Size(143, 13)
        Me.LayoutControlItem26.TextToControlDistance = 5
        '
        'LayoutControlItem44
        '
        Me.LayoutControlItem44.Control = Me.TDescription
        resources.ApplyResources(Me.LayoutControlItem44, "LayoutControlItem44")
        Me.LayoutControlItem44.Location = New System.Drawing.Point(155, 74)
        Me.LayoutControlItem44.Name = "LayoutControlItem10"
        Me.LayoutControlItem44.Size = New System.Drawing.Size(559, 362)
        Me.LayoutControlItem44.Spacing = New DevExpress.XtraLayout.Utils.Padding(10, 0, 0, 10)
        Me.LayoutControlItem44.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem44.TextSize = New System.Drawing.Size(77, 13)
        Me.LayoutControlItem44.TextToControlDistance = 5
        '
        'LayoutControlItem47
        '
        Me.LayoutControlItem47.Control = Me.TCategoryDescription
        resources.ApplyResources(Me.LayoutControlItem47, "LayoutControlItem47")
        Me.LayoutControlItem47.Location = New System.Drawing.Point(0, 50)
        Me.LayoutControlItem47.Name = "LayoutControlItem46"
        Me.LayoutControlItem47.Size = New System.Drawing.Size(714, 128)
        Me.LayoutControlItem47.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem47.TextSize = New System.Drawing.Size(238, 13)
        Me.LayoutControlItem47.TextToControlDistance = 5
        '
        'FrmDBEditPackInfo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BCancel
        Me.Controls.Add(Me.LayoutControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDBEditPackInfo"
        Me.SaveAndRestaurePosition = False
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.CBLang.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TSubCateg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TDescription.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIcon.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TAuthor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TCategory.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CEEnableAutoInstall.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TInstallFinalText.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TInstallIntroText.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TCategoryDescription.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TPagePath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CNoHomePage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TWikiPack.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TWikiCategory.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TLAllPacks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.COneCopy.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LBIncompatiblePacks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TVersion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TSortVal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CPageExpert.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LBPageParams, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TPageDescription.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TPageName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LBAllParams, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LBPages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TCGPages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCGGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCGParameters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCGWizardPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCGAdvanced, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCGAutoInstall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem47, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
