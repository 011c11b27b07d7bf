Namespace Forms.Main
Partial Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Dim GalleryItemGroup5 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup
        Dim GalleryItemGroup7 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup
        Dim GalleryItemGroup9 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup
        Dim GalleryItemGroup10 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup
        Dim GalleryItemGroup11 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup
        Dim GalleryItemGroup12 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup
        Dim GalleryItemGroup13 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup
        Dim SuperToolTip5 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Me.RibbonControl = New DevExpress.XtraBars.Ribbon.RibbonControl
        Me.ApplicationMenu = New DevExpress.XtraBars.Ribbon.ApplicationMenu(Me.components)
        Me.BBIProjectPagesNew = New DevExpress.XtraBars.BarButtonItem
        Me.BBIPageDocumentSave = New DevExpress.XtraBars.BarButtonItem
        Me.BBIProjectHomeOpen = New DevExpress.XtraBars.BarButtonItem
        Me.BBIProjectHomeNew = New DevExpress.XtraBars.BarButtonItem
        Me.BBIPageDocumentRefresh = New DevExpress.XtraBars.BarButtonItem
        Me.BBIProjectPagesSaveAll = New DevExpress.XtraBars.BarButtonItem
        Me.BBIProjectPagesCloseAll = New DevExpress.XtraBars.BarButtonItem
        Me.BBIPagePublicationPrevisu = New DevExpress.XtraBars.BarButtonItem
        Me.PMNavigator = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BSIAppConfig = New DevExpress.XtraBars.BarSubItem
        Me.BSIAppConfigSkin = New DevExpress.XtraBars.BarSubItem
        Me.BSIAppLanguages = New DevExpress.XtraBars.BarSubItem
        Me.BSIAppLanguagesFR = New DevExpress.XtraBars.BarButtonItem
        Me.BSIAppLanguagesEN = New DevExpress.XtraBars.BarButtonItem
        Me.BBIProjectHomeClose = New DevExpress.XtraBars.BarButtonItem
        Me.BBIProjectHomeImport = New DevExpress.XtraBars.BarButtonItem
        Me.BBGElementFontStyle = New DevExpress.XtraBars.BarButtonGroup
        Me.BBIElementFontBold = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementFontItalic = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementFontUnderline = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementFontName = New DevExpress.XtraBars.BarButtonItem
        Me.GDDFont = New DevExpress.XtraBars.Ribbon.GalleryDropDown(Me.components)
        Me.GDDFontBEIName = New DevExpress.XtraBars.BarEditItem
        Me.GDDFontBEINameEditor = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.GDDFontBBIDefault = New DevExpress.XtraBars.BarButtonItem
        Me.BBGElementFont = New DevExpress.XtraBars.BarButtonGroup
        Me.BBIElementFontSize = New DevExpress.XtraBars.BarButtonItem
        Me.PMFontSize = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.PMFontSizeBEISize2 = New DevExpress.XtraBars.BarEditItem
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.PMFontSizeBBIDefault = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementFontColor = New DevExpress.XtraBars.BarButtonItem
        Me.GDDColor = New DevExpress.XtraBars.Ribbon.GalleryDropDown(Me.components)
        Me.GDDColorBSIPalette = New DevExpress.XtraBars.BarSubItem
        Me.GDDColorBEIColor = New DevExpress.XtraBars.BarEditItem
        Me.GDDColorBEIColorEditor = New DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit
        Me.GDDColorBBIDefault = New DevExpress.XtraBars.BarButtonItem
        Me.BBGElementFontAlign = New DevExpress.XtraBars.BarButtonGroup
        Me.BBIElementFontAlignLeft = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementFontAlignCenter = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementFontAlignRight = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementFontJustify = New DevExpress.XtraBars.BarButtonItem
        Me.BBIProjectPagesRessources = New DevExpress.XtraBars.BarButtonItem
        Me.BBIProjectPagesTrash = New DevExpress.XtraBars.BarButtonItem
        Me.BBIPageDocumentZoom = New DevExpress.XtraBars.BarButtonItem
        Me.PMZoom = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.PMZoomBBI50 = New DevExpress.XtraBars.BarButtonItem
        Me.PMZoomBBI75 = New DevExpress.XtraBars.BarButtonItem
        Me.PMZoomBBI100 = New DevExpress.XtraBars.BarButtonItem
        Me.PMZoomBBI125 = New DevExpress.XtraBars.BarButtonItem
        Me.PMZoomBBI150 = New DevExpress.XtraBars.BarButtonItem
        Me.PMZoomBBI175 = New DevExpress.XtraBars.BarButtonItem
        Me.PMZoomBBI200 = New DevExpress.XtraBars.BarButtonItem
        Me.BBIPageManagementLanguage = New DevExpress.XtraBars.BarButtonItem
        Me.PMLanguage = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BBIPagePublicationFtp = New DevExpress.XtraBars.BarButtonItem
        Me.BBIPageManagementReferencement = New DevExpress.XtraBars.BarButtonItem
        Me.BBIPageClipboardPaste = New DevExpress.XtraBars.BarButtonItem
        Me.BBIPageStylesBody = New DevExpress.XtraBars.BarButtonItem
        Me.BBIPageStylesWorkSpace = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementBorderColor = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementAdvencedOpen = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementBorderSize = New DevExpress.XtraBars.BarButtonItem
        Me.PMBorderSize = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.PMBorderSizeBEISize = New DevExpress.XtraBars.BarEditItem
        Me.PMBorderSizeBEISizeEditor = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
        Me.PMBorderSizeBBIDefault = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementBorderStyle = New DevExpress.XtraBars.BarButtonItem
        Me.PMBorderStyle = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.PMBorderStyleBBIDefault = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementSpacingMargin = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementSpacingPadding = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementBackgroundColor = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementBackgroundImage = New DevExpress.XtraBars.BarButtonItem
        Me.BBIProjectPagesPreference = New DevExpress.XtraBars.BarButtonItem
        Me.BBIProjectPublicationFtp = New DevExpress.XtraBars.BarButtonItem
        Me.BBIPageTemplateOpen = New DevExpress.XtraBars.BarButtonItem
        Me.PMTemplate = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BBIElementBackgroundRepeat = New DevExpress.XtraBars.BarButtonItem
        Me.PMBackRepeat = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.PMBackRepeatBBIDefault = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementClipboardCopy = New DevExpress.XtraBars.BarButtonItem
        Me.BSIHelp = New DevExpress.XtraBars.BarSubItem
        Me.BSIHelpBBIVideo = New DevExpress.XtraBars.BarButtonItem
        Me.BSIHelpBBIForum = New DevExpress.XtraBars.BarButtonItem
        Me.BSIHelpBBISupport = New DevExpress.XtraBars.BarButtonItem
        Me.BSIHelpBBIBug = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementZonesStyles = New DevExpress.XtraBars.BarButtonItem
        Me.PMStylesZones = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BBIAppSave = New DevExpress.XtraBars.BarButtonItem
        Me.BBIAppUndo = New DevExpress.XtraBars.BarButtonItem
        Me.BBIAppRedo = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementClipboardCut = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementClipboardPaste = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementModels = New DevExpress.XtraBars.BarButtonItem
        Me.GDDModels = New DevExpress.XtraBars.Ribbon.GalleryDropDown(Me.components)
        Me.GDDModelsBBIPlus = New DevExpress.XtraBars.BarButtonItem
        Me.GDDModelsBBIDefault = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementAdvencedSaveModel = New DevExpress.XtraBars.BarButtonItem
        Me.BSIElementAdvencedTools = New DevExpress.XtraBars.BarSubItem
        Me.BSIElementAdvencedCadreEdit = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementZonesStylesState = New DevExpress.XtraBars.BarButtonItem
        Me.PMStylesZonesStates = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BBIPageStylesPageLinks = New DevExpress.XtraBars.BarButtonItem
        Me.BBIDuplicateToTemplate = New DevExpress.XtraBars.BarButtonItem
        Me.BBIAppPrevisu = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementLinkStyles = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementLinkUpdate = New DevExpress.XtraBars.BarButtonItem
        Me.BBIElementLinkDelete = New DevExpress.XtraBars.BarButtonItem
        Me.BBIProjectPagesHtaccess = New DevExpress.XtraBars.BarButtonItem
        Me.BBIPageManagementSecurityAdd = New DevExpress.XtraBars.BarButtonItem
        Me.BBIPageManagementSecurityDelete = New DevExpress.XtraBars.BarButtonItem
        Me.BBIAppSaveAll = New DevExpress.XtraBars.BarButtonItem
        Me.BBIAppPageRefresh = New DevExpress.XtraBars.BarButtonItem
        Me.BarStaticItem2 = New DevExpress.XtraBars.BarStaticItem
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem
        Me.BBISelectionSupFirst = New DevExpress.XtraBars.BarButtonItem
        Me.BBISelectionSupOver = New DevExpress.XtraBars.BarButtonItem
        Me.BBISelectionSupUnder = New DevExpress.XtraBars.BarButtonItem
        Me.BBISelectionSupLast = New DevExpress.XtraBars.BarButtonItem
        Me.BBISelectionAlignRight = New DevExpress.XtraBars.BarButtonItem
        Me.BBGSelectAlign1 = New DevExpress.XtraBars.BarButtonGroup
        Me.BBISelectionAlignLeft = New DevExpress.XtraBars.BarButtonItem
        Me.BBISelectionAlignVMiddle = New DevExpress.XtraBars.BarButtonItem
        Me.BBGSelectAlign2 = New DevExpress.XtraBars.BarButtonGroup
        Me.BBISelectionAlignTop = New DevExpress.XtraBars.BarButtonItem
        Me.BBISelectionAlignHMiddle = New DevExpress.XtraBars.BarButtonItem
        Me.BBISelectionAlignBottom = New DevExpress.XtraBars.BarButtonItem
        Me.BBGSelectAlign3 = New DevExpress.XtraBars.BarButtonGroup
        Me.BBISelectionAlignRepartirL = New DevExpress.XtraBars.BarButtonItem
        Me.BBISelectionAlignRepartirH = New DevExpress.XtraBars.BarButtonItem
        Me.BBISelectionElementLock = New DevExpress.XtraBars.BarButtonItem
        Me.BBISelectionElementDuplicate = New DevExpress.XtraBars.BarButtonItem
        Me.BBISelectionElementDelete = New DevExpress.XtraBars.BarButtonItem
        Me.BBIProjectFavIcon = New DevExpress.XtraBars.BarButtonItem
        Me.BBIPageManagementServerScripts = New DevExpress.XtraBars.BarButtonItem
        Me.PMListServerScripts = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BSIPageManagementStyles = New DevExpress.XtraBars.BarSubItem
        Me.BBIProjetLocalPublication = New DevExpress.XtraBars.BarButtonItem
        Me.BBGElementFontTools = New DevExpress.XtraBars.BarButtonGroup
        Me.BBIElementFontClear = New DevExpress.XtraBars.BarButtonItem
        Me.BBIDonation = New DevExpress.XtraBars.BarButtonItem
        Me.BBIProjetNavBack = New DevExpress.XtraBars.BarButtonItem
        Me.BBIProjetNavNext = New DevExpress.XtraBars.BarButtonItem
        Me.BBIProjetNavRefresh = New DevExpress.XtraBars.BarButtonItem
        Me.RPSite = New DevExpress.XtraBars.Ribbon.RibbonPage
        Me.RPGProjectHome = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPGProjectPages = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPGProjectManagement = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPGProjectPublication = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPGProjectNav = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPPage = New DevExpress.XtraBars.Ribbon.RibbonPage
        Me.RPGPageClipboard = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPGPageDocument = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPGPageTemplate = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPGPageManagement = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPGPagePublication = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPSelection = New DevExpress.XtraBars.Ribbon.RibbonPage
        Me.RPGElementClipboard = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPGSelectionElement = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPGSelectionZindex = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPGSelectionAlign = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPStyles = New DevExpress.XtraBars.Ribbon.RibbonPage
        Me.RPGElementModels = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPGElementZonesStyles = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPGElementFont = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPGElementLink = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPGElementBackground = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPGElementBorder = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPGElementSpacing = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RPGElementAdvanced = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RepositoryItemFTPProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
        Me.PMFontSizeBEISizeEditor = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
        Me.RepositoryItemRichEditStyleEdit1 = New DevExpress.XtraRichEdit.Design.RepositoryItemRichEditStyleEdit
        Me.RepositoryItemFontEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemFontEdit
        Me.RepositoryItemRichEditFontSizeEdit1 = New DevExpress.XtraRichEdit.Design.RepositoryItemRichEditFontSizeEdit
        Me.RepositoryItemTextEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.ToolTipControllerRibbon = New DevExpress.Utils.ToolTipController(Me.components)
        Me.DockManager = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.DockPanelDebugJS = New DevExpress.XtraBars.Docking.DockPanel
        Me.ControlContainer2 = New DevExpress.XtraBars.Docking.ControlContainer
        Me.CtlDebugJS = New ZenleTro.Controls.CtlDebug
        Me.PanelContainerSelect = New DevExpress.XtraBars.Docking.DockPanel
        Me.DockPaneElements = New DevExpress.XtraBars.Docking.DockPanel
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer
        Me.CtlToolsBox = New ZenleTro.Controls.CtlToolsBox
        Me.DockPanelProperty = New DevExpress.XtraBars.Docking.DockPanel
        Me.DockPanel3_Container = New DevExpress.XtraBars.Docking.ControlContainer
        Me.CtlProperty = New ZenleTro.Controls.CtlProperty
        Me.DockPanelStyles = New DevExpress.XtraBars.Docking.DockPanel
        Me.ControlContainer1 = New DevExpress.XtraBars.Docking.ControlContainer
        Me.CtlStyles = New ZenleTro.Controls.CtlStyles
        Me.DockPanelSite = New DevExpress.XtraBars.Docking.DockPanel
        Me.DockPanel2_Container = New DevExpress.XtraBars.Docking.ControlContainer
        Me.CtldXSiteMap = New ZenleTro.Controls.CtlSiteMap
        Me.XtraTabbedMdiManager = New DevExpress.XtraTabbedMdi.XtraTabbedMdiManager(Me.components)
        Me.BarEditItem4 = New DevExpress.XtraBars.BarEditItem
        Me.BarEditItem5 = New DevExpress.XtraBars.BarEditItem
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.BarButtonGroup4 = New DevExpress.XtraBars.BarButtonGroup
        Me.TimerStart = New System.Windows.Forms.Timer(Me.components)
        Me.ThumbnailPageWatcher = New System.IO.FileSystemWatcher
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem
        Me.TimerError = New System.Windows.Forms.Timer(Me.components)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ApplicationMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GDDFont, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GDDFontBEINameEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMFontSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GDDColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GDDColorBEIColorEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMLanguage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMBorderSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMBorderSizeBEISizeEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMBorderStyle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMBackRepeat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMStylesZones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GDDModels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMStylesZonesStates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMListServerScripts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemFTPProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMFontSizeBEISizeEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRichEditStyleEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemFontEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRichEditFontSizeEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DockManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanelDebugJS.SuspendLayout()
        Me.ControlContainer2.SuspendLayout()
        Me.PanelContainerSelect.SuspendLayout()
        Me.DockPaneElements.SuspendLayout()
        Me.DockPanel1_Container.SuspendLayout()
        Me.DockPanelProperty.SuspendLayout()
        Me.DockPanel3_Container.SuspendLayout()
        Me.DockPanelStyles.SuspendLayout()
        Me.ControlContainer1.SuspendLayout()
        Me.DockPanelSite.SuspendLayout()
        Me.DockPanel2_Container.SuspendLayout()
        CType(Me.XtraTabbedMdiManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ThumbnailPageWatcher, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.AllowMinimizeRibbon = False
        Me.RibbonControl.ApplicationButtonDropDownControl = Me.ApplicationMenu
        Me.RibbonControl.ApplicationButtonText = Nothing
        resources.ApplyResources(Me.RibbonControl, "RibbonControl")
        Me.RibbonControl.Categories.AddRange(New DevExpress.XtraBars.BarManagerCategory() {CType(resources.GetObject("RibbonControl.Categories"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories1"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories2"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories3"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories4"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories5"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories6"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories7"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories8"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories9"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories10"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories11"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories12"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories13"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories14"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories15"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories16"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories17"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories18"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories19"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories20"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories21"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories22"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories23"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories24"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories25"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories26"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories27"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories28"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories29"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories30"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories31"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories32"), DevExpress.XtraBars.BarManagerCategory)})
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.ExpandCollapseItem.Name = My.Resources.Text.CoreToolTip._149
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl.ExpandCollapseItem, Me.BBIProjectPagesNew, Me.BBIPageDocumentSave, Me.BBIProjectHomeOpen, Me.BBIProjectHomeNew, Me.BBIPageDocumentRefresh, Me.BBIProjectPagesSaveAll, Me.BBIProjectPagesCloseAll, Me.BBIPagePublicationPrevisu, Me.BSIAppConfig, Me.BSIAppConfigSkin, Me.BBIProjectHomeClose, Me.BBIProjectHomeImport, Me.BBGElementFontStyle, Me.BBIElementFontBold, Me.BBIElementFontItalic, Me.BBIElementFontUnderline, Me.BBIElementFontName, Me.BBGElementFont, Me.BBGElementFontAlign, Me.BBIElementFontColor, Me.BBIElementFontAlignLeft, Me.BBIElementFontAlignCenter, Me.BBIElementFontAlignRight, Me.BBIElementFontJustify, Me.GDDFontBEIName, Me.GDDColorBSIPalette, Me.GDDColorBEIColor, Me.BBIProjectPagesRessources, Me.BBIProjectPagesTrash, Me.BBIPageDocumentZoom, Me.PMZoomBBI50, Me.PMZoomBBI75, Me.PMZoomBBI100, Me.PMZoomBBI125, Me.PMZoomBBI150, Me.PMZoomBBI175, Me.PMZoomBBI200, Me.BBIPageManagementLanguage, Me.BBIPagePublicationFtp, Me.BBIPageManagementReferencement, Me.BBIPageClipboardPaste, Me.BBIPageStylesBody, Me.BBIPageStylesWorkSpace, Me.BBIElementBorderColor, Me.BBIElementFontSize, Me.BBIElementAdvencedOpen, Me.BBIElementBorderSize, Me.BBIElementBorderStyle, Me.PMBorderSizeBEISize, Me.BBIElementSpacingMargin, Me.BBIElementSpacingPadding, Me.BBIElementBackgroundColor, Me.BBIElementBackgroundImage, Me.BBIProjectPagesPreference, Me.BBIProjectPublicationFtp, Me.BBIPageTemplateOpen, Me.BBIElementBackgroundRepeat, Me.BBIElementClipboardCopy, Me.BSIHelp, Me.BSIHelpBBIVideo, Me.BSIHelpBBIForum, Me.BSIHelpBBISupport, Me.BBIElementZonesStyles, Me.GDDColorBBIDefault, Me.PMFontSizeBBIDefault, Me.BBIAppSave, Me.BBIAppUndo, Me.BBIAppRedo, Me.BBIElementClipboardCut, Me.BBIElementClipboardPaste, Me.PMBorderSizeBBIDefault, Me.PMBorderStyleBBIDefault, Me.PMBackRepeatBBIDefault, Me.BBIElementModels, Me.GDDModelsBBIPlus, Me.BBIElementAdvencedSaveModel, Me.BSIElementAdvencedTools, Me.BSIElementAdvencedCadreEdit, Me.BBIElementZonesStylesState, Me.BBIPageStylesPageLinks, Me.BBIDuplicateToTemplate, Me.PMFontSizeBEISize2, Me.BBIAppPrevisu, Me.GDDModelsBBIDefault, Me.BSIHelpBBIBug, Me.BBIElementLinkStyles, Me.BBIElementLinkUpdate, Me.BBIElementLinkDelete, Me.BBIProjectPagesHtaccess, Me.BBIPageManagementSecurityAdd, Me.BBIPageManagementSecurityDelete, Me.GDDFontBBIDefault, Me.BBIAppSaveAll, Me.BBIAppPageRefresh, Me.BarStaticItem2, Me.BarButtonItem1, Me.BarButtonItem2, Me.BSIAppLanguages, Me.BSIAppLanguagesFR, Me.BSIAppLanguagesEN, Me.BBISelectionSupFirst, Me.BBISelectionSupOver, Me.BBISelectionSupUnder, Me.BBISelectionSupLast, Me.BBISelectionAlignRight, Me.BBGSelectAlign1, Me.BBISelectionAlignLeft, Me.BBISelectionAlignVMiddle, Me.BBGSelectAlign2, Me.BBGSelectAlign3, Me.BBISelectionAlignTop, Me.BBISelectionAlignHMiddle, Me.BBISelectionAlignBottom, Me.BBISelectionAlignRepartirL, Me.BBISelectionAlignRepartirH, Me.BBISelectionElementLock, Me.BBISelectionElementDuplicate, Me.BBISelectionElementDelete, Me.BBIProjectFavIcon, Me.BBIPageManagementServerScripts, Me.BSIPageManagementStyles, Me.BBIProjetLocalPublication, Me.BBGElementFontTools, Me.BBIElementFontClear, Me.BBIDonation, Me.BBIProjetNavBack, Me.BBIProjetNavNext, Me.BBIProjetNavRefresh})
        Me.RibbonControl.MaxItemId = 376
        Me.RibbonControl.Name = "RibbonControl"
        Me.RibbonControl.PageHeaderItemLinks.Add(Me.BBIDonation)
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RPSite, Me.RPPage, Me.RPSelection, Me.RPStyles})
        Me.RibbonControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemFTPProgressBar1, Me.GDDFontBEINameEditor, Me.GDDColorBEIColorEditor, Me.PMFontSizeBEISizeEditor, Me.PMBorderSizeBEISizeEditor, Me.RepositoryItemRichEditStyleEdit1, Me.RepositoryItemFontEdit1, Me.RepositoryItemRichEditFontSizeEdit1, Me.RepositoryItemTextEdit1, Me.RepositoryItemTextEdit2})
        Me.RibbonControl.SelectedPage = Me.RPPage
        Me.RibbonControl.ShowToolbarCustomizeItem = False
        Me.RibbonControl.Toolbar.ItemLinks.Add(Me.BBIAppSave)
        Me.RibbonControl.Toolbar.ItemLinks.Add(Me.BBIAppSaveAll)
        Me.RibbonControl.Toolbar.ItemLinks.Add(Me.BBIAppUndo)
        Me.RibbonControl.Toolbar.ItemLinks.Add(Me.BBIAppRedo)
        Me.RibbonControl.Toolbar.ItemLinks.Add(Me.BBIAppPageRefresh, True)
        Me.RibbonControl.Toolbar.ItemLinks.Add(Me.BBIAppPrevisu)
        Me.RibbonControl.Toolbar.ItemLinks.Add(Me.BSIAppConfig, True)
        Me.RibbonControl.Toolbar.ItemLinks.Add(Me.BSIHelp)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl.ToolTipController = Me.ToolTipControllerRibbon
        Me.RibbonControl.TransparentEditors = True
        '
        'ApplicationMenu
        '
        Me.ApplicationMenu.BottomPaneControlContainer = Nothing
        Me.ApplicationMenu.Name = "ApplicationMenu"
        Me.ApplicationMenu.Ribbon = Me.RibbonControl
        Me.ApplicationMenu.RightPaneControlContainer = Nothing
        Me.ApplicationMenu.ShowRightPane = True
        '
        'BBIProjectPagesNew
        '
        resources.ApplyResources(Me.BBIProjectPagesNew, "BBIProjectPagesNew")
        Me.BBIProjectPagesNew.CategoryGuid = New System.Guid("f8af85c3-40ec-498f-bac2-92507c495f61")
        Me.BBIProjectPagesNew.Glyph = CType(resources.GetObject("BBIProjectPagesNew.Glyph"), System.Drawing.Image)
        Me.BBIProjectPagesNew.Id = 9
        Me.BBIProjectPagesNew.LargeGlyph = CType(resources.GetObject("BBIProjectPagesNew.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectPagesNew.Name = "BBIProjectPagesNew"
        '
        'BBIPageDocumentSave
        '
        resources.ApplyResources(Me.BBIPageDocumentSave, "BBIPageDocumentSave")
        Me.BBIPageDocumentSave.CategoryGuid = New System.Guid("e9848fa3-fdc7-4c1e-aebb-d1b9511951d4")
        Me.BBIPageDocumentSave.Glyph = CType(resources.GetObject("BBIPageDocumentSave.Glyph"), System.Drawing.Image)
        Me.BBIPageDocumentSave.Id = 10
        Me.BBIPageDocumentSave.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys))
        Me.BBIPageDocumentSave.LargeGlyph = CType(resources.GetObject("BBIPageDocumentSave.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageDocumentSave.Name = "BBIPageDocumentSave"
        '
        'BBIProjectHomeOpen
        '
        resources.ApplyResources(Me.BBIProjectHomeOpen, "BBIProjectHomeOpen")
        Me.BBIProjectHomeOpen.CategoryGuid = New System.Guid("55d7369b-f92d-4a63-8c89-464e18de7bab")
        Me.BBIProjectHomeOpen.Glyph = CType(resources.GetObject("BBIProjectHomeOpen.Glyph"), System.Drawing.Image)
        Me.BBIProjectHomeOpen.Id = 20
        Me.BBIProjectHomeOpen.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys))
        Me.BBIProjectHomeOpen.LargeGlyph = CType(resources.GetObject("BBIProjectHomeOpen.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectHomeOpen.Name = "BBIProjectHomeOpen"
        Me.BBIProjectHomeOpen.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        SuperToolTip5.Items.Add(ToolTipTitleItem4)
        SuperToolTip5.Items.Add(ToolTipItem2)
        ToolTipTitleItem4.Appearance.Image = CType(resources.GetObject("resource.Image"), System.Drawing.Image)
        ToolTipTitleItem4.Appearance.Options.UseImage = True
        resources.ApplyResources(ToolTipTitleItem4, "ToolTipTitleItem1")
        ToolTipItem2.LeftIndent = 6
        Me.BBIProjectHomeOpen.SuperTip = SuperToolTip5
        '
        'BBIProjectHomeNew
        '
        resources.ApplyResources(Me.BBIProjectHomeNew, "BBIProjectHomeNew")
        Me.BBIProjectHomeNew.CategoryGuid = New System.Guid("55d7369b-f92d-4a63-8c89-464e18de7bab")
        Me.BBIProjectHomeNew.Glyph = CType(resources.GetObject("BBIProjectHomeNew.Glyph"), System.Drawing.Image)
        Me.BBIProjectHomeNew.Id = 21
        Me.BBIProjectHomeNew.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys))
        Me.BBIProjectHomeNew.LargeGlyph = CType(resources.GetObject("BBIProjectHomeNew.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectHomeNew.Name = "BBIProjectHomeNew"
        Me.BBIProjectHomeNew.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        SuperToolTip4.Items.Add(ToolTipTitleItem5)
        ToolTipTitleItem5.Appearance.Image = CType(resources.GetObject("resource.Image1"), System.Drawing.Image)
        ToolTipTitleItem5.Appearance.Options.UseImage = True
        resources.ApplyResources(ToolTipTitleItem5, "ToolTipTitleItem2")
        Me.BBIProjectHomeNew.SuperTip = SuperToolTip4
        '
        'BBIPageDocumentRefresh
        '
        resources.ApplyResources(Me.BBIPageDocumentRefresh, "BBIPageDocumentRefresh")
        Me.BBIPageDocumentRefresh.CategoryGuid = New System.Guid("e9848fa3-fdc7-4c1e-aebb-d1b9511951d4")
        Me.BBIPageDocumentRefresh.Glyph = CType(resources.GetObject("BBIPageDocumentRefresh.Glyph"), System.Drawing.Image)
        Me.BBIPageDocumentRefresh.Id = 22
        Me.BBIPageDocumentRefresh.LargeGlyph = CType(resources.GetObject("BBIPageDocumentRefresh.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageDocumentRefresh.Name = "BBIPageDocumentRefresh"
        '
        'BBIProjectPagesSaveAll
        '
        resources.ApplyResources(Me.BBIProjectPagesSaveAll, "BBIProjectPagesSaveAll")
        Me.BBIProjectPagesSaveAll.CategoryGuid = New System.Guid("f8af85c3-40ec-498f-bac2-92507c495f61")
        Me.BBIProjectPagesSaveAll.Glyph = CType(resources.GetObject("BBIProjectPagesSaveAll.Glyph"), System.Drawing.Image)
        Me.BBIProjectPagesSaveAll.Id = 51
        Me.BBIProjectPagesSaveAll.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                        Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys))
        Me.BBIProjectPagesSaveAll.LargeGlyph = CType(resources.GetObject("BBIProjectPagesSaveAll.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectPagesSaveAll.Name = "BBIProjectPagesSaveAll"
        '
        'BBIProjectPagesCloseAll
        '
        resources.ApplyResources(Me.BBIProjectPagesCloseAll, "BBIProjectPagesCloseAll")
        Me.BBIProjectPagesCloseAll.CategoryGuid = New System.Guid("f8af85c3-40ec-498f-bac2-92507c495f61")
        Me.BBIProjectPagesCloseAll.Glyph = CType(resources.GetObject("BBIProjectPagesCloseAll.Glyph"), System.Drawing.Image)
        Me.BBIProjectPagesCloseAll.Id = 52
        Me.BBIProjectPagesCloseAll.LargeGlyph = CType(resources.GetObject("BBIProjectPagesCloseAll.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectPagesCloseAll.Name = "BBIProjectPagesCloseAll"
        '
        'BBIPagePublicationPrevisu
        '
        Me.BBIPagePublicationPrevisu.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIPagePublicationPrevisu, "BBIPagePublicationPrevisu")
        Me.BBIPagePublicationPrevisu.CategoryGuid = New System.Guid("bbd03e04-8fc3-4441-9650-cc28b4e478fa")
        Me.BBIPagePublicationPrevisu.DropDownControl = Me.PMNavigator
        Me.BBIPagePublicationPrevisu.Glyph = CType(resources.GetObject("BBIPagePublicationPrevisu.Glyph"), System.Drawing.Image)
        Me.BBIPagePublicationPrevisu.Id = 54
        Me.BBIPagePublicationPrevisu.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
        Me.BBIPagePublicationPrevisu.LargeGlyph = CType(resources.GetObject("BBIPagePublicationPrevisu.LargeGlyph"), System.Drawing.Image)
        Me.BBIPagePublicationPrevisu.Name = "BBIPagePublicationPrevisu"
        '
        'PMNavigator
        '
        Me.PMNavigator.Name = "PMNavigator"
        Me.PMNavigator.Ribbon = Me.RibbonControl
        '
        'BSIAppConfig
        '
        resources.ApplyResources(Me.BSIAppConfig, "BSIAppConfig")
        Me.BSIAppConfig.CategoryGuid = New System.Guid("4bd0cc2c-809f-4c34-9889-1a5a9a3557e6")
        Me.BSIAppConfig.Glyph = CType(resources.GetObject("BSIAppConfig.Glyph"), System.Drawing.Image)
        Me.BSIAppConfig.Id = 76
        Me.BSIAppConfig.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BSIAppConfigSkin), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIAppLanguages)})
        Me.BSIAppConfig.Name = "BSIAppConfig"
        '
        'BSIAppConfigSkin
        '
        resources.ApplyResources(Me.BSIAppConfigSkin, "BSIAppConfigSkin")
        Me.BSIAppConfigSkin.CategoryGuid = New System.Guid("4bd0cc2c-809f-4c34-9889-1a5a9a3557e6")
        Me.BSIAppConfigSkin.Glyph = CType(resources.GetObject("BSIAppConfigSkin.Glyph"), System.Drawing.Image)
        Me.BSIAppConfigSkin.Id = 77
        Me.BSIAppConfigSkin.Name = "BSIAppConfigSkin"
        '
        'BSIAppLanguages
        '
        resources.ApplyResources(Me.BSIAppLanguages, "BSIAppLanguages")
        Me.BSIAppLanguages.Id = 326
        Me.BSIAppLanguages.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BSIAppLanguagesFR), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIAppLanguagesEN)})
        Me.BSIAppLanguages.Name = "BSIAppLanguages"
        '
        'BSIAppLanguagesFR
        '
        Me.BSIAppLanguagesFR.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BSIAppLanguagesFR, "BSIAppLanguagesFR")
        Me.BSIAppLanguagesFR.GroupIndex = 1
        Me.BSIAppLanguagesFR.Id = 327
        Me.BSIAppLanguagesFR.Name = "BSIAppLanguagesFR"
        '
        'BSIAppLanguagesEN
        '
        Me.BSIAppLanguagesEN.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BSIAppLanguagesEN, "BSIAppLanguagesEN")
        Me.BSIAppLanguagesEN.GroupIndex = 1
        Me.BSIAppLanguagesEN.Id = 328
        Me.BSIAppLanguagesEN.Name = "BSIAppLanguagesEN"
        '
        'BBIProjectHomeClose
        '
        resources.ApplyResources(Me.BBIProjectHomeClose, "BBIProjectHomeClose")
        Me.BBIProjectHomeClose.CategoryGuid = New System.Guid("55d7369b-f92d-4a63-8c89-464e18de7bab")
        Me.BBIProjectHomeClose.Glyph = CType(resources.GetObject("BBIProjectHomeClose.Glyph"), System.Drawing.Image)
        Me.BBIProjectHomeClose.Id = 82
        Me.BBIProjectHomeClose.LargeGlyph = CType(resources.GetObject("BBIProjectHomeClose.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectHomeClose.Name = "BBIProjectHomeClose"
        '
        'BBIProjectHomeImport
        '
        resources.ApplyResources(Me.BBIProjectHomeImport, "BBIProjectHomeImport")
        Me.BBIProjectHomeImport.CategoryGuid = New System.Guid("55d7369b-f92d-4a63-8c89-464e18de7bab")
        Me.BBIProjectHomeImport.Glyph = CType(resources.GetObject("BBIProjectHomeImport.Glyph"), System.Drawing.Image)
        Me.BBIProjectHomeImport.Id = 83
        Me.BBIProjectHomeImport.LargeGlyph = CType(resources.GetObject("BBIProjectHomeImport.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectHomeImport.Name = "BBIProjectHomeImport"
        Me.BBIProjectHomeImport.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBGElementFontStyle
        '
        resources.ApplyResources(Me.BBGElementFontStyle, "BBGElementFontStyle")
        Me.BBGElementFontStyle.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBGElementFontStyle.Id = 88
        Me.BBGElementFontStyle.ItemLinks.Add(Me.BBIElementFontBold)
        Me.BBGElementFontStyle.ItemLinks.Add(Me.BBIElementFontItalic)
        Me.BBGElementFontStyle.ItemLinks.Add(Me.BBIElementFontUnderline)
        Me.BBGElementFontStyle.Name = "BBGElementFontStyle"
        '
        'BBIElementFontBold
        '
        Me.BBIElementFontBold.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementFontBold, "BBIElementFontBold")
        Me.BBIElementFontBold.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementFontBold.Glyph = CType(resources.GetObject("BBIElementFontBold.Glyph"), System.Drawing.Image)
        Me.BBIElementFontBold.Id = 90
        Me.BBIElementFontBold.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys))
        Me.BBIElementFontBold.Name = "BBIElementFontBold"
        '
        'BBIElementFontItalic
        '
        Me.BBIElementFontItalic.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementFontItalic, "BBIElementFontItalic")
        Me.BBIElementFontItalic.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementFontItalic.Glyph = CType(resources.GetObject("BBIElementFontItalic.Glyph"), System.Drawing.Image)
        Me.BBIElementFontItalic.Id = 91
        Me.BBIElementFontItalic.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys))
        Me.BBIElementFontItalic.Name = "BBIElementFontItalic"
        '
        'BBIElementFontUnderline
        '
        Me.BBIElementFontUnderline.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementFontUnderline, "BBIElementFontUnderline")
        Me.BBIElementFontUnderline.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementFontUnderline.Glyph = CType(resources.GetObject("BBIElementFontUnderline.Glyph"), System.Drawing.Image)
        Me.BBIElementFontUnderline.Id = 92
        Me.BBIElementFontUnderline.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys))
        Me.BBIElementFontUnderline.Name = "BBIElementFontUnderline"
        '
        'BBIElementFontName
        '
        Me.BBIElementFontName.ActAsDropDown = True
        Me.BBIElementFontName.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementFontName, "BBIElementFontName")
        Me.BBIElementFontName.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementFontName.DropDownControl = Me.GDDFont
        Me.BBIElementFontName.Glyph = CType(resources.GetObject("BBIElementFontName.Glyph"), System.Drawing.Image)
        Me.BBIElementFontName.Id = 93
        Me.BBIElementFontName.Name = "BBIElementFontName"
        Me.BBIElementFontName.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'GDDFont
        '
        Me.GDDFont.Gallery.Appearance.ItemCaption.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GDDFont.Gallery.Appearance.ItemCaption.Options.UseFont = True
        Me.GDDFont.Gallery.Appearance.ItemCaption.Options.UseTextOptions = True
        Me.GDDFont.Gallery.Appearance.ItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GDDFont.Gallery.Appearance.ItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GDDFont.Gallery.Appearance.ItemDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GDDFont.Gallery.Appearance.ItemDescription.Options.UseFont = True
        Me.GDDFont.Gallery.Appearance.ItemDescription.Options.UseTextOptions = True
        Me.GDDFont.Gallery.Appearance.ItemDescription.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GDDFont.Gallery.Appearance.ItemDescription.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GDDFont.Gallery.ColumnCount = 1
        Me.GDDFont.Gallery.FixedImageSize = False
        resources.ApplyResources(GalleryItemGroup5, "GalleryItemGroup1")
        resources.ApplyResources(GalleryItemGroup7, "GalleryItemGroup2")
        Me.GDDFont.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {GalleryItemGroup5, GalleryItemGroup7})
        Me.GDDFont.Gallery.ItemImageLocation = DevExpress.Utils.Locations.Left
        Me.GDDFont.Gallery.RowCount = 6
        Me.GDDFont.Gallery.ShowItemText = True
        Me.GDDFont.Gallery.SizeMode = DevExpress.XtraBars.Ribbon.GallerySizeMode.Both
        Me.GDDFont.ItemLinks.Add(Me.GDDFontBEIName)
        Me.GDDFont.ItemLinks.Add(Me.GDDFontBBIDefault)
        Me.GDDFont.Name = "GDDFont"
        Me.GDDFont.Ribbon = Me.RibbonControl
        '
        'GDDFontBEIName
        '
        resources.ApplyResources(Me.GDDFontBEIName, "GDDFontBEIName")
        Me.GDDFontBEIName.CategoryGuid = New System.Guid("1143d44c-f271-4348-9fee-d2d83a908527")
        Me.GDDFontBEIName.Edit = Me.GDDFontBEINameEditor
        Me.GDDFontBEIName.Glyph = CType(resources.GetObject("GDDFontBEIName.Glyph"), System.Drawing.Image)
        Me.GDDFontBEIName.Id = 107
        Me.GDDFontBEIName.Name = "GDDFontBEIName"
        Me.GDDFontBEIName.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'GDDFontBEINameEditor
        '
        Me.GDDFontBEINameEditor.Name = "GDDFontBEINameEditor"
        Me.GDDFontBEINameEditor.UseParentBackground = True
        '
        'GDDFontBBIDefault
        '
        resources.ApplyResources(Me.GDDFontBBIDefault, "GDDFontBBIDefault")
        Me.GDDFontBBIDefault.Glyph = CType(resources.GetObject("GDDFontBBIDefault.Glyph"), System.Drawing.Image)
        Me.GDDFontBBIDefault.Id = 317
        Me.GDDFontBBIDefault.Name = "GDDFontBBIDefault"
        '
        'BBGElementFont
        '
        resources.ApplyResources(Me.BBGElementFont, "BBGElementFont")
        Me.BBGElementFont.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBGElementFont.Id = 94
        Me.BBGElementFont.ItemLinks.Add(Me.BBIElementFontName)
        Me.BBGElementFont.ItemLinks.Add(Me.BBIElementFontSize)
        Me.BBGElementFont.ItemLinks.Add(Me.BBIElementFontColor)
        Me.BBGElementFont.Name = "BBGElementFont"
        '
        'BBIElementFontSize
        '
        Me.BBIElementFontSize.ActAsDropDown = True
        Me.BBIElementFontSize.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementFontSize, "BBIElementFontSize")
        Me.BBIElementFontSize.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementFontSize.DropDownControl = Me.PMFontSize
        Me.BBIElementFontSize.Id = 157
        Me.BBIElementFontSize.Name = "BBIElementFontSize"
        '
        'PMFontSize
        '
        Me.PMFontSize.ItemLinks.Add(Me.PMFontSizeBEISize2)
        Me.PMFontSize.ItemLinks.Add(Me.PMFontSizeBBIDefault)
        Me.PMFontSize.Name = "PMFontSize"
        Me.PMFontSize.Ribbon = Me.RibbonControl
        '
        'PMFontSizeBEISize2
        '
        resources.ApplyResources(Me.PMFontSizeBEISize2, "PMFontSizeBEISize2")
        Me.PMFontSizeBEISize2.CategoryGuid = New System.Guid("b3e42dba-f3d6-4a41-ac21-b2f6667fb271")
        Me.PMFontSizeBEISize2.Edit = Me.RepositoryItemTextEdit1
        Me.PMFontSizeBEISize2.Id = 290
        Me.PMFontSizeBEISize2.Name = "PMFontSizeBEISize2"
        '
        'RepositoryItemTextEdit1
        '
        resources.ApplyResources(Me.RepositoryItemTextEdit1, "RepositoryItemTextEdit1")
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        Me.RepositoryItemTextEdit1.UseParentBackground = True
        '
        'PMFontSizeBBIDefault
        '
        resources.ApplyResources(Me.PMFontSizeBBIDefault, "PMFontSizeBBIDefault")
        Me.PMFontSizeBBIDefault.CategoryGuid = New System.Guid("b3e42dba-f3d6-4a41-ac21-b2f6667fb271")
        Me.PMFontSizeBBIDefault.Glyph = CType(resources.GetObject("PMFontSizeBBIDefault.Glyph"), System.Drawing.Image)
        Me.PMFontSizeBBIDefault.Id = 238
        Me.PMFontSizeBBIDefault.Name = "PMFontSizeBBIDefault"
        '
        'BBIElementFontColor
        '
        Me.BBIElementFontColor.ActAsDropDown = True
        Me.BBIElementFontColor.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementFontColor, "BBIElementFontColor")
        Me.BBIElementFontColor.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementFontColor.CloseSubMenuOnClick = False
        Me.BBIElementFontColor.DropDownControl = Me.GDDColor
        Me.BBIElementFontColor.Glyph = CType(resources.GetObject("BBIElementFontColor.Glyph"), System.Drawing.Image)
        Me.BBIElementFontColor.Id = 98
        Me.BBIElementFontColor.Name = "BBIElementFontColor"
        '
        'GDDColor
        '
        Me.GDDColor.Gallery.AllowHoverImages = True
        Me.GDDColor.Gallery.CheckDrawMode = DevExpress.XtraBars.Ribbon.Gallery.CheckDrawMode.OnlyImage
        Me.GDDColor.Gallery.ColumnCount = 10
        Me.GDDColor.Gallery.DrawImageBackground = False
        GalleryItemGroup9.Caption = My.Resources.Text.WebElement._0020
        GalleryItemGroup10.Caption = My.Resources.Text.WebElement._0020
        GalleryItemGroup11.Caption = My.Resources.Text.WebElement._0020
        Me.GDDColor.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {GalleryItemGroup9, GalleryItemGroup10, GalleryItemGroup11})
        Me.GDDColor.Gallery.HoverImageSize = New System.Drawing.Size(32, 32)
        Me.GDDColor.Gallery.ImageSize = New System.Drawing.Size(16, 16)
        Me.GDDColor.Gallery.RowCount = 10
        Me.GDDColor.ItemLinks.Add(Me.GDDColorBSIPalette)
        Me.GDDColor.ItemLinks.Add(Me.GDDColorBEIColor)
        Me.GDDColor.ItemLinks.Add(Me.GDDColorBBIDefault)
        Me.GDDColor.Name = "GDDColor"
        Me.GDDColor.Ribbon = Me.RibbonControl
        '
        'GDDColorBSIPalette
        '
        resources.ApplyResources(Me.GDDColorBSIPalette, "GDDColorBSIPalette")
        Me.GDDColorBSIPalette.CategoryGuid = New System.Guid("2e7d80c7-1ea1-4ac5-a3da-bdd81c2a42cf")
        Me.GDDColorBSIPalette.Glyph = CType(resources.GetObject("GDDColorBSIPalette.Glyph"), System.Drawing.Image)
        Me.GDDColorBSIPalette.Id = 112
        Me.GDDColorBSIPalette.ImageIndex = 20
        Me.GDDColorBSIPalette.Name = "GDDColorBSIPalette"
        Me.GDDColorBSIPalette.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'GDDColorBEIColor
        '
        resources.ApplyResources(Me.GDDColorBEIColor, "GDDColorBEIColor")
        Me.GDDColorBEIColor.CategoryGuid = New System.Guid("2e7d80c7-1ea1-4ac5-a3da-bdd81c2a42cf")
        Me.GDDColorBEIColor.Edit = Me.GDDColorBEIColorEditor
        Me.GDDColorBEIColor.Glyph = CType(resources.GetObject("GDDColorBEIColor.Glyph"), System.Drawing.Image)
        Me.GDDColorBEIColor.Id = 114
        Me.GDDColorBEIColor.Name = "GDDColorBEIColor"
        Me.GDDColorBEIColor.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'GDDColorBEIColorEditor
        '
        Me.GDDColorBEIColorEditor.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("GDDColorBEIColorEditor.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.GDDColorBEIColorEditor.CloseUpKey = New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None)
        Me.GDDColorBEIColorEditor.Mask.AutoComplete = CType(resources.GetObject("GDDColorBEIColorEditor.Mask.AutoComplete"), DevExpress.XtraEditors.Mask.AutoCompleteType)
        Me.GDDColorBEIColorEditor.Mask.EditMask = resources.GetString("GDDColorBEIColorEditor.Mask.EditMask")
        Me.GDDColorBEIColorEditor.Mask.MaskType = CType(resources.GetObject("GDDColorBEIColorEditor.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.GDDColorBEIColorEditor.Name = "GDDColorBEIColorEditor"
        Me.GDDColorBEIColorEditor.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.GDDColorBEIColorEditor.UseParentBackground = True
        '
        'GDDColorBBIDefault
        '
        resources.ApplyResources(Me.GDDColorBBIDefault, "GDDColorBBIDefault")
        Me.GDDColorBBIDefault.CategoryGuid = New System.Guid("2e7d80c7-1ea1-4ac5-a3da-bdd81c2a42cf")
        Me.GDDColorBBIDefault.Glyph = CType(resources.GetObject("GDDColorBBIDefault.Glyph"), System.Drawing.Image)
        Me.GDDColorBBIDefault.Id = 237
        Me.GDDColorBBIDefault.Name = "GDDColorBBIDefault"
        '
        'BBGElementFontAlign
        '
        resources.ApplyResources(Me.BBGElementFontAlign, "BBGElementFontAlign")
        Me.BBGElementFontAlign.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBGElementFontAlign.Id = 96
        Me.BBGElementFontAlign.ItemLinks.Add(Me.BBIElementFontAlignLeft)
        Me.BBGElementFontAlign.ItemLinks.Add(Me.BBIElementFontAlignCenter)
        Me.BBGElementFontAlign.ItemLinks.Add(Me.BBIElementFontAlignRight)
        Me.BBGElementFontAlign.ItemLinks.Add(Me.BBIElementFontJustify)
        Me.BBGElementFontAlign.Name = "BBGElementFontAlign"
        '
        'BBIElementFontAlignLeft
        '
        Me.BBIElementFontAlignLeft.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementFontAlignLeft, "BBIElementFontAlignLeft")
        Me.BBIElementFontAlignLeft.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementFontAlignLeft.Glyph = CType(resources.GetObject("BBIElementFontAlignLeft.Glyph"), System.Drawing.Image)
        Me.BBIElementFontAlignLeft.Id = 99
        Me.BBIElementFontAlignLeft.Name = "BBIElementFontAlignLeft"
        '
        'BBIElementFontAlignCenter
        '
        Me.BBIElementFontAlignCenter.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementFontAlignCenter, "BBIElementFontAlignCenter")
        Me.BBIElementFontAlignCenter.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementFontAlignCenter.Glyph = CType(resources.GetObject("BBIElementFontAlignCenter.Glyph"), System.Drawing.Image)
        Me.BBIElementFontAlignCenter.Id = 100
        Me.BBIElementFontAlignCenter.Name = "BBIElementFontAlignCenter"
        '
        'BBIElementFontAlignRight
        '
        Me.BBIElementFontAlignRight.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementFontAlignRight, "BBIElementFontAlignRight")
        Me.BBIElementFontAlignRight.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementFontAlignRight.Glyph = CType(resources.GetObject("BBIElementFontAlignRight.Glyph"), System.Drawing.Image)
        Me.BBIElementFontAlignRight.Id = 101
        Me.BBIElementFontAlignRight.Name = "BBIElementFontAlignRight"
        '
        'BBIElementFontJustify
        '
        Me.BBIElementFontJustify.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementFontJustify, "BBIElementFontJustify")
        Me.BBIElementFontJustify.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementFontJustify.Glyph = CType(resources.GetObject("BBIElementFontJustify.Glyph"), System.Drawing.Image)
        Me.BBIElementFontJustify.Id = 102
        Me.BBIElementFontJustify.Name = "BBIElementFontJustify"
        '
        'BBIProjectPagesRessources
        '
        resources.ApplyResources(Me.BBIProjectPagesRessources, "BBIProjectPagesRessources")
        Me.BBIProjectPagesRessources.CategoryGuid = New System.Guid("f8af85c3-40ec-498f-bac2-92507c495f61")
        Me.BBIProjectPagesRessources.Glyph = CType(resources.GetObject("BBIProjectPagesRessources.Glyph"), System.Drawing.Image)
        Me.BBIProjectPagesRessources.Id = 122
        Me.BBIProjectPagesRessources.LargeGlyph = CType(resources.GetObject("BBIProjectPagesRessources.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectPagesRessources.Name = "BBIProjectPagesRessources"
        '
        'BBIProjectPagesTrash
        '
        resources.ApplyResources(Me.BBIProjectPagesTrash, "BBIProjectPagesTrash")
        Me.BBIProjectPagesTrash.CategoryGuid = New System.Guid("f8af85c3-40ec-498f-bac2-92507c495f61")
        Me.BBIProjectPagesTrash.Glyph = CType(resources.GetObject("BBIProjectPagesTrash.Glyph"), System.Drawing.Image)
        Me.BBIProjectPagesTrash.Id = 123
        Me.BBIProjectPagesTrash.LargeGlyph = CType(resources.GetObject("BBIProjectPagesTrash.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectPagesTrash.Name = "BBIProjectPagesTrash"
        '
        'BBIPageDocumentZoom
        '
        Me.BBIPageDocumentZoom.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIPageDocumentZoom, "BBIPageDocumentZoom")
        Me.BBIPageDocumentZoom.CategoryGuid = New System.Guid("e9848fa3-fdc7-4c1e-aebb-d1b9511951d4")
        Me.BBIPageDocumentZoom.DropDownControl = Me.PMZoom
        Me.BBIPageDocumentZoom.Glyph = CType(resources.GetObject("BBIPageDocumentZoom.Glyph"), System.Drawing.Image)
        Me.BBIPageDocumentZoom.Id = 131
        Me.BBIPageDocumentZoom.LargeGlyph = CType(resources.GetObject("BBIPageDocumentZoom.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageDocumentZoom.Name = "BBIPageDocumentZoom"
        Me.BBIPageDocumentZoom.Tag = "100"
        '
        'PMZoom
        '
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI50)
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI75)
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI100)
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI125)
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI150)
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI175)
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI200)
        Me.PMZoom.Name = "PMZoom"
        Me.PMZoom.Ribbon = Me.RibbonControl
        '
        'PMZoomBBI50
        '
        resources.ApplyResources(Me.PMZoomBBI50, "PMZoomBBI50")
        Me.PMZoomBBI50.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMZoomBBI50.Id = 134
        Me.PMZoomBBI50.Name = "PMZoomBBI50"
        Me.PMZoomBBI50.Tag = "50"
        '
        'PMZoomBBI75
        '
        resources.ApplyResources(Me.PMZoomBBI75, "PMZoomBBI75")
        Me.PMZoomBBI75.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMZoomBBI75.Id = 135
        Me.PMZoomBBI75.Name = "PMZoomBBI75"
        Me.PMZoomBBI75.Tag = "75"
        '
        'PMZoomBBI100
        '
        resources.ApplyResources(Me.PMZoomBBI100, "PMZoomBBI100")
        Me.PMZoomBBI100.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMZoomBBI100.Glyph = CType(resources.GetObject("PMZoomBBI100.Glyph"), System.Drawing.Image)
        Me.PMZoomBBI100.Id = 136
        Me.PMZoomBBI100.Name = "PMZoomBBI100"
        Me.PMZoomBBI100.Tag = "100"
        '
        'PMZoomBBI125
        '
        resources.ApplyResources(Me.PMZoomBBI125, "PMZoomBBI125")
        Me.PMZoomBBI125.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMZoomBBI125.Id = 137
        Me.PMZoomBBI125.Name = "PMZoomBBI125"
        Me.PMZoomBBI125.Tag = "125"
        '
        'PMZoomBBI150
        '
        resources.ApplyResources(Me.PMZoomBBI150, "PMZoomBBI150")
        Me.PMZoomBBI150.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMZoomBBI150.Id = 138
        Me.PMZoomBBI150.Name = "PMZoomBBI150"
        Me.PMZoomBBI150.Tag = "150"
        '
        'PMZoomBBI175
        '
        resources.ApplyResources(Me.PMZoomBBI175, "PMZoomBBI175")
        Me.PMZoomBBI175.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMZoomBBI175.Id = 139
        Me.PMZoomBBI175.Name = "PMZoomBBI175"
        Me.PMZoomBBI175.Tag = "175"
        '
        'PMZoomBBI200
        '
        resources.ApplyResources(Me.PMZoomBBI200, "PMZoomBBI200")
        Me.PMZoomBBI200.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMZoomBBI200.Id = 140
        Me.PMZoomBBI200.Name = "PMZoomBBI200"
        Me.PMZoomBBI200.Tag = "200"
        '
        'BBIPageManagementLanguage
        '
        Me.BBIPageManagementLanguage.ActAsDropDown = True
        Me.BBIPageManagementLanguage.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIPageManagementLanguage, "BBIPageManagementLanguage")
        Me.BBIPageManagementLanguage.CategoryGuid = New System.Guid("0a33fa1c-4df4-4559-939b-37625d4b0158")
        Me.BBIPageManagementLanguage.DropDownControl = Me.PMLanguage
        Me.BBIPageManagementLanguage.Glyph = CType(resources.GetObject("BBIPageManagementLanguage.Glyph"), System.Drawing.Image)
        Me.BBIPageManagementLanguage.Id = 141
        Me.BBIPageManagementLanguage.LargeGlyph = CType(resources.GetObject("BBIPageManagementLanguage.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageManagementLanguage.Name = "BBIPageManagementLanguage"
        '
        'PMLanguage
        '
        Me.PMLanguage.Name = "PMLanguage"
        Me.PMLanguage.Ribbon = Me.RibbonControl
        '
        'BBIPagePublicationFtp
        '
        resources.ApplyResources(Me.BBIPagePublicationFtp, "BBIPagePublicationFtp")
        Me.BBIPagePublicationFtp.CategoryGuid = New System.Guid("bbd03e04-8fc3-4441-9650-cc28b4e478fa")
        Me.BBIPagePublicationFtp.Glyph = CType(resources.GetObject("BBIPagePublicationFtp.Glyph"), System.Drawing.Image)
        Me.BBIPagePublicationFtp.Id = 143
        Me.BBIPagePublicationFtp.LargeGlyph = CType(resources.GetObject("BBIPagePublicationFtp.LargeGlyph"), System.Drawing.Image)
        Me.BBIPagePublicationFtp.Name = "BBIPagePublicationFtp"
        '
        'BBIPageManagementReferencement
        '
        resources.ApplyResources(Me.BBIPageManagementReferencement, "BBIPageManagementReferencement")
        Me.BBIPageManagementReferencement.CategoryGuid = New System.Guid("0a33fa1c-4df4-4559-939b-37625d4b0158")
        Me.BBIPageManagementReferencement.Glyph = CType(resources.GetObject("BBIPageManagementReferencement.Glyph"), System.Drawing.Image)
        Me.BBIPageManagementReferencement.Id = 147
        Me.BBIPageManagementReferencement.LargeGlyph = CType(resources.GetObject("BBIPageManagementReferencement.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageManagementReferencement.Name = "BBIPageManagementReferencement"
        '
        'BBIPageClipboardPaste
        '
        resources.ApplyResources(Me.BBIPageClipboardPaste, "BBIPageClipboardPaste")
        Me.BBIPageClipboardPaste.CategoryGuid = New System.Guid("d0c014df-0841-4bba-8da1-7cccc6453a6b")
        Me.BBIPageClipboardPaste.Glyph = CType(resources.GetObject("BBIPageClipboardPaste.Glyph"), System.Drawing.Image)
        Me.BBIPageClipboardPaste.Id = 148
        Me.BBIPageClipboardPaste.LargeGlyph = CType(resources.GetObject("BBIPageClipboardPaste.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageClipboardPaste.Name = "BBIPageClipboardPaste"
        '
        'BBIPageStylesBody
        '
        resources.ApplyResources(Me.BBIPageStylesBody, "BBIPageStylesBody")
        Me.BBIPageStylesBody.CategoryGuid = New System.Guid("55fab373-63f1-4587-96a7-25a1f765fb21")
        Me.BBIPageStylesBody.Glyph = CType(resources.GetObject("BBIPageStylesBody.Glyph"), System.Drawing.Image)
        Me.BBIPageStylesBody.Id = 149
        Me.BBIPageStylesBody.LargeGlyph = CType(resources.GetObject("BBIPageStylesBody.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageStylesBody.Name = "BBIPageStylesBody"
        '
        'BBIPageStylesWorkSpace
        '
        resources.ApplyResources(Me.BBIPageStylesWorkSpace, "BBIPageStylesWorkSpace")
        Me.BBIPageStylesWorkSpace.CategoryGuid = New System.Guid("55fab373-63f1-4587-96a7-25a1f765fb21")
        Me.BBIPageStylesWorkSpace.Glyph = CType(resources.GetObject("BBIPageStylesWorkSpace.Glyph"), System.Drawing.Image)
        Me.BBIPageStylesWorkSpace.Id = 150
        Me.BBIPageStylesWorkSpace.Name = "BBIPageStylesWorkSpace"
        '
        'BBIElementBorderColor
        '
        Me.BBIElementBorderColor.ActAsDropDown = True
        Me.BBIElementBorderColor.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementBorderColor, "BBIElementBorderColor")
        Me.BBIElementBorderColor.CategoryGuid = New System.Guid("5d8ea532-a9b9-477d-b79b-08968a5a5354")
        Me.BBIElementBorderColor.DropDownControl = Me.GDDColor
        Me.BBIElementBorderColor.Glyph = CType(resources.GetObject("BBIElementBorderColor.Glyph"), System.Drawing.Image)
        Me.BBIElementBorderColor.Id = 155
        Me.BBIElementBorderColor.Name = "BBIElementBorderColor"
        Me.BBIElementBorderColor.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIElementAdvencedOpen
        '
        resources.ApplyResources(Me.BBIElementAdvencedOpen, "BBIElementAdvencedOpen")
        Me.BBIElementAdvencedOpen.CategoryGuid = New System.Guid("044aa5e1-632d-40da-ab27-cf38068c6fc0")
        Me.BBIElementAdvencedOpen.Glyph = CType(resources.GetObject("BBIElementAdvencedOpen.Glyph"), System.Drawing.Image)
        Me.BBIElementAdvencedOpen.Id = 175
        Me.BBIElementAdvencedOpen.LargeGlyph = CType(resources.GetObject("BBIElementAdvencedOpen.LargeGlyph"), System.Drawing.Image)
        Me.BBIElementAdvencedOpen.Name = "BBIElementAdvencedOpen"
        Me.BBIElementAdvencedOpen.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIElementBorderSize
        '
        Me.BBIElementBorderSize.ActAsDropDown = True
        Me.BBIElementBorderSize.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementBorderSize, "BBIElementBorderSize")
        Me.BBIElementBorderSize.CategoryGuid = New System.Guid("76b88cc7-1097-4d8b-adb3-8a662648197d")
        Me.BBIElementBorderSize.DropDownControl = Me.PMBorderSize
        Me.BBIElementBorderSize.Glyph = CType(resources.GetObject("BBIElementBorderSize.Glyph"), System.Drawing.Image)
        Me.BBIElementBorderSize.Id = 177
        Me.BBIElementBorderSize.Name = "BBIElementBorderSize"
        Me.BBIElementBorderSize.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'PMBorderSize
        '
        Me.PMBorderSize.ItemLinks.Add(Me.PMBorderSizeBEISize)
        Me.PMBorderSize.ItemLinks.Add(Me.PMBorderSizeBBIDefault)
        Me.PMBorderSize.Name = "PMBorderSize"
        Me.PMBorderSize.Ribbon = Me.RibbonControl
        '
        'PMBorderSizeBEISize
        '
        resources.ApplyResources(Me.PMBorderSizeBEISize, "PMBorderSizeBEISize")
        Me.PMBorderSizeBEISize.CategoryGuid = New System.Guid("76b88cc7-1097-4d8b-adb3-8a662648197d")
        Me.PMBorderSizeBEISize.Edit = Me.PMBorderSizeBEISizeEditor
        Me.PMBorderSizeBEISize.Id = 198
        Me.PMBorderSizeBEISize.Name = "PMBorderSizeBEISize"
        '
        'PMBorderSizeBEISizeEditor
        '
        resources.ApplyResources(Me.PMBorderSizeBEISizeEditor, "PMBorderSizeBEISizeEditor")
        Me.PMBorderSizeBEISizeEditor.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.PMBorderSizeBEISizeEditor.IsFloatValue = False
        Me.PMBorderSizeBEISizeEditor.Mask.EditMask = resources.GetString("PMBorderSizeBEISizeEditor.Mask.EditMask")
        Me.PMBorderSizeBEISizeEditor.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.PMBorderSizeBEISizeEditor.Name = "PMBorderSizeBEISizeEditor"
        Me.PMBorderSizeBEISizeEditor.UseParentBackground = True
        '
        'PMBorderSizeBBIDefault
        '
        resources.ApplyResources(Me.PMBorderSizeBBIDefault, "PMBorderSizeBBIDefault")
        Me.PMBorderSizeBBIDefault.CategoryGuid = New System.Guid("76b88cc7-1097-4d8b-adb3-8a662648197d")
        Me.PMBorderSizeBBIDefault.Glyph = CType(resources.GetObject("PMBorderSizeBBIDefault.Glyph"), System.Drawing.Image)
        Me.PMBorderSizeBBIDefault.Id = 244
        Me.PMBorderSizeBBIDefault.Name = "PMBorderSizeBBIDefault"
        '
        'BBIElementBorderStyle
        '
        Me.BBIElementBorderStyle.ActAsDropDown = True
        Me.BBIElementBorderStyle.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementBorderStyle, "BBIElementBorderStyle")
        Me.BBIElementBorderStyle.CategoryGuid = New System.Guid("087fdaef-7315-4fd3-a0fe-1ceecb768a26")
        Me.BBIElementBorderStyle.DropDownControl = Me.PMBorderStyle
        Me.BBIElementBorderStyle.Glyph = CType(resources.GetObject("BBIElementBorderStyle.Glyph"), System.Drawing.Image)
        Me.BBIElementBorderStyle.Id = 178
        Me.BBIElementBorderStyle.Name = "BBIElementBorderStyle"
        Me.BBIElementBorderStyle.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'PMBorderStyle
        '
        Me.PMBorderStyle.ItemLinks.Add(Me.PMBorderStyleBBIDefault)
        Me.PMBorderStyle.Name = "PMBorderStyle"
        Me.PMBorderStyle.Ribbon = Me.RibbonControl
        '
        'PMBorderStyleBBIDefault
        '
        resources.ApplyResources(Me.PMBorderStyleBBIDefault, "PMBorderStyleBBIDefault")
        Me.PMBorderStyleBBIDefault.CategoryGuid = New System.Guid("78d577ab-1db3-4fc2-94ab-804905ad19b4")
        Me.PMBorderStyleBBIDefault.Glyph = CType(resources.GetObject("PMBorderStyleBBIDefault.Glyph"), System.Drawing.Image)
        Me.PMBorderStyleBBIDefault.Id = 245
        Me.PMBorderStyleBBIDefault.Name = "PMBorderStyleBBIDefault"
        '
        'BBIElementSpacingMargin
        '
        Me.BBIElementSpacingMargin.ActAsDropDown = True
        Me.BBIElementSpacingMargin.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementSpacingMargin, "BBIElementSpacingMargin")
        Me.BBIElementSpacingMargin.CategoryGuid = New System.Guid("398537f4-f8d6-4f90-8bcb-c6605e083d0f")
        Me.BBIElementSpacingMargin.Glyph = CType(resources.GetObject("BBIElementSpacingMargin.Glyph"), System.Drawing.Image)
        Me.BBIElementSpacingMargin.Id = 206
        Me.BBIElementSpacingMargin.Name = "BBIElementSpacingMargin"
        Me.BBIElementSpacingMargin.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIElementSpacingPadding
        '
        Me.BBIElementSpacingPadding.ActAsDropDown = True
        Me.BBIElementSpacingPadding.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementSpacingPadding, "BBIElementSpacingPadding")
        Me.BBIElementSpacingPadding.CategoryGuid = New System.Guid("398537f4-f8d6-4f90-8bcb-c6605e083d0f")
        Me.BBIElementSpacingPadding.Glyph = CType(resources.GetObject("BBIElementSpacingPadding.Glyph"), System.Drawing.Image)
        Me.BBIElementSpacingPadding.Id = 207
        Me.BBIElementSpacingPadding.Name = "BBIElementSpacingPadding"
        Me.BBIElementSpacingPadding.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIElementBackgroundColor
        '
        Me.BBIElementBackgroundColor.ActAsDropDown = True
        Me.BBIElementBackgroundColor.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementBackgroundColor, "BBIElementBackgroundColor")
        Me.BBIElementBackgroundColor.CategoryGuid = New System.Guid("087fdaef-7315-4fd3-a0fe-1ceecb768a26")
        Me.BBIElementBackgroundColor.DropDownControl = Me.GDDColor
        Me.BBIElementBackgroundColor.Glyph = CType(resources.GetObject("BBIElementBackgroundColor.Glyph"), System.Drawing.Image)
        Me.BBIElementBackgroundColor.Id = 209
        Me.BBIElementBackgroundColor.Name = "BBIElementBackgroundColor"
        Me.BBIElementBackgroundColor.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIElementBackgroundImage
        '
        Me.BBIElementBackgroundImage.ActAsDropDown = True
        Me.BBIElementBackgroundImage.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementBackgroundImage, "BBIElementBackgroundImage")
        Me.BBIElementBackgroundImage.CategoryGuid = New System.Guid("087fdaef-7315-4fd3-a0fe-1ceecb768a26")
        Me.BBIElementBackgroundImage.Glyph = CType(resources.GetObject("BBIElementBackgroundImage.Glyph"), System.Drawing.Image)
        Me.BBIElementBackgroundImage.Id = 213
        Me.BBIElementBackgroundImage.LargeGlyph = CType(resources.GetObject("BBIElementBackgroundImage.LargeGlyph"), System.Drawing.Image)
        Me.BBIElementBackgroundImage.Name = "BBIElementBackgroundImage"
        Me.BBIElementBackgroundImage.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        Me.BBIElementBackgroundImage.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BBIProjectPagesPreference
        '
        resources.ApplyResources(Me.BBIProjectPagesPreference, "BBIProjectPagesPreference")
        Me.BBIProjectPagesPreference.CategoryGuid = New System.Guid("f8af85c3-40ec-498f-bac2-92507c495f61")
        Me.BBIProjectPagesPreference.Glyph = CType(resources.GetObject("BBIProjectPagesPreference.Glyph"), System.Drawing.Image)
        Me.BBIProjectPagesPreference.Id = 214
        Me.BBIProjectPagesPreference.LargeGlyph = CType(resources.GetObject("BBIProjectPagesPreference.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectPagesPreference.Name = "BBIProjectPagesPreference"
        '
        'BBIProjectPublicationFtp
        '
        resources.ApplyResources(Me.BBIProjectPublicationFtp, "BBIProjectPublicationFtp")
        Me.BBIProjectPublicationFtp.CategoryGuid = New System.Guid("c1eb401d-8bce-4627-897d-dfda17d6068f")
        Me.BBIProjectPublicationFtp.Glyph = CType(resources.GetObject("BBIProjectPublicationFtp.Glyph"), System.Drawing.Image)
        Me.BBIProjectPublicationFtp.Id = 218
        Me.BBIProjectPublicationFtp.LargeGlyph = CType(resources.GetObject("BBIProjectPublicationFtp.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectPublicationFtp.Name = "BBIProjectPublicationFtp"
        '
        'BBIPageTemplateOpen
        '
        Me.BBIPageTemplateOpen.ActAsDropDown = True
        Me.BBIPageTemplateOpen.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIPageTemplateOpen, "BBIPageTemplateOpen")
        Me.BBIPageTemplateOpen.CategoryGuid = New System.Guid("b3b029be-3836-4536-af54-bedaf946b66f")
        Me.BBIPageTemplateOpen.DropDownControl = Me.PMTemplate
        Me.BBIPageTemplateOpen.Glyph = CType(resources.GetObject("BBIPageTemplateOpen.Glyph"), System.Drawing.Image)
        Me.BBIPageTemplateOpen.Id = 221
        Me.BBIPageTemplateOpen.LargeGlyph = CType(resources.GetObject("BBIPageTemplateOpen.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageTemplateOpen.Name = "BBIPageTemplateOpen"
        '
        'PMTemplate
        '
        Me.PMTemplate.Name = "PMTemplate"
        Me.PMTemplate.Ribbon = Me.RibbonControl
        '
        'BBIElementBackgroundRepeat
        '
        Me.BBIElementBackgroundRepeat.ActAsDropDown = True
        Me.BBIElementBackgroundRepeat.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementBackgroundRepeat, "BBIElementBackgroundRepeat")
        Me.BBIElementBackgroundRepeat.CategoryGuid = New System.Guid("087fdaef-7315-4fd3-a0fe-1ceecb768a26")
        Me.BBIElementBackgroundRepeat.DropDownControl = Me.PMBackRepeat
        Me.BBIElementBackgroundRepeat.Glyph = CType(resources.GetObject("BBIElementBackgroundRepeat.Glyph"), System.Drawing.Image)
        Me.BBIElementBackgroundRepeat.Id = 222
        Me.BBIElementBackgroundRepeat.Name = "BBIElementBackgroundRepeat"
        Me.BBIElementBackgroundRepeat.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'PMBackRepeat
        '
        Me.PMBackRepeat.ItemLinks.Add(Me.PMBackRepeatBBIDefault)
        Me.PMBackRepeat.Name = "PMBackRepeat"
        Me.PMBackRepeat.Ribbon = Me.RibbonControl
        '
        'PMBackRepeatBBIDefault
        '
        resources.ApplyResources(Me.PMBackRepeatBBIDefault, "PMBackRepeatBBIDefault")
        Me.PMBackRepeatBBIDefault.CategoryGuid = New System.Guid("b0e5edcd-5570-40a5-90b7-7862760ffd57")
        Me.PMBackRepeatBBIDefault.Glyph = CType(resources.GetObject("PMBackRepeatBBIDefault.Glyph"), System.Drawing.Image)
        Me.PMBackRepeatBBIDefault.Id = 246
        Me.PMBackRepeatBBIDefault.Name = "PMBackRepeatBBIDefault"
        '
        'BBIElementClipboardCopy
        '
        resources.ApplyResources(Me.BBIElementClipboardCopy, "BBIElementClipboardCopy")
        Me.BBIElementClipboardCopy.CategoryGuid = New System.Guid("581aeacd-4be2-474a-a34b-b3887d029a40")
        Me.BBIElementClipboardCopy.Glyph = CType(resources.GetObject("BBIElementClipboardCopy.Glyph"), System.Drawing.Image)
        Me.BBIElementClipboardCopy.Id = 227
        Me.BBIElementClipboardCopy.LargeGlyph = CType(resources.GetObject("BBIElementClipboardCopy.LargeGlyph"), System.Drawing.Image)
        Me.BBIElementClipboardCopy.Name = "BBIElementClipboardCopy"
        '
        'BSIHelp
        '
        resources.ApplyResources(Me.BSIHelp, "BSIHelp")
        Me.BSIHelp.CategoryGuid = New System.Guid("1555e150-b40e-4c97-b7b9-95fa159cefe5")
        Me.BSIHelp.Glyph = CType(resources.GetObject("BSIHelp.Glyph"), System.Drawing.Image)
        Me.BSIHelp.Id = 231
        Me.BSIHelp.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BSIHelpBBIVideo), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIHelpBBIForum), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIHelpBBISupport), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIHelpBBIBug)})
        Me.BSIHelp.Name = "BSIHelp"
        '
        'BSIHelpBBIVideo
        '
        resources.ApplyResources(Me.BSIHelpBBIVideo, "BSIHelpBBIVideo")
        Me.BSIHelpBBIVideo.CategoryGuid = New System.Guid("1555e150-b40e-4c97-b7b9-95fa159cefe5")
        Me.BSIHelpBBIVideo.Glyph = CType(resources.GetObject("BSIHelpBBIVideo.Glyph"), System.Drawing.Image)
        Me.BSIHelpBBIVideo.Id = 232
        Me.BSIHelpBBIVideo.Name = "BSIHelpBBIVideo"
        '
        'BSIHelpBBIForum
        '
        resources.ApplyResources(Me.BSIHelpBBIForum, "BSIHelpBBIForum")
        Me.BSIHelpBBIForum.CategoryGuid = New System.Guid("1555e150-b40e-4c97-b7b9-95fa159cefe5")
        Me.BSIHelpBBIForum.Glyph = CType(resources.GetObject("BSIHelpBBIForum.Glyph"), System.Drawing.Image)
        Me.BSIHelpBBIForum.Id = 233
        Me.BSIHelpBBIForum.Name = "BSIHelpBBIForum"
        '
        'BSIHelpBBISupport
        '
        resources.ApplyResources(Me.BSIHelpBBISupport, "BSIHelpBBISupport")
        Me.BSIHelpBBISupport.CategoryGuid = New System.Guid("1555e150-b40e-4c97-b7b9-95fa159cefe5")
        Me.BSIHelpBBISupport.Glyph = CType(resources.GetObject("BSIHelpBBISupport.Glyph"), System.Drawing.Image)
        Me.BSIHelpBBISupport.Id = 234
        Me.BSIHelpBBISupport.Name = "BSIHelpBBISupport"
        '
        'BSIHelpBBIBug
        '
        resources.ApplyResources(Me.BSIHelpBBIBug, "BSIHelpBBIBug")
        Me.BSIHelpBBIBug.CategoryGuid = New System.Guid("1555e150-b40e-4c97-b7b9-95fa159cefe5")
        Me.BSIHelpBBIBug.Glyph = CType(resources.GetObject("BSIHelpBBIBug.Glyph"), System.Drawing.Image)
        Me.BSIHelpBBIBug.Id = 298
        Me.BSIHelpBBIBug.Name = "BSIHelpBBIBug"
        '
        'BBIElementZonesStyles
        '
        Me.BBIElementZonesStyles.ActAsDropDown = True
        Me.BBIElementZonesStyles.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementZonesStyles, "BBIElementZonesStyles")
        Me.BBIElementZonesStyles.CategoryGuid = New System.Guid("51c75dbf-8f8d-40c8-911b-98c7b578054c")
        Me.BBIElementZonesStyles.DropDownControl = Me.PMStylesZones
        Me.BBIElementZonesStyles.Glyph = CType(resources.GetObject("BBIElementZonesStyles.Glyph"), System.Drawing.Image)
        Me.BBIElementZonesStyles.Id = 236
        Me.BBIElementZonesStyles.LargeGlyph = CType(resources.GetObject("BBIElementZonesStyles.LargeGlyph"), System.Drawing.Image)
        Me.BBIElementZonesStyles.Name = "BBIElementZonesStyles"
        '
        'PMStylesZones
        '
        Me.PMStylesZones.Name = "PMStylesZones"
        Me.PMStylesZones.Ribbon = Me.RibbonControl
        '
        'BBIAppSave
        '
        resources.ApplyResources(Me.BBIAppSave, "BBIAppSave")
        Me.BBIAppSave.CategoryGuid = New System.Guid("4bd0cc2c-809f-4c34-9889-1a5a9a3557e6")
        Me.BBIAppSave.Glyph = CType(resources.GetObject("BBIAppSave.Glyph"), System.Drawing.Image)
        Me.BBIAppSave.Id = 239
        Me.BBIAppSave.Name = "BBIAppSave"
        Me.BBIAppSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBIAppUndo
        '
        resources.ApplyResources(Me.BBIAppUndo, "BBIAppUndo")
        Me.BBIAppUndo.CategoryGuid = New System.Guid("4bd0cc2c-809f-4c34-9889-1a5a9a3557e6")
        Me.BBIAppUndo.Glyph = CType(resources.GetObject("BBIAppUndo.Glyph"), System.Drawing.Image)
        Me.BBIAppUndo.Id = 240
        Me.BBIAppUndo.Name = "BBIAppUndo"
        Me.BBIAppUndo.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBIAppRedo
        '
        resources.ApplyResources(Me.BBIAppRedo, "BBIAppRedo")
        Me.BBIAppRedo.CategoryGuid = New System.Guid("4bd0cc2c-809f-4c34-9889-1a5a9a3557e6")
        Me.BBIAppRedo.Glyph = CType(resources.GetObject("BBIAppRedo.Glyph"), System.Drawing.Image)
        Me.BBIAppRedo.Id = 241
        Me.BBIAppRedo.Name = "BBIAppRedo"
        Me.BBIAppRedo.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBIElementClipboardCut
        '
        resources.ApplyResources(Me.BBIElementClipboardCut, "BBIElementClipboardCut")
        Me.BBIElementClipboardCut.CategoryGuid = New System.Guid("581aeacd-4be2-474a-a34b-b3887d029a40")
        Me.BBIElementClipboardCut.Glyph = CType(resources.GetObject("BBIElementClipboardCut.Glyph"), System.Drawing.Image)
        Me.BBIElementClipboardCut.Id = 242
        Me.BBIElementClipboardCut.Name = "BBIElementClipboardCut"
        Me.BBIElementClipboardCut.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        '
        'BBIElementClipboardPaste
        '
        resources.ApplyResources(Me.BBIElementClipboardPaste, "BBIElementClipboardPaste")
        Me.BBIElementClipboardPaste.CategoryGuid = New System.Guid("581aeacd-4be2-474a-a34b-b3887d029a40")
        Me.BBIElementClipboardPaste.Glyph = CType(resources.GetObject("BBIElementClipboardPaste.Glyph"), System.Drawing.Image)
        Me.BBIElementClipboardPaste.Id = 243
        Me.BBIElementClipboardPaste.Name = "BBIElementClipboardPaste"
        Me.BBIElementClipboardPaste.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        '
        'BBIElementModels
        '
        Me.BBIElementModels.ActAsDropDown = True
        Me.BBIElementModels.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementModels, "BBIElementModels")
        Me.BBIElementModels.CategoryGuid = New System.Guid("7af88166-587f-4601-82f1-1dbb64d3819d")
        Me.BBIElementModels.DropDownControl = Me.GDDModels
        Me.BBIElementModels.Id = 247
        Me.BBIElementModels.LargeGlyph = CType(resources.GetObject("BBIElementModels.LargeGlyph"), System.Drawing.Image)
        Me.BBIElementModels.Name = "BBIElementModels"
        Me.BBIElementModels.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'GDDModels
        '
        Me.GDDModels.Gallery.Appearance.ItemDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GDDModels.Gallery.Appearance.ItemDescription.Options.UseFont = True
        Me.GDDModels.Gallery.Appearance.ItemDescription.Options.UseTextOptions = True
        Me.GDDModels.Gallery.Appearance.ItemDescription.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GDDModels.Gallery.ColumnCount = 4
        GalleryItemGroup12.Caption = My.Resources.Text.LocalizableAttribut._0077_D
        GalleryItemGroup13.Caption = My.Resources.Text.LocalizableAttribut._0077_D
        Me.GDDModels.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {GalleryItemGroup12, GalleryItemGroup13})
        Me.GDDModels.Gallery.ImageSize = New System.Drawing.Size(48, 48)
        Me.GDDModels.Gallery.RowCount = 5
        Me.GDDModels.Gallery.ShowItemText = True
        Me.GDDModels.ItemLinks.Add(Me.GDDModelsBBIPlus)
        Me.GDDModels.ItemLinks.Add(Me.GDDModelsBBIDefault)
        Me.GDDModels.Name = "GDDModels"
        Me.GDDModels.Ribbon = Me.RibbonControl
        '
        'GDDModelsBBIPlus
        '
        resources.ApplyResources(Me.GDDModelsBBIPlus, "GDDModelsBBIPlus")
        Me.GDDModelsBBIPlus.CategoryGuid = New System.Guid("b61cb946-66b4-45a6-aad3-2372cca8067a")
        Me.GDDModelsBBIPlus.Glyph = CType(resources.GetObject("GDDModelsBBIPlus.Glyph"), System.Drawing.Image)
        Me.GDDModelsBBIPlus.Id = 248
        Me.GDDModelsBBIPlus.Name = "GDDModelsBBIPlus"
        '
        'GDDModelsBBIDefault
        '
        resources.ApplyResources(Me.GDDModelsBBIDefault, "GDDModelsBBIDefault")
        Me.GDDModelsBBIDefault.CategoryGuid = New System.Guid("b61cb946-66b4-45a6-aad3-2372cca8067a")
        Me.GDDModelsBBIDefault.Glyph = CType(resources.GetObject("GDDModelsBBIDefault.Glyph"), System.Drawing.Image)
        Me.GDDModelsBBIDefault.Id = 294
        Me.GDDModelsBBIDefault.Name = "GDDModelsBBIDefault"
        '
        'BBIElementAdvencedSaveModel
        '
        resources.ApplyResources(Me.BBIElementAdvencedSaveModel, "BBIElementAdvencedSaveModel")
        Me.BBIElementAdvencedSaveModel.CategoryGuid = New System.Guid("044aa5e1-632d-40da-ab27-cf38068c6fc0")
        Me.BBIElementAdvencedSaveModel.Glyph = CType(resources.GetObject("BBIElementAdvencedSaveModel.Glyph"), System.Drawing.Image)
        Me.BBIElementAdvencedSaveModel.Id = 250
        Me.BBIElementAdvencedSaveModel.LargeGlyph = CType(resources.GetObject("BBIElementAdvencedSaveModel.LargeGlyph"), System.Drawing.Image)
        Me.BBIElementAdvencedSaveModel.Name = "BBIElementAdvencedSaveModel"
        Me.BBIElementAdvencedSaveModel.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BSIElementAdvencedTools
        '
        resources.ApplyResources(Me.BSIElementAdvencedTools, "BSIElementAdvencedTools")
        Me.BSIElementAdvencedTools.CategoryGuid = New System.Guid("044aa5e1-632d-40da-ab27-cf38068c6fc0")
        Me.BSIElementAdvencedTools.Glyph = CType(resources.GetObject("BSIElementAdvencedTools.Glyph"), System.Drawing.Image)
        Me.BSIElementAdvencedTools.Id = 252
        Me.BSIElementAdvencedTools.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BSIElementAdvencedCadreEdit)})
        Me.BSIElementAdvencedTools.Name = "BSIElementAdvencedTools"
        Me.BSIElementAdvencedTools.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BSIElementAdvencedCadreEdit
        '
        resources.ApplyResources(Me.BSIElementAdvencedCadreEdit, "BSIElementAdvencedCadreEdit")
        Me.BSIElementAdvencedCadreEdit.CategoryGuid = New System.Guid("044aa5e1-632d-40da-ab27-cf38068c6fc0")
        Me.BSIElementAdvencedCadreEdit.Glyph = CType(resources.GetObject("BSIElementAdvencedCadreEdit.Glyph"), System.Drawing.Image)
        Me.BSIElementAdvencedCadreEdit.Id = 253
        Me.BSIElementAdvencedCadreEdit.Name = "BSIElementAdvencedCadreEdit"
        '
        'BBIElementZonesStylesState
        '
        Me.BBIElementZonesStylesState.ActAsDropDown = True
        Me.BBIElementZonesStylesState.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementZonesStylesState, "BBIElementZonesStylesState")
        Me.BBIElementZonesStylesState.CategoryGuid = New System.Guid("51c75dbf-8f8d-40c8-911b-98c7b578054c")
        Me.BBIElementZonesStylesState.DropDownControl = Me.PMStylesZonesStates
        Me.BBIElementZonesStylesState.Id = 260
        Me.BBIElementZonesStylesState.LargeGlyph = CType(resources.GetObject("BBIElementZonesStylesState.LargeGlyph"), System.Drawing.Image)
        Me.BBIElementZonesStylesState.Name = "BBIElementZonesStylesState"
        '
        'PMStylesZonesStates
        '
        Me.PMStylesZonesStates.Name = "PMStylesZonesStates"
        Me.PMStylesZonesStates.Ribbon = Me.RibbonControl
        '
        'BBIPageStylesPageLinks
        '
        resources.ApplyResources(Me.BBIPageStylesPageLinks, "BBIPageStylesPageLinks")
        Me.BBIPageStylesPageLinks.CategoryGuid = New System.Guid("55fab373-63f1-4587-96a7-25a1f765fb21")
        Me.BBIPageStylesPageLinks.Glyph = CType(resources.GetObject("BBIPageStylesPageLinks.Glyph"), System.Drawing.Image)
        Me.BBIPageStylesPageLinks.Id = 262
        Me.BBIPageStylesPageLinks.Name = "BBIPageStylesPageLinks"
        '
        'BBIDuplicateToTemplate
        '
        resources.ApplyResources(Me.BBIDuplicateToTemplate, "BBIDuplicateToTemplate")
        Me.BBIDuplicateToTemplate.CategoryGuid = New System.Guid("e9848fa3-fdc7-4c1e-aebb-d1b9511951d4")
        Me.BBIDuplicateToTemplate.Glyph = CType(resources.GetObject("BBIDuplicateToTemplate.Glyph"), System.Drawing.Image)
        Me.BBIDuplicateToTemplate.Id = 263
        Me.BBIDuplicateToTemplate.LargeGlyph = CType(resources.GetObject("BBIDuplicateToTemplate.LargeGlyph"), System.Drawing.Image)
        Me.BBIDuplicateToTemplate.Name = "BBIDuplicateToTemplate"
        '
        'BBIAppPrevisu
        '
        Me.BBIAppPrevisu.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIAppPrevisu, "BBIAppPrevisu")
        Me.BBIAppPrevisu.CategoryGuid = New System.Guid("4bd0cc2c-809f-4c34-9889-1a5a9a3557e6")
        Me.BBIAppPrevisu.DropDownControl = Me.PMNavigator
        Me.BBIAppPrevisu.Glyph = CType(resources.GetObject("BBIAppPrevisu.Glyph"), System.Drawing.Image)
        Me.BBIAppPrevisu.Id = 293
        Me.BBIAppPrevisu.Name = "BBIAppPrevisu"
        Me.BBIAppPrevisu.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBIElementLinkStyles
        '
        resources.ApplyResources(Me.BBIElementLinkStyles, "BBIElementLinkStyles")
        Me.BBIElementLinkStyles.CategoryGuid = New System.Guid("a10a48ec-292d-4c58-a443-d8e8941a8e92")
        Me.BBIElementLinkStyles.Glyph = CType(resources.GetObject("BBIElementLinkStyles.Glyph"), System.Drawing.Image)
        Me.BBIElementLinkStyles.Id = 311
        Me.BBIElementLinkStyles.Name = "BBIElementLinkStyles"
        Me.BBIElementLinkStyles.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIElementLinkUpdate
        '
        resources.ApplyResources(Me.BBIElementLinkUpdate, "BBIElementLinkUpdate")
        Me.BBIElementLinkUpdate.CategoryGuid = New System.Guid("a10a48ec-292d-4c58-a443-d8e8941a8e92")
        Me.BBIElementLinkUpdate.Glyph = CType(resources.GetObject("BBIElementLinkUpdate.Glyph"), System.Drawing.Image)
        Me.BBIElementLinkUpdate.Id = 312
        Me.BBIElementLinkUpdate.Name = "BBIElementLinkUpdate"
        Me.BBIElementLinkUpdate.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        '
        'BBIElementLinkDelete
        '
        resources.ApplyResources(Me.BBIElementLinkDelete, "BBIElementLinkDelete")
        Me.BBIElementLinkDelete.CategoryGuid = New System.Guid("a10a48ec-292d-4c58-a443-d8e8941a8e92")
        Me.BBIElementLinkDelete.Glyph = CType(resources.GetObject("BBIElementLinkDelete.Glyph"), System.Drawing.Image)
        Me.BBIElementLinkDelete.Id = 313
        Me.BBIElementLinkDelete.Name = "BBIElementLinkDelete"
        Me.BBIElementLinkDelete.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        '
        'BBIProjectPagesHtaccess
        '
        resources.ApplyResources(Me.BBIProjectPagesHtaccess, "BBIProjectPagesHtaccess")
        Me.BBIProjectPagesHtaccess.CategoryGuid = New System.Guid("f8af85c3-40ec-498f-bac2-92507c495f61")
        Me.BBIProjectPagesHtaccess.Glyph = CType(resources.GetObject("BBIProjectPagesHtaccess.Glyph"), System.Drawing.Image)
        Me.BBIProjectPagesHtaccess.Id = 314
        Me.BBIProjectPagesHtaccess.LargeGlyph = CType(resources.GetObject("BBIProjectPagesHtaccess.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectPagesHtaccess.Name = "BBIProjectPagesHtaccess"
        '
        'BBIPageManagementSecurityAdd
        '
        resources.ApplyResources(Me.BBIPageManagementSecurityAdd, "BBIPageManagementSecurityAdd")
        Me.BBIPageManagementSecurityAdd.CategoryGuid = New System.Guid("0a33fa1c-4df4-4559-939b-37625d4b0158")
        Me.BBIPageManagementSecurityAdd.Glyph = CType(resources.GetObject("BBIPageManagementSecurityAdd.Glyph"), System.Drawing.Image)
        Me.BBIPageManagementSecurityAdd.Id = 315
        Me.BBIPageManagementSecurityAdd.LargeGlyph = CType(resources.GetObject("BBIPageManagementSecurityAdd.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageManagementSecurityAdd.Name = "BBIPageManagementSecurityAdd"
        Me.BBIPageManagementSecurityAdd.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        '
        'BBIPageManagementSecurityDelete
        '
        resources.ApplyResources(Me.BBIPageManagementSecurityDelete, "BBIPageManagementSecurityDelete")
        Me.BBIPageManagementSecurityDelete.CategoryGuid = New System.Guid("0a33fa1c-4df4-4559-939b-37625d4b0158")
        Me.BBIPageManagementSecurityDelete.Glyph = CType(resources.GetObject("BBIPageManagementSecurityDelete.Glyph"), System.Drawing.Image)
        Me.BBIPageManagementSecurityDelete.Id = 316
        Me.BBIPageManagementSecurityDelete.LargeGlyph = CType(resources.GetObject("BBIPageManagementSecurityDelete.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageManagementSecurityDelete.Name = "BBIPageManagementSecurityDelete"
        Me.BBIPageManagementSecurityDelete.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        '
        'BBIAppSaveAll
        '
        resources.ApplyResources(Me.BBIAppSaveAll, "BBIAppSaveAll")
        Me.BBIAppSaveAll.Glyph = CType(resources.GetObject("BBIAppSaveAll.Glyph"), System.Drawing.Image)
        Me.BBIAppSaveAll.Id = 318
        Me.BBIAppSaveAll.Name = "BBIAppSaveAll"
        Me.BBIAppSaveAll.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBIAppPageRefresh
        '
        resources.ApplyResources(Me.BBIAppPageRefresh, "BBIAppPageRefresh")
        Me.BBIAppPageRefresh.Glyph = CType(resources.GetObject("BBIAppPageRefresh.Glyph"), System.Drawing.Image)
        Me.BBIAppPageRefresh.Id = 319
        Me.BBIAppPageRefresh.Name = "BBIAppPageRefresh"
        Me.BBIAppPageRefresh.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarStaticItem2
        '
        Me.BarStaticItem2.Id = 322
        Me.BarStaticItem2.LeftIndent = 5
        Me.BarStaticItem2.Name = "BarStaticItem2"
        Me.BarStaticItem2.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        Me.BarStaticItem2.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Enabled = False
        Me.BarButtonItem1.Glyph = CType(resources.GetObject("BarButtonItem1.Glyph"), System.Drawing.Image)
        Me.BarButtonItem1.Id = 324
        Me.BarButtonItem1.Name = "BarButtonItem1"
        Me.BarButtonItem1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        '
        'BarButtonItem2
        '
        resources.ApplyResources(Me.BarButtonItem2, "BarButtonItem2")
        Me.BarButtonItem2.Id = 325
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BBISelectionSupFirst
        '
        resources.ApplyResources(Me.BBISelectionSupFirst, "BBISelectionSupFirst")
        Me.BBISelectionSupFirst.CategoryGuid = New System.Guid("31ef2f40-35a2-46ec-bf6e-7f6a3d5596ab")
        Me.BBISelectionSupFirst.Glyph = CType(resources.GetObject("BBISelectionSupFirst.Glyph"), System.Drawing.Image)
        Me.BBISelectionSupFirst.Id = 329
        Me.BBISelectionSupFirst.LargeGlyph = CType(resources.GetObject("BBISelectionSupFirst.LargeGlyph"), System.Drawing.Image)
        Me.BBISelectionSupFirst.Name = "BBISelectionSupFirst"
        '
        'BBISelectionSupOver
        '
        resources.ApplyResources(Me.BBISelectionSupOver, "BBISelectionSupOver")
        Me.BBISelectionSupOver.CategoryGuid = New System.Guid("31ef2f40-35a2-46ec-bf6e-7f6a3d5596ab")
        Me.BBISelectionSupOver.Glyph = CType(resources.GetObject("BBISelectionSupOver.Glyph"), System.Drawing.Image)
        Me.BBISelectionSupOver.Id = 330
        Me.BBISelectionSupOver.Name = "BBISelectionSupOver"
        '
        'BBISelectionSupUnder
        '
        resources.ApplyResources(Me.BBISelectionSupUnder, "BBISelectionSupUnder")
        Me.BBISelectionSupUnder.CategoryGuid = New System.Guid("31ef2f40-35a2-46ec-bf6e-7f6a3d5596ab")
        Me.BBISelectionSupUnder.Glyph = CType(resources.GetObject("BBISelectionSupUnder.Glyph"), System.Drawing.Image)
        Me.BBISelectionSupUnder.Id = 331
        Me.BBISelectionSupUnder.Name = "BBISelectionSupUnder"
        '
        'BBISelectionSupLast
        '
        resources.ApplyResources(Me.BBISelectionSupLast, "BBISelectionSupLast")
        Me.BBISelectionSupLast.CategoryGuid = New System.Guid("31ef2f40-35a2-46ec-bf6e-7f6a3d5596ab")
        Me.BBISelectionSupLast.Glyph = CType(resources.GetObject("BBISelectionSupLast.Glyph"), System.Drawing.Image)
        Me.BBISelectionSupLast.Id = 332
        Me.BBISelectionSupLast.Name = "BBISelectionSupLast"
        '
        'BBISelectionAlignRight
        '
        resources.ApplyResources(Me.BBISelectionAlignRight, "BBISelectionAlignRight")
        Me.BBISelectionAlignRight.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBISelectionAlignRight.Glyph = CType(resources.GetObject("BBISelectionAlignRight.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignRight.Id = 335
        Me.BBISelectionAlignRight.Name = "BBISelectionAlignRight"
        '
        'BBGSelectAlign1
        '
        Me.BBGSelectAlign1.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBGSelectAlign1.Id = 337
        Me.BBGSelectAlign1.ItemLinks.Add(Me.BBISelectionAlignLeft)
        Me.BBGSelectAlign1.ItemLinks.Add(Me.BBISelectionAlignVMiddle)
        Me.BBGSelectAlign1.ItemLinks.Add(Me.BBISelectionAlignRight)
        Me.BBGSelectAlign1.Name = "BBGSelectAlign1"
        '
        'BBISelectionAlignLeft
        '
        resources.ApplyResources(Me.BBISelectionAlignLeft, "BBISelectionAlignLeft")
        Me.BBISelectionAlignLeft.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBISelectionAlignLeft.Glyph = CType(resources.GetObject("BBISelectionAlignLeft.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignLeft.Id = 338
        Me.BBISelectionAlignLeft.Name = "BBISelectionAlignLeft"
        '
        'BBISelectionAlignVMiddle
        '
        resources.ApplyResources(Me.BBISelectionAlignVMiddle, "BBISelectionAlignVMiddle")
        Me.BBISelectionAlignVMiddle.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBISelectionAlignVMiddle.Glyph = CType(resources.GetObject("BBISelectionAlignVMiddle.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignVMiddle.Id = 339
        Me.BBISelectionAlignVMiddle.Name = "BBISelectionAlignVMiddle"
        '
        'BBGSelectAlign2
        '
        Me.BBGSelectAlign2.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBGSelectAlign2.Id = 340
        Me.BBGSelectAlign2.ItemLinks.Add(Me.BBISelectionAlignTop)
        Me.BBGSelectAlign2.ItemLinks.Add(Me.BBISelectionAlignHMiddle)
        Me.BBGSelectAlign2.ItemLinks.Add(Me.BBISelectionAlignBottom)
        Me.BBGSelectAlign2.Name = "BBGSelectAlign2"
        '
        'BBISelectionAlignTop
        '
        resources.ApplyResources(Me.BBISelectionAlignTop, "BBISelectionAlignTop")
        Me.BBISelectionAlignTop.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBISelectionAlignTop.Glyph = CType(resources.GetObject("BBISelectionAlignTop.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignTop.Id = 342
        Me.BBISelectionAlignTop.Name = "BBISelectionAlignTop"
        '
        'BBISelectionAlignHMiddle
        '
        resources.ApplyResources(Me.BBISelectionAlignHMiddle, "BBISelectionAlignHMiddle")
        Me.BBISelectionAlignHMiddle.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBISelectionAlignHMiddle.Glyph = CType(resources.GetObject("BBISelectionAlignHMiddle.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignHMiddle.Id = 343
        Me.BBISelectionAlignHMiddle.Name = "BBISelectionAlignHMiddle"
        '
        'BBISelectionAlignBottom
        '
        resources.ApplyResources(Me.BBISelectionAlignBottom, "BBISelectionAlignBottom")
        Me.BBISelectionAlignBottom.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBISelectionAlignBottom.Glyph = CType(resources.GetObject("BBISelectionAlignBottom.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignBottom.Id = 344
        Me.BBISelectionAlignBottom.Name = "BBISelectionAlignBottom"
        '
        'BBGSelectAlign3
        '
        Me.BBGSelectAlign3.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBGSelectAlign3.Id = 341
        Me.BBGSelectAlign3.ItemLinks.Add(Me.BBISelectionAlignRepartirL)
        Me.BBGSelectAlign3.ItemLinks.Add(Me.BBISelectionAlignRepartirH)
        Me.BBGSelectAlign3.Name = "BBGSelectAlign3"
        '
        'BBISelectionAlignRepartirL
        '
        resources.ApplyResources(Me.BBISelectionAlignRepartirL, "BBISelectionAlignRepartirL")
        Me.BBISelectionAlignRepartirL.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBISelectionAlignRepartirL.Glyph = CType(resources.GetObject("BBISelectionAlignRepartirL.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignRepartirL.Id = 345
        Me.BBISelectionAlignRepartirL.Name = "BBISelectionAlignRepartirL"
        '
        'BBISelectionAlignRepartirH
        '
        resources.ApplyResources(Me.BBISelectionAlignRepartirH, "BBISelectionAlignRepartirH")
        Me.BBISelectionAlignRepartirH.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBISelectionAlignRepartirH.Glyph = CType(resources.GetObject("BBISelectionAlignRepartirH.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignRepartirH.Id = 346
        Me.BBISelectionAlignRepartirH.Name = "BBISelectionAlignRepartirH"
        '
        'BBISelectionElementLock
        '
        resources.ApplyResources(Me.BBISelectionElementLock, "BBISelectionElementLock")
        Me.BBISelectionElementLock.CategoryGuid = New System.Guid("a2c59a35-6c05-48bc-8cb4-b2eec6579d78")
        Me.BBISelectionElementLock.Id = 347
        Me.BBISelectionElementLock.LargeGlyph = CType(resources.GetObject("BBISelectionElementLock.LargeGlyph"), System.Drawing.Image)
        Me.BBISelectionElementLock.Name = "BBISelectionElementLock"
        '
        'BBISelectionElementDuplicate
        '
        resources.ApplyResources(Me.BBISelectionElementDuplicate, "BBISelectionElementDuplicate")
        Me.BBISelectionElementDuplicate.CategoryGuid = New System.Guid("a2c59a35-6c05-48bc-8cb4-b2eec6579d78")
        Me.BBISelectionElementDuplicate.Id = 348
        Me.BBISelectionElementDuplicate.LargeGlyph = CType(resources.GetObject("BBISelectionElementDuplicate.LargeGlyph"), System.Drawing.Image)
        Me.BBISelectionElementDuplicate.Name = "BBISelectionElementDuplicate"
        '
        'BBISelectionElementDelete
        '
        resources.ApplyResources(Me.BBISelectionElementDelete, "BBISelectionElementDelete")
        Me.BBISelectionElementDelete.CategoryGuid = New System.Guid("a2c59a35-6c05-48bc-8cb4-b2eec6579d78")
        Me.BBISelectionElementDelete.Id = 349
        Me.BBISelectionElementDelete.LargeGlyph = CType(resources.GetObject("BBISelectionElementDelete.LargeGlyph"), System.Drawing.Image)
        Me.BBISelectionElementDelete.Name = "BBISelectionElementDelete"
        '
        'BBIProjectFavIcon
        '
        resources.ApplyResources(Me.BBIProjectFavIcon, "BBIProjectFavIcon")
        Me.BBIProjectFavIcon.Id = 352
        Me.BBIProjectFavIcon.LargeGlyph = CType(resources.GetObject("BBIProjectFavIcon.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectFavIcon.Name = "BBIProjectFavIcon"
        '
        'BBIPageManagementServerScripts
        '
        Me.BBIPageManagementServerScripts.ActAsDropDown = True
        Me.BBIPageManagementServerScripts.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIPageManagementServerScripts, "BBIPageManagementServerScripts")
        Me.BBIPageManagementServerScripts.DropDownControl = Me.PMListServerScripts
        Me.BBIPageManagementServerScripts.Glyph = CType(resources.GetObject("BBIPageManagementServerScripts.Glyph"), System.Drawing.Image)
        Me.BBIPageManagementServerScripts.Id = 353
        Me.BBIPageManagementServerScripts.LargeGlyph = CType(resources.GetObject("BBIPageManagementServerScripts.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageManagementServerScripts.Name = "BBIPageManagementServerScripts"
        '
        'PMListServerScripts
        '
        Me.PMListServerScripts.Name = "PMListServerScripts"
        Me.PMListServerScripts.Ribbon = Me.RibbonControl
        '
        'BSIPageManagementStyles
        '
        resources.ApplyResources(Me.BSIPageManagementStyles, "BSIPageManagementStyles")
        Me.BSIPageManagementStyles.Id = 354
        Me.BSIPageManagementStyles.LargeGlyph = CType(resources.GetObject("BSIPageManagementStyles.LargeGlyph"), System.Drawing.Image)
        Me.BSIPageManagementStyles.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPageStylesBody), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPageStylesWorkSpace), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPageStylesPageLinks)})
        Me.BSIPageManagementStyles.Name = "BSIPageManagementStyles"
        '
        'BBIProjetLocalPublication
        '
        resources.ApplyResources(Me.BBIProjetLocalPublication, "BBIProjetLocalPublication")
        Me.BBIProjetLocalPublication.Id = 356
        Me.BBIProjetLocalPublication.LargeGlyph = CType(resources.GetObject("BBIProjetLocalPublication.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjetLocalPublication.Name = "BBIProjetLocalPublication"
        '
        'BBGElementFontTools
        '
        resources.ApplyResources(Me.BBGElementFontTools, "BBGElementFontTools")
        Me.BBGElementFontTools.Id = 365
        Me.BBGElementFontTools.ItemLinks.Add(Me.BBIElementFontClear)
        Me.BBGElementFontTools.Name = "BBGElementFontTools"
        '
        'BBIElementFontClear
        '
        resources.ApplyResources(Me.BBIElementFontClear, "BBIElementFontClear")
        Me.BBIElementFontClear.Glyph = CType(resources.GetObject("BBIElementFontClear.Glyph"), System.Drawing.Image)
        Me.BBIElementFontClear.Id = 366
        Me.BBIElementFontClear.Name = "BBIElementFontClear"
        '
        'BBIDonation
        '
        resources.ApplyResources(Me.BBIDonation, "BBIDonation")
        Me.BBIDonation.Glyph = CType(resources.GetObject("BBIDonation.Glyph"), System.Drawing.Image)
        Me.BBIDonation.Id = 370
        Me.BBIDonation.Name = "BBIDonation"
        Me.BBIDonation.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BBIDonation.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        SuperToolTip3.Items.Add(ToolTipItem3)
        ToolTipTitleItem6.Appearance.Image = CType(resources.GetObject("resource.Image2"), System.Drawing.Image)
        ToolTipTitleItem6.Appearance.Options.UseImage = True
        resources.ApplyResources(ToolTipTitleItem6, "ToolTipTitleItem3")
        ToolTipItem3.LeftIndent = 6
        resources.ApplyResources(ToolTipItem3, "ToolTipItem2")
        Me.BBIDonation.SuperTip = SuperToolTip3
        '
        'BBIProjetNavBack
        '
        resources.ApplyResources(Me.BBIProjetNavBack, "BBIProjetNavBack")
        Me.BBIProjetNavBack.Id = 371
        Me.BBIProjetNavBack.LargeGlyph = CType(resources.GetObject("BBIProjetNavBack.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjetNavBack.Name = "BBIProjetNavBack"
        '
        'BBIProjetNavNext
        '
        resources.ApplyResources(Me.BBIProjetNavNext, "BBIProjetNavNext")
        Me.BBIProjetNavNext.Id = 372
        Me.BBIProjetNavNext.LargeGlyph = CType(resources.GetObject("BBIProjetNavNext.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjetNavNext.Name = "BBIProjetNavNext"
        '
        'BBIProjetNavRefresh
        '
        resources.ApplyResources(Me.BBIProjetNavRefresh, "BBIProjetNavRefresh")
        Me.BBIProjetNavRefresh.Id = 375
        Me.BBIProjetNavRefresh.LargeGlyph = CType(resources.GetObject("BBIProjetNavRefresh.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjetNavRefresh.Name = "BBIProjetNavRefresh"
        '
        'RPSite
        '
        Me.RPSite.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RPGProjectHome, Me.RPGProjectPages, Me.RPGProjectManagement, Me.RPGProjectPublication, Me.RPGProjectNav})
        Me.RPSite.Name = "RPSite"
        resources.ApplyResources(Me.RPSite, "RPSite")
        '
        'RPGProjectHome
        '
        Me.RPGProjectHome.ItemLinks.Add(Me.BBIProjectHomeNew)
        Me.RPGProjectHome.ItemLinks.Add(Me.BBIProjectHomeOpen)
        Me.RPGProjectHome.ItemLinks.Add(Me.BBIProjectHomeClose)
        Me.RPGProjectHome.ItemLinks.Add(Me.BBIProjectHomeImport)
        Me.RPGProjectHome.Name = "RPGProjectHome"
        Me.RPGProjectHome.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGProjectHome, "RPGProjectHome")
        '
        'RPGProjectPages
        '
        Me.RPGProjectPages.ItemLinks.Add(Me.BBIProjectPagesNew)
        Me.RPGProjectPages.ItemLinks.Add(Me.BBIProjectPagesSaveAll)
        Me.RPGProjectPages.ItemLinks.Add(Me.BBIProjectPagesCloseAll)
        Me.RPGProjectPages.Name = "RPGProjectPages"
        Me.RPGProjectPages.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGProjectPages, "RPGProjectPages")
        Me.RPGProjectPages.Visible = False
        '
        'RPGProjectManagement
        '
        Me.RPGProjectManagement.ItemLinks.Add(Me.BBIProjectPagesPreference)
        Me.RPGProjectManagement.ItemLinks.Add(Me.BBIProjectPagesRessources)
        Me.RPGProjectManagement.ItemLinks.Add(Me.BBIProjectPagesHtaccess)
        Me.RPGProjectManagement.ItemLinks.Add(Me.BBIProjectFavIcon)
        Me.RPGProjectManagement.ItemLinks.Add(Me.BBIProjectPagesTrash)
        Me.RPGProjectManagement.Name = "RPGProjectManagement"
        Me.RPGProjectManagement.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGProjectManagement, "RPGProjectManagement")
        Me.RPGProjectManagement.Visible = False
        '
        'RPGProjectPublication
        '
        Me.RPGProjectPublication.ItemLinks.Add(Me.BBIProjectPublicationFtp)
        Me.RPGProjectPublication.ItemLinks.Add(Me.BBIProjetLocalPublication)
        Me.RPGProjectPublication.Name = "RPGProjectPublication"
        Me.RPGProjectPublication.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGProjectPublication, "RPGProjectPublication")
        Me.RPGProjectPublication.Visible = False
        '
        'RPGProjectNav
        '
        Me.RPGProjectNav.AllowMinimize = False
        Me.RPGProjectNav.AllowTextClipping = False
        Me.RPGProjectNav.ItemLinks.Add(Me.BBIProjetNavBack)
        Me.RPGProjectNav.ItemLinks.Add(Me.BBIProjetNavNext)
        Me.RPGProjectNav.ItemLinks.Add(Me.BBIProjetNavRefresh)
        Me.RPGProjectNav.Name = "RPGProjectNav"
        Me.RPGProjectNav.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGProjectNav, "RPGProjectNav")
        Me.RPGProjectNav.Visible = False
        '
        'RPPage
        '
        Me.RPPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RPGPageClipboard, Me.RPGPageDocument, Me.RPGPageTemplate, Me.RPGPageManagement, Me.RPGPagePublication})
        Me.RPPage.Name = "RPPage"
        resources.ApplyResources(Me.RPPage, "RPPage")
        Me.RPPage.Visible = False
        '
        'RPGPageClipboard
        '
        Me.RPGPageClipboard.AllowTextClipping = False
        Me.RPGPageClipboard.ItemLinks.Add(Me.BBIPageClipboardPaste)
        Me.RPGPageClipboard.Name = "RPGPageClipboard"
        Me.RPGPageClipboard.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGPageClipboard, "RPGPageClipboard")
        '
        'RPGPageDocument
        '
        Me.RPGPageDocument.AllowTextClipping = False
        Me.RPGPageDocument.ItemLinks.Add(Me.BBIPageDocumentSave)
        Me.RPGPageDocument.ItemLinks.Add(Me.BBIPageManagementReferencement)
        Me.RPGPageDocument.ItemLinks.Add(Me.BBIDuplicateToTemplate)
        Me.RPGPageDocument.ItemLinks.Add(Me.BBIPageDocumentRefresh)
        Me.RPGPageDocument.ItemLinks.Add(Me.BBIPageDocumentZoom)
        Me.RPGPageDocument.Name = "RPGPageDocument"
        Me.RPGPageDocument.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGPageDocument, "RPGPageDocument")
        '
        'RPGPageTemplate
        '
        Me.RPGPageTemplate.AllowTextClipping = False
        Me.RPGPageTemplate.ItemLinks.Add(Me.BBIPageTemplateOpen)
        Me.RPGPageTemplate.Name = "RPGPageTemplate"
        Me.RPGPageTemplate.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGPageTemplate, "RPGPageTemplate")
        '
        'RPGPageManagement
        '
        Me.RPGPageManagement.AllowTextClipping = False
        Me.RPGPageManagement.ItemLinks.Add(Me.BSIPageManagementStyles)
        Me.RPGPageManagement.ItemLinks.Add(Me.BBIPageManagementLanguage)
        Me.RPGPageManagement.ItemLinks.Add(Me.BBIPageManagementServerScripts)
        Me.RPGPageManagement.ItemLinks.Add(Me.BBIPageManagementSecurityAdd)
        Me.RPGPageManagement.ItemLinks.Add(Me.BBIPageManagementSecurityDelete)
        Me.RPGPageManagement.Name = "RPGPageManagement"
        Me.RPGPageManagement.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGPageManagement, "RPGPageManagement")
        '
        'RPGPagePublication
        '
        Me.RPGPagePublication.AllowTextClipping = False
        Me.RPGPagePublication.ItemLinks.Add(Me.BBIPagePublicationPrevisu)
        Me.RPGPagePublication.ItemLinks.Add(Me.BBIPagePublicationFtp)
        Me.RPGPagePublication.Name = "RPGPagePublication"
        Me.RPGPagePublication.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGPagePublication, "RPGPagePublication")
        '
        'RPSelection
        '
        Me.RPSelection.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RPGElementClipboard, Me.RPGSelectionElement, Me.RPGSelectionZindex, Me.RPGSelectionAlign})
        Me.RPSelection.Name = "RPSelection"
        resources.ApplyResources(Me.RPSelection, "RPSelection")
        Me.RPSelection.Visible = False
        '
        'RPGElementClipboard
        '
        Me.RPGElementClipboard.AllowTextClipping = False
        Me.RPGElementClipboard.ItemLinks.Add(Me.BBIElementClipboardCopy)
        Me.RPGElementClipboard.ItemLinks.Add(Me.BBIElementClipboardCut)
        Me.RPGElementClipboard.ItemLinks.Add(Me.BBIElementClipboardPaste)
        Me.RPGElementClipboard.Name = "RPGElementClipboard"
        Me.RPGElementClipboard.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGElementClipboard, "RPGElementClipboard")
        '
        'RPGSelectionElement
        '
        Me.RPGSelectionElement.AllowTextClipping = False
        Me.RPGSelectionElement.ItemLinks.Add(Me.BBISelectionElementLock)
        Me.RPGSelectionElement.ItemLinks.Add(Me.BBISelectionElementDuplicate)
        Me.RPGSelectionElement.ItemLinks.Add(Me.BBISelectionElementDelete)
        Me.RPGSelectionElement.Name = "RPGSelectionElement"
        Me.RPGSelectionElement.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGSelectionElement, "RPGSelectionElement")
        '
        'RPGSelectionZindex
        '
        Me.RPGSelectionZindex.AllowTextClipping = False
        Me.RPGSelectionZindex.ItemLinks.Add(Me.BBISelectionSupFirst)
        Me.RPGSelectionZindex.ItemLinks.Add(Me.BBISelectionSupOver)
        Me.RPGSelectionZindex.ItemLinks.Add(Me.BBISelectionSupLast)
        Me.RPGSelectionZindex.ItemLinks.Add(Me.BBISelectionSupUnder)
        Me.RPGSelectionZindex.Name = "RPGSelectionZindex"
        Me.RPGSelectionZindex.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGSelectionZindex, "RPGSelectionZindex")
        '
        'RPGSelectionAlign
        '
        Me.RPGSelectionAlign.AllowTextClipping = False
        Me.RPGSelectionAlign.ItemLinks.Add(Me.BBGSelectAlign1)
        Me.RPGSelectionAlign.ItemLinks.Add(Me.BBGSelectAlign2)
        Me.RPGSelectionAlign.ItemLinks.Add(Me.BBGSelectAlign3)
        Me.RPGSelectionAlign.Name = "RPGSelectionAlign"
        Me.RPGSelectionAlign.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGSelectionAlign, "RPGSelectionAlign")
        '
        'RPStyles
        '
        Me.RPStyles.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RPGElementModels, Me.RPGElementZonesStyles, Me.RPGElementFont, Me.RPGElementLink, Me.RPGElementBackground, Me.RPGElementBorder, Me.RPGElementSpacing, Me.RPGElementAdvanced})
        Me.RPStyles.Name = "RPStyles"
        resources.ApplyResources(Me.RPStyles, "RPStyles")
        Me.RPStyles.Visible = False
        '
        'RPGElementModels
        '
        Me.RPGElementModels.AllowTextClipping = False
        Me.RPGElementModels.ItemLinks.Add(Me.BBIElementModels)
        Me.RPGElementModels.Name = "RPGElementModels"
        Me.RPGElementModels.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGElementModels, "RPGElementModels")
        '
        'RPGElementZonesStyles
        '
        Me.RPGElementZonesStyles.AllowTextClipping = False
        Me.RPGElementZonesStyles.ItemLinks.Add(Me.BBIElementZonesStyles)
        Me.RPGElementZonesStyles.ItemLinks.Add(Me.BBIElementZonesStylesState)
        Me.RPGElementZonesStyles.ItemLinks.Add(Me.BarStaticItem2)
        Me.RPGElementZonesStyles.ItemLinks.Add(Me.BarButtonItem1)
        Me.RPGElementZonesStyles.Name = "RPGElementZonesStyles"
        Me.RPGElementZonesStyles.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGElementZonesStyles, "RPGElementZonesStyles")
        '
        'RPGElementFont
        '
        Me.RPGElementFont.AllowTextClipping = False
        Me.RPGElementFont.ItemLinks.Add(Me.BBGElementFont)
        Me.RPGElementFont.ItemLinks.Add(Me.BBGElementFontStyle)
        Me.RPGElementFont.ItemLinks.Add(Me.BBGElementFontAlign)
        Me.RPGElementFont.ItemLinks.Add(Me.BBGElementFontTools)
        Me.RPGElementFont.Name = "RPGElementFont"
        Me.RPGElementFont.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGElementFont, "RPGElementFont")
        '
        'RPGElementLink
        '
        Me.RPGElementLink.AllowTextClipping = False
        Me.RPGElementLink.ItemLinks.Add(Me.BBIElementLinkStyles, False, "CONVERTIR EN CALQUE", "CONVERTIR EN CALQUE", True)
        Me.RPGElementLink.ItemLinks.Add(Me.BBIElementLinkUpdate, False, "CONVERTIR EN CALQUE", "CONVERTIR EN CALQUE", True)
        Me.RPGElementLink.ItemLinks.Add(Me.BBIElementLinkDelete, False, "CONVERTIR EN CALQUE", "CONVERTIR EN CALQUE", True)
        Me.RPGElementLink.Name = "RPGElementLink"
        Me.RPGElementLink.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGElementLink, "RPGElementLink")
        '
        'RPGElementBackground
        '
        Me.RPGElementBackground.AllowTextClipping = False
        Me.RPGElementBackground.ItemLinks.Add(Me.BBIElementBackgroundImage)
        Me.RPGElementBackground.ItemLinks.Add(Me.BBIElementBackgroundColor)
        Me.RPGElementBackground.ItemLinks.Add(Me.BBIElementBackgroundRepeat)
        Me.RPGElementBackground.Name = "RPGElementBackground"
        Me.RPGElementBackground.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGElementBackground, "RPGElementBackground")
        '
        'RPGElementBorder
        '
        Me.RPGElementBorder.AllowTextClipping = False
        Me.RPGElementBorder.ItemLinks.Add(Me.BBIElementBorderStyle)
        Me.RPGElementBorder.ItemLinks.Add(Me.BBIElementBorderSize)
        Me.RPGElementBorder.ItemLinks.Add(Me.BBIElementBorderColor)
        Me.RPGElementBorder.Name = "RPGElementBorder"
        Me.RPGElementBorder.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGElementBorder, "RPGElementBorder")
        '
        'RPGElementSpacing
        '
        Me.RPGElementSpacing.AllowTextClipping = False
        Me.RPGElementSpacing.ItemLinks.Add(Me.BBIElementSpacingMargin)
        Me.RPGElementSpacing.ItemLinks.Add(Me.BBIElementSpacingPadding)
        Me.RPGElementSpacing.Name = "RPGElementSpacing"
        Me.RPGElementSpacing.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGElementSpacing, "RPGElementSpacing")
        '
        'RPGElementAdvanced
        '
        Me.RPGElementAdvanced.AllowTextClipping = False
        Me.RPGElementAdvanced.ItemLinks.Add(Me.BBIElementAdvencedOpen)
        Me.RPGElementAdvanced.ItemLinks.Add(Me.BBIElementAdvencedSaveModel)
        Me.RPGElementAdvanced.ItemLinks.Add(Me.BSIElementAdvencedTools)
        Me.RPGElementAdvanced.Name = "RPGElementAdvanced"
        Me.RPGElementAdvanced.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGElementAdvanced, "RPGElementAdvanced")
        '
        'RepositoryItemFTPProgressBar1
        '
        Me.RepositoryItemFTPProgressBar1.Name = "RepositoryItemFTPProgressBar1"
        Me.RepositoryItemFTPProgressBar1.ShowTitle = True
        Me.RepositoryItemFTPProgressBar1.Step = 50
        Me.RepositoryItemFTPProgressBar1.UseParentBackground = True
        '
        'PMFontSizeBEISizeEditor
        '
        resources.ApplyResources(Me.PMFontSizeBEISizeEditor, "PMFontSizeBEISizeEditor")
        Me.PMFontSizeBEISizeEditor.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.PMFontSizeBEISizeEditor.IsFloatValue = False
        Me.PMFontSizeBEISizeEditor.Mask.EditMask = resources.GetString("PMFontSizeBEISizeEditor.Mask.EditMask")
        Me.PMFontSizeBEISizeEditor.Name = "PMFontSizeBEISizeEditor"
        Me.PMFontSizeBEISizeEditor.UseParentBackground = True
        '
        'RepositoryItemRichEditStyleEdit1
        '
        resources.ApplyResources(Me.RepositoryItemRichEditStyleEdit1, "RepositoryItemRichEditStyleEdit1")
        Me.RepositoryItemRichEditStyleEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemRichEditStyleEdit1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemRichEditStyleEdit1.Control = Nothing
        Me.RepositoryItemRichEditStyleEdit1.Name = "RepositoryItemRichEditStyleEdit1"
        Me.RepositoryItemRichEditStyleEdit1.UseParentBackground = True
        '
        'RepositoryItemFontEdit1
        '
        resources.ApplyResources(Me.RepositoryItemFontEdit1, "RepositoryItemFontEdit1")
        Me.RepositoryItemFontEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemFontEdit1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemFontEdit1.Name = "RepositoryItemFontEdit1"
        Me.RepositoryItemFontEdit1.UseParentBackground = True
        '
        'RepositoryItemRichEditFontSizeEdit1
        '
        resources.ApplyResources(Me.RepositoryItemRichEditFontSizeEdit1, "RepositoryItemRichEditFontSizeEdit1")
        Me.RepositoryItemRichEditFontSizeEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemRichEditFontSizeEdit1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemRichEditFontSizeEdit1.Control = Nothing
        Me.RepositoryItemRichEditFontSizeEdit1.Name = "RepositoryItemRichEditFontSizeEdit1"
        Me.RepositoryItemRichEditFontSizeEdit1.UseParentBackground = True
        '
        'RepositoryItemTextEdit2
        '
        resources.ApplyResources(Me.RepositoryItemTextEdit2, "RepositoryItemTextEdit2")
        Me.RepositoryItemTextEdit2.Name = "RepositoryItemTextEdit2"
        Me.RepositoryItemTextEdit2.UseParentBackground = True
        '
        'ToolTipControllerRibbon
        '
        Me.ToolTipControllerRibbon.AutoPopDelay = 10000
        '
        'DockManager
        '
        Me.DockManager.Form = Me
        Me.DockManager.HiddenPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.DockPanelDebugJS, Me.PanelContainerSelect, Me.DockPanelSite})
        Me.DockManager.SerializationOptions.RestoreDockPanelsText = False
        Me.DockManager.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "System.Windows.Forms.StatusBar", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl"})
        '
        'DockPanelDebugJS
        '
        Me.DockPanelDebugJS.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.DockPanelDebugJS.Appearance.Options.UseBackColor = True
        Me.DockPanelDebugJS.Controls.Add(Me.ControlContainer2)
        Me.DockPanelDebugJS.Dock = DevExpress.XtraBars.Docking.DockingStyle.Bottom
        Me.DockPanelDebugJS.FloatVertical = True
        Me.DockPanelDebugJS.ID = New System.Guid("6ddd3357-c633-4a9b-9b7c-5ba0a4ab8a01")
        resources.ApplyResources(Me.DockPanelDebugJS, "DockPanelDebugJS")
        Me.DockPanelDebugJS.Name = "DockPanelDebugJS"
        Me.DockPanelDebugJS.OriginalSize = New System.Drawing.Size(200, 128)
        Me.DockPanelDebugJS.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Bottom
        Me.DockPanelDebugJS.SavedIndex = 0
        Me.DockPanelDebugJS.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
        '
        'ControlContainer2
        '
        Me.ControlContainer2.Controls.Add(Me.CtlDebugJS)
        resources.ApplyResources(Me.ControlContainer2, "ControlContainer2")
        Me.ControlContainer2.Name = "ControlContainer2"
        '
        'CtlDebugJS
        '
        resources.ApplyResources(Me.CtlDebugJS, "CtlDebugJS")
        Me.CtlDebugJS.Name = "CtlDebugJS"
        '
        'PanelContainerSelect
        '
        Me.PanelContainerSelect.ActiveChild = Me.DockPaneElements
        Me.PanelContainerSelect.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.PanelContainerSelect.Appearance.Options.UseBackColor = True
        Me.PanelContainerSelect.Controls.Add(Me.DockPaneElements)
        Me.PanelContainerSelect.Controls.Add(Me.DockPanelProperty)
        Me.PanelContainerSelect.Controls.Add(Me.DockPanelStyles)
        Me.PanelContainerSelect.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right
        Me.PanelContainerSelect.ID = New System.Guid("34933663-9b09-44da-a6cb-b40f0a76483f")
        resources.ApplyResources(Me.PanelContainerSelect, "PanelContainerSelect")
        Me.PanelContainerSelect.Name = "PanelContainerSelect"
        Me.PanelContainerSelect.OriginalSize = New System.Drawing.Size(255, 200)
        Me.PanelContainerSelect.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Right
        Me.PanelContainerSelect.SavedIndex = 0
        Me.PanelContainerSelect.Tabbed = True
        Me.PanelContainerSelect.TabsPosition = DevExpress.XtraBars.Docking.TabsPosition.Bottom
        Me.PanelContainerSelect.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
        '
        'DockPaneElements
        '
        Me.DockPaneElements.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.DockPaneElements.Appearance.Options.UseBackColor = True
        Me.DockPaneElements.Controls.Add(Me.DockPanel1_Container)
        Me.DockPaneElements.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPaneElements.FloatSize = New System.Drawing.Size(249, 365)
        Me.DockPaneElements.FloatVertical = True
        Me.DockPaneElements.ID = New System.Guid("ecb4e61e-c630-4426-b497-de9311b85b91")
        resources.ApplyResources(Me.DockPaneElements, "DockPaneElements")
        Me.DockPaneElements.Name = "DockPaneElements"
        Me.DockPaneElements.Options.ShowCloseButton = False
        Me.DockPaneElements.Options.ShowMaximizeButton = False
        Me.DockPaneElements.OriginalSize = New System.Drawing.Size(249, 409)
        '
        'DockPanel1_Container
        '
        Me.DockPanel1_Container.Controls.Add(Me.CtlToolsBox)
        resources.ApplyResources(Me.DockPanel1_Container, "DockPanel1_Container")
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        '
        'CtlToolsBox
        '
        resources.ApplyResources(Me.CtlToolsBox, "CtlToolsBox")
        Me.CtlToolsBox.Name = "CtlToolsBox"
        '
        'DockPanelProperty
        '
        Me.DockPanelProperty.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.DockPanelProperty.Appearance.Options.UseBackColor = True
        Me.DockPanelProperty.Controls.Add(Me.DockPanel3_Container)
        Me.DockPanelProperty.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPanelProperty.FloatVertical = True
        Me.DockPanelProperty.ID = New System.Guid("ca12813e-6313-4f61-84df-d1d984d59de6")
        resources.ApplyResources(Me.DockPanelProperty, "DockPanelProperty")
        Me.DockPanelProperty.Name = "DockPanelProperty"
        Me.DockPanelProperty.Options.ShowCloseButton = False
        Me.DockPanelProperty.Options.ShowMaximizeButton = False
        Me.DockPanelProperty.OriginalSize = New System.Drawing.Size(249, 409)
        '
        'DockPanel3_Container
        '
        Me.DockPanel3_Container.Controls.Add(Me.CtlProperty)
        resources.ApplyResources(Me.DockPanel3_Container, "DockPanel3_Container")
        Me.DockPanel3_Container.Name = "DockPanel3_Container"
        '
        'CtlProperty
        '
        Me.CtlProperty.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.CtlProperty.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me.CtlProperty, "CtlProperty")
        Me.CtlProperty.Name = "CtlProperty"
        '
        'DockPanelStyles
        '
        Me.DockPanelStyles.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.DockPanelStyles.Appearance.Options.UseBackColor = True
        Me.DockPanelStyles.Controls.Add(Me.ControlContainer1)
        Me.DockPanelStyles.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPanelStyles.FloatSize = New System.Drawing.Size(195, 243)
        Me.DockPanelStyles.FloatVertical = True
        Me.DockPanelStyles.ID = New System.Guid("67fb9bb0-387b-4600-9e89-80b4951ab97a")
        resources.ApplyResources(Me.DockPanelStyles, "DockPanelStyles")
        Me.DockPanelStyles.Name = "DockPanelStyles"
        Me.DockPanelStyles.Options.ShowCloseButton = False
        Me.DockPanelStyles.Options.ShowMaximizeButton = False
        Me.DockPanelStyles.OriginalSize = New System.Drawing.Size(249, 409)
        '
        'ControlContainer1
        '
        Me.ControlContainer1.Controls.Add(Me.CtlStyles)
        resources.ApplyResources(Me.ControlContainer1, "ControlContainer1")
        Me.ControlContainer1.Name = "ControlContainer1"
        '
        'CtlStyles
        '
        Me.CtlStyles.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.CtlStyles.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me.CtlStyles, "CtlStyles")
        Me.CtlStyles.Name = "CtlStyles"
        '
        'DockPanelSite
        '
        Me.DockPanelSite.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.DockPanelSite.Appearance.Options.UseBackColor = True
        Me.DockPanelSite.Controls.Add(Me.DockPanel2_Container)
        Me.DockPanelSite.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.DockPanelSite.ID = New System.Guid("4ed95dd6-51fd-44d4-a244-f7d85a2d39c3")
        resources.ApplyResources(Me.DockPanelSite, "DockPanelSite")
        Me.DockPanelSite.Name = "DockPanelSite"
        Me.DockPanelSite.Options.ShowCloseButton = False
        Me.DockPanelSite.Options.ShowMaximizeButton = False
        Me.DockPanelSite.OriginalSize = New System.Drawing.Size(155, 200)
        Me.DockPanelSite.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.DockPanelSite.SavedIndex = 0
        Me.DockPanelSite.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
        '
        'DockPanel2_Container
        '
        Me.DockPanel2_Container.Controls.Add(Me.CtldXSiteMap)
        resources.ApplyResources(Me.DockPanel2_Container, "DockPanel2_Container")
        Me.DockPanel2_Container.Name = "DockPanel2_Container"
        '
        'CtldXSiteMap
        '
        resources.ApplyResources(Me.CtldXSiteMap, "CtldXSiteMap")
        Me.CtldXSiteMap.Name = "CtldXSiteMap"
        Me.CtldXSiteMap.SelectedNode = Nothing
        '
        'XtraTabbedMdiManager
        '
        Me.XtraTabbedMdiManager.ClosePageButtonShowMode = DevExpress.XtraTab.ClosePageButtonShowMode.InActiveTabPageAndTabControlHeader
        Me.XtraTabbedMdiManager.MdiParent = Me
        '
        'BarEditItem4
        '
        Me.BarEditItem4.CategoryGuid = New System.Guid("d33f56ca-f660-430d-a413-91d2cf50805e")
        Me.BarEditItem4.Edit = Me.RepositoryItemFTPProgressBar1
        Me.BarEditItem4.EditHeight = 10
        Me.BarEditItem4.Id = 30
        Me.BarEditItem4.Name = "BarEditItem4"
        resources.ApplyResources(Me.BarEditItem4, "BarEditItem4")
        '
        'BarEditItem5
        '
        resources.ApplyResources(Me.BarEditItem5, "BarEditItem5")
        Me.BarEditItem5.CategoryGuid = New System.Guid("d33f56ca-f660-430d-a413-91d2cf50805e")
        Me.BarEditItem5.Edit = Me.RepositoryItemFTPProgressBar1
        Me.BarEditItem5.EditHeight = 10
        Me.BarEditItem5.Id = 30
        Me.BarEditItem5.Name = "BarEditItem5"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarStaticItem1.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.BarStaticItem1, "BarStaticItem1")
        Me.BarStaticItem1.CategoryGuid = New System.Guid("d33f56ca-f660-430d-a413-91d2cf50805e")
        Me.BarStaticItem1.Id = 33
        Me.BarStaticItem1.Name = "BarStaticItem1"
        Me.BarStaticItem1.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        resources.ApplyResources(Me.RibbonPageGroup1, "RibbonPageGroup1")
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        resources.ApplyResources(Me.RibbonPageGroup2, "RibbonPageGroup2")
        '
        'BarButtonGroup4
        '
        resources.ApplyResources(Me.BarButtonGroup4, "BarButtonGroup4")
        Me.BarButtonGroup4.Id = 0
        Me.BarButtonGroup4.ItemLinks.Add(Me.BBIElementFontName)
        Me.BarButtonGroup4.ItemLinks.Add(Me.BBIElementFontColor)
        Me.BarButtonGroup4.Name = "BarButtonGroup4"
        '
        'TimerStart
        '
        Me.TimerStart.Interval = 1
        '
        'ThumbnailPageWatcher
        '
        Me.ThumbnailPageWatcher.EnableRaisingEvents = True
        Me.ThumbnailPageWatcher.SynchronizingObject = Me
        '
        'BarButtonItem3
        '
        resources.ApplyResources(Me.BarButtonItem3, "BarButtonItem3")
        Me.BarButtonItem3.Glyph = CType(resources.GetObject("BarButtonItem3.Glyph"), System.Drawing.Image)
        Me.BarButtonItem3.Id = 303
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'TimerError
        '
        Me.TimerError.Enabled = True
        Me.TimerError.Interval = 1000
        '
        'FrmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RibbonControl)
        Me.IsMdiContainer = True
        Me.Name = "FrmMain"
        Me.Ribbon = Me.RibbonControl
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ApplicationMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GDDFont, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GDDFontBEINameEditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GDDColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GDDColorBEIColorEditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMLanguage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMBorderSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMBorderSizeBEISizeEditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMBorderStyle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMBackRepeat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMStylesZones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GDDModels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMStylesZonesStates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMListServerScripts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemFTPProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMFontSizeBEISizeEditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRichEditStyleEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemFontEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRichEditFontSizeEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DockManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanelDebugJS.ResumeLayout(False)
        Me.ControlContainer2.ResumeLayout(False)
        Me.ControlContainer2.PerformLayout()
        Me.PanelContainerSelect.ResumeLayout(False)
        Me.DockPaneElements.ResumeLayout(False)
        Me.DockPanel1_Container.ResumeLayout(False)
        Me.DockPanelProperty.ResumeLayout(False)
        Me.DockPanel3_Container.ResumeLayout(False)
        Me.DockPanelStyles.ResumeLayout(False)
        Me.ControlContainer1.ResumeLayout(False)
        Me.DockPanelSite.ResumeLayout(False)
        Me.DockPanel2_Container.ResumeLayout(False)
        CType(Me.XtraTabbedMdiManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ThumbnailPageWatcher, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
