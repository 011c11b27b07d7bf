Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlSiteMap
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlSiteMap))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem1 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem7 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem6 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem2 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem8 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip5 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem4 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip6 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem5 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip7 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem9 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem7 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip8 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem10 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip9 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem13 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem10 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip10 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem11 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem8 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip11 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem12 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem9 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.TreeListSiteMap = New DevExpress.XtraTreeList.TreeList()
        Me.ObjectName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.Extension = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.CreationDate = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.UpdateDate = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TeamWorkInfo = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IsLock = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.UserLocking = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.DateLocking = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.ObjectSize = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TypeNode = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.Serial = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.ContextMenuStripTreeView = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSM_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_NewRessource = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_NewFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_NewFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_AddTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_open = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_SaveAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_Rename = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSM_Clone = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_duplicateToTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_DuplicateToPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSM_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_Close = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_ProjectClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMWebPageSecure = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMWebPageUnSecure = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparatorWebPageSecure = New System.Windows.Forms.ToolStripSeparator()
        Me.TSM_Properties = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_ProjectProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSS_TeamWorkOption = New System.Windows.Forms.ToolStripSeparator()
        Me.TSM_Import = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_UnBlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_CancelExtract = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImColl_locked = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ImColl_notLocked = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.BarTreeView = New DevExpress.XtraBars.Bar()
        Me.BarBtn_Refresh = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubAdd = New DevExpress.XtraBars.BarSubItem()
        Me.BarBtnItem_addFile = New DevExpress.XtraBars.BarButtonItem()
        Me.BarBtnItem_addFolder = New DevExpress.XtraBars.BarButtonItem()
        Me.BarBtnItem_addRessource = New DevExpress.XtraBars.BarButtonItem()
        Me.BarBtnItem_Template = New DevExpress.XtraBars.BarButtonItem()
        Me.BarBtn_Delete = New DevExpress.XtraBars.BarButtonItem()
        Me.BarBtn_MEL = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubDuplicate = New DevExpress.XtraBars.BarSubItem()
        Me.BBIDuplicate = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIDuplicateToTemplate = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIDuplicateToPage = New DevExpress.XtraBars.BarButtonItem()
        Me.BarAndDockingController1 = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.BarBtn_DuplicateToTemplate = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.TreeListSiteMap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripTreeView.SuspendLayout()
        CType(Me.ImColl_locked, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImColl_notLocked, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeListSiteMap
        '
        Me.TreeListSiteMap.AllowDrop = True
        Me.TreeListSiteMap.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.ObjectName, Me.Extension, Me.CreationDate, Me.UpdateDate, Me.TeamWorkInfo, Me.IsLock, Me.UserLocking, Me.DateLocking, Me.ObjectSize, Me.TypeNode, Me.Serial})
        Me.TreeListSiteMap.ContextMenuStrip = Me.ContextMenuStripTreeView
        resources.ApplyResources(Me.TreeListSiteMap, "TreeListSiteMap")
        Me.TreeListSiteMap.DragNodesMode = DevExpress.XtraTreeList.TreeListDragNodesMode.Single
        Me.TreeListSiteMap.Name = "TreeListSiteMap"
        Me.TreeListSiteMap.OptionsBehavior.DragNodes = True
        Me.TreeListSiteMap.OptionsBehavior.ImmediateEditor = False
        Me.TreeListSiteMap.OptionsBehavior.SmartMouseHover = False
        Me.TreeListSiteMap.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.TreeListSiteMap.OptionsView.ShowColumns = False
        Me.TreeListSiteMap.OptionsView.ShowHorzLines = False
        Me.TreeListSiteMap.OptionsView.ShowIndicator = False
        Me.TreeListSiteMap.OptionsView.ShowVertLines = False
        Me.TreeListSiteMap.SelectImageList = Me.ImColl_locked
        Me.TreeListSiteMap.StateImageList = Me.ImColl_notLocked
        Me.TreeListSiteMap.ToolTipController = Me.ToolTipController1
        Me.TreeListSiteMap.TreeLevelWidth = 12
        Me.TreeListSiteMap.TreeLineStyle = DevExpress.XtraTreeList.LineStyle.DotDash
        '
        'ObjectName
        '
        resources.ApplyResources(Me.ObjectName, "ObjectName")
        Me.ObjectName.FieldName = "ObjectName"
        Me.ObjectName.Name = "ObjectName"
        '
        'Extension
        '
        resources.ApplyResources(Me.Extension, "Extension")
        Me.Extension.FieldName = "Extension"
        Me.Extension.Name = "Extension"
        '
        'CreationDate
        '
        resources.ApplyResources(Me.CreationDate, "CreationDate")
        Me.CreationDate.FieldName = "CreationDate"
        Me.CreationDate.Name = "CreationDate"
        '
        'UpdateDate
        '
        resources.ApplyResources(Me.UpdateDate, "UpdateDate")
        Me.UpdateDate.FieldName = "UpdateDate"
        Me.UpdateDate.Name = "UpdateDate"
        '
        'TeamWorkInfo
        '
        resources.ApplyResources(Me.TeamWorkInfo, "TeamWorkInfo")
        Me.TeamWorkInfo.FieldName = "TeamWorkInfo"
        Me.TeamWorkInfo.Name = "TeamWorkInfo"
        '
        'IsLock
        '
        resources.ApplyResources(Me.IsLock, "IsLock")
        Me.IsLock.FieldName = "IsLock"
        Me.IsLock.Name = "IsLock"
        '
        'UserLocking
        '
        resources.ApplyResources(Me.UserLocking, "UserLocking")
        Me.UserLocking.FieldName = "UserLocking"
        Me.UserLocking.Name = "UserLocking"
        '
        'DateLocking
        '
        resources.ApplyResources(Me.DateLocking, "DateLocking")
        Me.DateLocking.FieldName = "DateLocking"
        Me.DateLocking.Name = "DateLocking"
        '
        'ObjectSize
        '
        resources.ApplyResources(Me.ObjectSize, "ObjectSize")
        Me.ObjectSize.FieldName = "ObjectSize"
        Me.ObjectSize.Name = "ObjectSize"
        '
        'TypeNode
        '
        resources.ApplyResources(Me.TypeNode, "TypeNode")
        Me.TypeNode.FieldName = "TypeNode"
        Me.TypeNode.Name = "TypeNode"
        '
        'Serial
        '
        resources.ApplyResources(Me.Serial, "Serial")
        Me.Serial.FieldName = "Serial"
        Me.Serial.Name = "Serial"
        '
        'ContextMenuStripTreeView
        '
        Me.ContextMenuStripTreeView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM_New, Me.TSM_AddTemplate, Me.TSM_open, Me.TSM_Save, Me.TSM_SaveAll, Me.TSM_Rename, Me.ToolStripSeparator1, Me.TSM_Clone, Me.TSM_duplicateToTemplate, Me.TSM_DuplicateToPage, Me.ToolStripSeparator2, Me.TSM_Delete, Me.TSM_Close, Me.TSM_ProjectClose, Me.ToolStripSeparator3, Me.TSMWebPageSecure, Me.TSMWebPageUnSecure, Me.ToolStripSeparatorWebPageSecure, Me.TSM_Properties, Me.TSM_ProjectProperties, Me.TSS_TeamWorkOption, Me.TSM_Import, Me.TSM_UnBlock, Me.TSM_CancelExtract})
        Me.ContextMenuStripTreeView.Name = "ContextMenuStripTreeView"
        Me.ContextMenuStripTreeView.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        resources.ApplyResources(Me.ContextMenuStripTreeView, "ContextMenuStripTreeView")
        '
        'TSM_New
        '
        Me.TSM_New.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM_NewRessource, Me.TSM_NewFile, Me.TSM_NewFolder})
        resources.ApplyResources(Me.TSM_New, "TSM_New")
        Me.TSM_New.Name = "TSM_New"
        '
        'TSM_NewRessource
        '
        resources.ApplyResources(Me.TSM_NewRessource, "TSM_NewRessource")
        Me.TSM_NewRessource.Name = "TSM_NewRessource"
        '
        'TSM_NewFile
        '
        resources.ApplyResources(Me.TSM_NewFile, "TSM_NewFile")
        Me.TSM_NewFile.Name = "TSM_NewFile"
        '
        'TSM_NewFolder
        '
        resources.ApplyResources(Me.TSM_NewFolder, "TSM_NewFolder")
        Me.TSM_NewFolder.Name = "TSM_NewFolder"
        '
        'TSM_AddTemplate
        '
        resources.ApplyResources(Me.TSM_AddTemplate, "TSM_AddTemplate")
        Me.TSM_AddTemplate.Name = "TSM_AddTemplate"
        '
        'TSM_open
        '
        Me.TSM_open.Name = "TSM_open"
        resources.ApplyResources(Me.TSM_open, "TSM_open")
        '
        'TSM_Save
        '
        resources.ApplyResources(Me.TSM_Save, "TSM_Save")
        Me.TSM_Save.Name = "TSM_Save"
        '
        'TSM_SaveAll
        '
        resources.ApplyResources(Me.TSM_SaveAll, "TSM_SaveAll")
        Me.TSM_SaveAll.Name = "TSM_SaveAll"
        '
        'TSM_Rename
        '
        Me.TSM_Rename.Name = "TSM_Rename"
        resources.ApplyResources(Me.TSM_Rename, "TSM_Rename")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'TSM_Clone
        '
        resources.ApplyResources(Me.TSM_Clone, "TSM_Clone")
        Me.TSM_Clone.Name = "TSM_Clone"
        '
        'TSM_duplicateToTemplate
        '
        resources.ApplyResources(Me.TSM_duplicateToTemplate, "TSM_duplicateToTemplate")
        Me.TSM_duplicateToTemplate.Name = "TSM_duplicateToTemplate"
        '
        'TSM_DuplicateToPage
        '
        Me.TSM_DuplicateToPage.Name = "TSM_DuplicateToPage"
        resources.ApplyResources(Me.TSM_DuplicateToPage, "TSM_DuplicateToPage")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'TSM_Delete
        '
        resources.ApplyResources(Me.TSM_Delete, "TSM_Delete")
        Me.TSM_Delete.Name = "TSM_Delete"
        '
        'TSM_Close
        '
        Me.TSM_Close.Name = "TSM_Close"
        resources.ApplyResources(Me.TSM_Close, "TSM_Close")
        '
        'TSM_ProjectClose
        '
        Me.TSM_ProjectClose.Name = "TSM_ProjectClose"
        resources.ApplyResources(Me.TSM_ProjectClose, "TSM_ProjectClose")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'TSMWebPageSecure
        '
        resources.ApplyResources(Me.TSMWebPageSecure, "TSMWebPageSecure")
        Me.TSMWebPageSecure.Name = "TSMWebPageSecure"
        '
        'TSMWebPageUnSecure
        '
        resources.ApplyResources(Me.TSMWebPageUnSecure, "TSMWebPageUnSecure")
        Me.TSMWebPageUnSecure.Name = "TSMWebPageUnSecure"
        '
        'ToolStripSeparatorWebPageSecure
        '
        Me.ToolStripSeparatorWebPageSecure.Name = "ToolStripSeparatorWebPageSecure"
        resources.ApplyResources(Me.ToolStripSeparatorWebPageSecure, "ToolStripSeparatorWebPageSecure")
        '
        'TSM_Properties
        '
        resources.ApplyResources(Me.TSM_Properties, "TSM_Properties")
        Me.TSM_Properties.Name = "TSM_Properties"
        '
        'TSM_ProjectProperties
        '
        resources.ApplyResources(Me.TSM_ProjectProperties, "TSM_ProjectProperties")
        Me.TSM_ProjectProperties.Name = "TSM_ProjectProperties"
        '
        'TSS_TeamWorkOption
        '
        Me.TSS_TeamWorkOption.Name = "TSS_TeamWorkOption"
        resources.ApplyResources(Me.TSS_TeamWorkOption, "TSS_TeamWorkOption")
        '
        'TSM_Import
        '
        resources.ApplyResources(Me.TSM_Import, "TSM_Import")
        Me.TSM_Import.Name = "TSM_Import"
        '
        'TSM_UnBlock
        '
        resources.ApplyResources(Me.TSM_UnBlock, "TSM_UnBlock")
        Me.TSM_UnBlock.Name = "TSM_UnBlock"
        '
        'TSM_CancelExtract
        '
        resources.ApplyResources(Me.TSM_CancelExtract, "TSM_CancelExtract")
        Me.TSM_CancelExtract.Name = "TSM_CancelExtract"
        '
        'ImColl_locked
        '
        resources.ApplyResources(Me.ImColl_locked, "ImColl_locked")
        Me.ImColl_locked.ImageStream = CType(resources.GetObject("ImColl_locked.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImColl_locked.Images.SetKeyName(0, "_LockedByMe2.png")
        Me.ImColl_locked.Images.SetKeyName(1, "Locked.png")
        Me.ImColl_locked.Images.SetKeyName(2, "Nothing2.png")
        Me.ImColl_locked.Images.SetKeyName(3, "LockedByMe.png")
        Me.ImColl_locked.Images.SetKeyName(4, "SiteBlocked.png")
        Me.ImColl_locked.Images.SetKeyName(5, "Nothing.png")
        '
        'ImColl_notLocked
        '
        Me.ImColl_notLocked.ImageStream = CType(resources.GetObject("ImColl_notLocked.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImColl_notLocked.Images.SetKeyName(0, "RootSite.png")
        Me.ImColl_notLocked.Images.SetKeyName(1, "Folder.png")
        Me.ImColl_notLocked.Images.SetKeyName(2, "DataFile.png")
        Me.ImColl_notLocked.Images.SetKeyName(3, "Image.png")
        Me.ImColl_notLocked.Images.SetKeyName(4, "RessourceFile.png")
        Me.ImColl_notLocked.Images.SetKeyName(5, "Sound.png")
        Me.ImColl_notLocked.Images.SetKeyName(6, "Unknown.png")
        Me.ImColl_notLocked.Images.SetKeyName(7, "Video.png")
        Me.ImColl_notLocked.Images.SetKeyName(8, "InternetFile.png")
        Me.ImColl_notLocked.Images.SetKeyName(9, "Nothing.png")
        Me.ImColl_notLocked.Images.SetKeyName(10, "DataFile.png")
        Me.ImColl_notLocked.Images.SetKeyName(11, "TemplateFile.png")
        Me.ImColl_notLocked.Images.SetKeyName(12, "templates.png")
        Me.ImColl_notLocked.Images.SetKeyName(13, "MediaLibrary.png")
        Me.ImColl_notLocked.Images.SetKeyName(14, "garbage.png")
        Me.ImColl_notLocked.Images.SetKeyName(15, "ErreurSerial.png")
        Me.ImColl_notLocked.Images.SetKeyName(16, "home.png")
        Me.ImColl_notLocked.Images.SetKeyName(17, "phpJs.png")
        Me.ImColl_notLocked.Images.SetKeyName(18, "docXML.png")
        '
        'ToolTipController1
        '
        Me.ToolTipController1.AutoPopDelay = 20000
        Me.ToolTipController1.ImageIndex = 0
        '
        'barDockControlTop
        '
        Me.barDockControlTop.Appearance.BorderColor = System.Drawing.Color.Transparent
        Me.barDockControlTop.Appearance.Options.UseBorderColor = True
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
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.AllowQuickCustomization = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.BarTreeView})
        Me.BarManager1.Controller = Me.BarAndDockingController1
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarBtn_Refresh, Me.BarSubAdd, Me.BarBtnItem_addFolder, Me.BarBtnItem_addFile, Me.BarBtnItem_addRessource, Me.BarBtn_Delete, Me.BarBtn_MEL, Me.BarBtnItem_Template, Me.BarBtn_DuplicateToTemplate, Me.BarSubDuplicate, Me.BBIDuplicate, Me.BBIDuplicateToTemplate, Me.BBIDuplicateToPage})
        Me.BarManager1.MaxItemId = 44
        '
        'BarTreeView
        '
        Me.BarTreeView.Appearance.BorderColor = System.Drawing.Color.Transparent
        Me.BarTreeView.BarName = "Tools"
        Me.BarTreeView.DockCol = 0
        Me.BarTreeView.DockRow = 0
        Me.BarTreeView.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.BarTreeView.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtn_Refresh), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubAdd, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtn_Delete, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtn_MEL), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubDuplicate)})
        Me.BarTreeView.OptionsBar.AllowCollapse = True
        Me.BarTreeView.OptionsBar.AllowQuickCustomization = False
        Me.BarTreeView.OptionsBar.DisableClose = True
        Me.BarTreeView.OptionsBar.DisableCustomization = True
        Me.BarTreeView.OptionsBar.DrawDragBorder = False
        Me.BarTreeView.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.BarTreeView, "BarTreeView")
        '
        'BarBtn_Refresh
        '
        resources.ApplyResources(Me.BarBtn_Refresh, "BarBtn_Refresh")
        Me.BarBtn_Refresh.Glyph = CType(resources.GetObject("BarBtn_Refresh.Glyph"), System.Drawing.Image)
        Me.BarBtn_Refresh.Id = 13
        Me.BarBtn_Refresh.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys))
        Me.BarBtn_Refresh.Name = "BarBtn_Refresh"
        SuperToolTip1.AllowHtmlText = DevExpress.Utils.DefaultBoolean.[True]
        resources.ApplyResources(ToolTipTitleItem1, "ToolTipTitleItem1")
        ToolTipItem1.LeftIndent = 6
        resources.ApplyResources(ToolTipItem1, "ToolTipItem1")
        ToolTipTitleItem2.LeftIndent = 6
        resources.ApplyResources(ToolTipTitleItem2, "ToolTipTitleItem2")
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipSeparatorItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.BarBtn_Refresh.SuperTip = SuperToolTip1
        '
        'BarSubAdd
        '
        resources.ApplyResources(Me.BarSubAdd, "BarSubAdd")
        Me.BarSubAdd.Glyph = CType(resources.GetObject("BarSubAdd.Glyph"), System.Drawing.Image)
        Me.BarSubAdd.Id = 15
        Me.BarSubAdd.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtnItem_addFile), New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtnItem_addFolder), New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtnItem_addRessource), New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtnItem_Template)})
        Me.BarSubAdd.MenuDrawMode = DevExpress.XtraBars.MenuDrawMode.LargeImagesText
        Me.BarSubAdd.Name = "BarSubAdd"
        Me.BarSubAdd.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        SuperToolTip2.AllowHtmlText = DevExpress.Utils.DefaultBoolean.[True]
        resources.ApplyResources(ToolTipTitleItem7, "ToolTipTitleItem7")
        ToolTipItem6.LeftIndent = 6
        ToolTipTitleItem8.LeftIndent = 6
        resources.ApplyResources(ToolTipTitleItem8, "ToolTipTitleItem8")
        SuperToolTip2.Items.Add(ToolTipTitleItem7)
        SuperToolTip2.Items.Add(ToolTipItem6)
        SuperToolTip2.Items.Add(ToolTipSeparatorItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem8)
        Me.BarSubAdd.SuperTip = SuperToolTip2
        '
        'BarBtnItem_addFile
        '
        resources.ApplyResources(Me.BarBtnItem_addFile, "BarBtnItem_addFile")
        Me.BarBtnItem_addFile.Glyph = CType(resources.GetObject("BarBtnItem_addFile.Glyph"), System.Drawing.Image)
        Me.BarBtnItem_addFile.Id = 18
        Me.BarBtnItem_addFile.ImageIndex = 6
        Me.BarBtnItem_addFile.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Insert)
        Me.BarBtnItem_addFile.Name = "BarBtnItem_addFile"
        resources.ApplyResources(ToolTipTitleItem3, "ToolTipTitleItem3")
        ToolTipItem2.LeftIndent = 6
        resources.ApplyResources(ToolTipItem2, "ToolTipItem2")
        SuperToolTip3.Items.Add(ToolTipTitleItem3)
        SuperToolTip3.Items.Add(ToolTipItem2)
        Me.BarBtnItem_addFile.SuperTip = SuperToolTip3
        '
        'BarBtnItem_addFolder
        '
        resources.ApplyResources(Me.BarBtnItem_addFolder, "BarBtnItem_addFolder")
        Me.BarBtnItem_addFolder.Glyph = CType(resources.GetObject("BarBtnItem_addFolder.Glyph"), System.Drawing.Image)
        Me.BarBtnItem_addFolder.Id = 17
        Me.BarBtnItem_addFolder.ImageIndex = 4
        Me.BarBtnItem_addFolder.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Insert), System.Windows.Forms.Keys))
        Me.BarBtnItem_addFolder.Name = "BarBtnItem_addFolder"
        resources.ApplyResources(ToolTipTitleItem4, "ToolTipTitleItem4")
        ToolTipItem3.LeftIndent = 6
        resources.ApplyResources(ToolTipItem3, "ToolTipItem3")
        SuperToolTip4.Items.Add(ToolTipTitleItem4)
        SuperToolTip4.Items.Add(ToolTipItem3)
        Me.BarBtnItem_addFolder.SuperTip = SuperToolTip4
        '
        'BarBtnItem_addRessource
        '
        resources.ApplyResources(Me.BarBtnItem_addRessource, "BarBtnItem_addRessource")
        Me.BarBtnItem_addRessource.Glyph = CType(resources.GetObject("BarBtnItem_addRessource.Glyph"), System.Drawing.Image)
        Me.BarBtnItem_addRessource.Id = 19
        Me.BarBtnItem_addRessource.ImageIndex = 8
        Me.BarBtnItem_addRessource.Name = "BarBtnItem_addRessource"
        resources.ApplyResources(ToolTipTitleItem5, "ToolTipTitleItem5")
        ToolTipItem4.LeftIndent = 6
        resources.ApplyResources(ToolTipItem4, "ToolTipItem4")
        SuperToolTip5.Items.Add(ToolTipTitleItem5)
        SuperToolTip5.Items.Add(ToolTipItem4)
        Me.BarBtnItem_addRessource.SuperTip = SuperToolTip5
        '
        'BarBtnItem_Template
        '
        resources.ApplyResources(Me.BarBtnItem_Template, "BarBtnItem_Template")
        Me.BarBtnItem_Template.Glyph = CType(resources.GetObject("BarBtnItem_Template.Glyph"), System.Drawing.Image)
        Me.BarBtnItem_Template.Id = 34
        Me.BarBtnItem_Template.Name = "BarBtnItem_Template"
        resources.ApplyResources(ToolTipTitleItem6, "ToolTipTitleItem6")
        ToolTipItem5.LeftIndent = 6
        resources.ApplyResources(ToolTipItem5, "ToolTipItem5")
        SuperToolTip6.Items.Add(ToolTipTitleItem6)
        SuperToolTip6.Items.Add(ToolTipItem5)
        Me.BarBtnItem_Template.SuperTip = SuperToolTip6
        '
        'BarBtn_Delete
        '
        resources.ApplyResources(Me.BarBtn_Delete, "BarBtn_Delete")
        Me.BarBtn_Delete.Glyph = CType(resources.GetObject("BarBtn_Delete.Glyph"), System.Drawing.Image)
        Me.BarBtn_Delete.Id = 20
        Me.BarBtn_Delete.Name = "BarBtn_Delete"
        SuperToolTip7.AllowHtmlText = DevExpress.Utils.DefaultBoolean.[True]
        resources.ApplyResources(ToolTipTitleItem9, "ToolTipTitleItem9")
        ToolTipItem7.LeftIndent = 6
        SuperToolTip7.Items.Add(ToolTipTitleItem9)
        SuperToolTip7.Items.Add(ToolTipItem7)
        Me.BarBtn_Delete.SuperTip = SuperToolTip7
        '
        'BarBtn_MEL
        '
        resources.ApplyResources(Me.BarBtn_MEL, "BarBtn_MEL")
        Me.BarBtn_MEL.Glyph = CType(resources.GetObject("BarBtn_MEL.Glyph"), System.Drawing.Image)
        Me.BarBtn_MEL.Id = 43
        Me.BarBtn_MEL.Name = "BarBtn_MEL"
        resources.ApplyResources(ToolTipTitleItem10, "ToolTipTitleItem10")
        SuperToolTip8.Items.Add(ToolTipTitleItem10)
        Me.BarBtn_MEL.SuperTip = SuperToolTip8
        '
        'BarSubDuplicate
        '
        resources.ApplyResources(Me.BarSubDuplicate, "BarSubDuplicate")
        Me.BarSubDuplicate.Glyph = CType(resources.GetObject("BarSubDuplicate.Glyph"), System.Drawing.Image)
        Me.BarSubDuplicate.Id = 36
        Me.BarSubDuplicate.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIDuplicate), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIDuplicateToTemplate), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIDuplicateToPage)})
        Me.BarSubDuplicate.MenuDrawMode = DevExpress.XtraBars.MenuDrawMode.LargeImagesText
        Me.BarSubDuplicate.Name = "BarSubDuplicate"
        Me.BarSubDuplicate.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        ToolTipTitleItem13.Appearance.Image = CType(resources.GetObject("resource.Image2"), System.Drawing.Image)
        ToolTipTitleItem13.Appearance.Options.UseImage = True
        resources.ApplyResources(ToolTipTitleItem13, "ToolTipTitleItem13")
        ToolTipItem10.LeftIndent = 6
        resources.ApplyResources(ToolTipItem10, "ToolTipItem10")
        SuperToolTip9.Items.Add(ToolTipTitleItem13)
        SuperToolTip9.Items.Add(ToolTipItem10)
        Me.BarSubDuplicate.SuperTip = SuperToolTip9
        '
        'BBIDuplicate
        '
        resources.ApplyResources(Me.BBIDuplicate, "BBIDuplicate")
        Me.BBIDuplicate.Glyph = CType(resources.GetObject("BBIDuplicate.Glyph"), System.Drawing.Image)
        Me.BBIDuplicate.Id = 37
        Me.BBIDuplicate.Name = "BBIDuplicate"
        ToolTipTitleItem11.Appearance.Image = CType(resources.GetObject("resource.Image"), System.Drawing.Image)
        ToolTipTitleItem11.Appearance.Options.UseImage = True
        resources.ApplyResources(ToolTipTitleItem11, "ToolTipTitleItem11")
        ToolTipItem8.LeftIndent = 6
        resources.ApplyResources(ToolTipItem8, "ToolTipItem8")
        SuperToolTip10.Items.Add(ToolTipTitleItem11)
        SuperToolTip10.Items.Add(ToolTipItem8)
        Me.BBIDuplicate.SuperTip = SuperToolTip10
        '
        'BBIDuplicateToTemplate
        '
        resources.ApplyResources(Me.BBIDuplicateToTemplate, "BBIDuplicateToTemplate")
        Me.BBIDuplicateToTemplate.Glyph = CType(resources.GetObject("BBIDuplicateToTemplate.Glyph"), System.Drawing.Image)
        Me.BBIDuplicateToTemplate.Id = 38
        Me.BBIDuplicateToTemplate.Name = "BBIDuplicateToTemplate"
        ToolTipTitleItem12.Appearance.Image = CType(resources.GetObject("resource.Image1"), System.Drawing.Image)
        ToolTipTitleItem12.Appearance.Options.UseImage = True
        resources.ApplyResources(ToolTipTitleItem12, "ToolTipTitleItem12")
        ToolTipItem9.LeftIndent = 6
        resources.ApplyResources(ToolTipItem9, "ToolTipItem9")
        SuperToolTip11.Items.Add(ToolTipTitleItem12)
        SuperToolTip11.Items.Add(ToolTipItem9)
        Me.BBIDuplicateToTemplate.SuperTip = SuperToolTip11
        Me.BBIDuplicateToTemplate.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBIDuplicateToPage
        '
        resources.ApplyResources(Me.BBIDuplicateToPage, "BBIDuplicateToPage")
        Me.BBIDuplicateToPage.Id = 39
        Me.BBIDuplicateToPage.Name = "BBIDuplicateToPage"
        '
        'BarAndDockingController1
        '
        Me.BarAndDockingController1.PaintStyleName = "Skin"
        Me.BarAndDockingController1.PropertiesBar.AllowLinkLighting = False
        '
        'BarBtn_DuplicateToTemplate
        '
        resources.ApplyResources(Me.BarBtn_DuplicateToTemplate, "BarBtn_DuplicateToTemplate")
        Me.BarBtn_DuplicateToTemplate.Glyph = CType(resources.GetObject("BarBtn_DuplicateToTemplate.Glyph"), System.Drawing.Image)
        Me.BarBtn_DuplicateToTemplate.Id = 35
        Me.BarBtn_DuplicateToTemplate.Name = "BarBtn_DuplicateToTemplate"
        '
        'CtlSiteMap
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TreeListSiteMap)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlSiteMap"
        CType(Me.TreeListSiteMap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripTreeView.ResumeLayout(False)
        CType(Me.ImColl_locked, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImColl_notLocked, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImColl_notLocked As DevExpress.Utils.ImageCollection
    Friend WithEvents ContextMenuStripTreeView As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TSM_open As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_New As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_NewRessource As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_Rename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_Close As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSM_NewFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_NewFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents BarTreeView As DevExpress.XtraBars.Bar
    Friend WithEvents BarAndDockingController1 As DevExpress.XtraBars.BarAndDockingController
    Friend WithEvents TSM_Save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_Properties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSS_TeamWorkOption As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSM_Import As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_CancelExtract As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_UnBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_Clone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents TSM_SaveAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_ProjectProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_ProjectClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_AddTemplate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImColl_locked As DevExpress.Utils.ImageCollection
    Friend WithEvents TSM_duplicateToTemplate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_DuplicateToPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMWebPageSecure As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMWebPageUnSecure As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorWebPageSecure As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
