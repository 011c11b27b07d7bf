Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmNewUser
    Inherits OEXtraForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmNewUser))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.CtlHelp3 = New zenleTro.Controls.CtlHelp()
        Me.CtlHelp2 = New zenleTro.Controls.CtlHelp()
        Me.CtlHelp1 = New zenleTro.Controls.CtlHelp()
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.TxtAnswer = New DevExpress.XtraEditors.TextEdit()
        Me.ComboQuestion = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.BtnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.PassWordGenerate = New DevExpress.XtraEditors.SimpleButton()
        Me.TreeListRight = New DevExpress.XtraTreeList.TreeList()
        Me.TreeListColumnFileName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumnSerial = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumnExtension = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumnFullPath = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumnDisplay = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemPictureEdit = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.TreeListColumnRename = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumnSeparator = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumnUpdate = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumnDelete = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumnUpload = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumnSeparator2 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.ImageIcon = New DevExpress.Utils.ImageCollection(Me.components)
        Me.TxtEmail = New DevExpress.XtraEditors.TextEdit()
        Me.TxtLogin = New DevExpress.XtraEditors.TextEdit()
        Me.TxtPwd = New DevExpress.XtraEditors.TextEdit()
        Me.BtnSave = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemQuestion = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemAnswer = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupManageRight = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleLabelQuestion = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarStaticItem3 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem2 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem4 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem5 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem6 = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.TxtAnswer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboQuestion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TreeListRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtEmail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtLogin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtPwd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemQuestion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemAnswer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupManageRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleLabelQuestion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomization = False
        Me.LayoutControl1.Controls.Add(Me.CtlHelp3)
        Me.LayoutControl1.Controls.Add(Me.CtlHelp2)
        Me.LayoutControl1.Controls.Add(Me.CtlHelp1)
        Me.LayoutControl1.Controls.Add(Me.StandaloneBarDockControl1)
        Me.LayoutControl1.Controls.Add(Me.TxtAnswer)
        Me.LayoutControl1.Controls.Add(Me.ComboQuestion)
        Me.LayoutControl1.Controls.Add(Me.BtnCancel)
        Me.LayoutControl1.Controls.Add(Me.PassWordGenerate)
        Me.LayoutControl1.Controls.Add(Me.TreeListRight)
        Me.LayoutControl1.Controls.Add(Me.TxtEmail)
        Me.LayoutControl1.Controls.Add(Me.TxtLogin)
        Me.LayoutControl1.Controls.Add(Me.TxtPwd)
        Me.LayoutControl1.Controls.Add(Me.BtnSave)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'CtlHelp3
        '
        resources.ApplyResources(Me.CtlHelp3, "CtlHelp3")
        Me.CtlHelp3.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp3.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp3.Name = "CtlHelp3"
        Me.CtlHelp3.TabStop = False
        '
        'CtlHelp2
        '
        resources.ApplyResources(Me.CtlHelp2, "CtlHelp2")
        Me.CtlHelp2.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp2.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp2.Name = "CtlHelp2"
        Me.CtlHelp2.TabStop = False
        '
        'CtlHelp1
        '
        resources.ApplyResources(Me.CtlHelp1, "CtlHelp1")
        Me.CtlHelp1.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp1.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp1.Name = "CtlHelp1"
        Me.CtlHelp1.TabStop = False
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.CausesValidation = False
        resources.ApplyResources(Me.StandaloneBarDockControl1, "StandaloneBarDockControl1")
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        '
        'TxtAnswer
        '
        resources.ApplyResources(Me.TxtAnswer, "TxtAnswer")
        Me.TxtAnswer.Name = "TxtAnswer"
        Me.TxtAnswer.StyleController = Me.LayoutControl1
        '
        'ComboQuestion
        '
        resources.ApplyResources(Me.ComboQuestion, "ComboQuestion")
        Me.ComboQuestion.Name = "ComboQuestion"
        Me.ComboQuestion.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboQuestion.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboQuestion.Properties.Items.AddRange(New Object() {resources.GetString("ComboQuestion.Properties.Items"), resources.GetString("ComboQuestion.Properties.Items1"), resources.GetString("ComboQuestion.Properties.Items2"), resources.GetString("ComboQuestion.Properties.Items3"), resources.GetString("ComboQuestion.Properties.Items4")})
        Me.ComboQuestion.StyleController = Me.LayoutControl1
        '
        'BtnCancel
        '
        Me.BtnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.StyleController = Me.LayoutControl1
        '
        'PassWordGenerate
        '
        Me.PassWordGenerate.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PassWordGenerate, "PassWordGenerate")
        Me.PassWordGenerate.Name = "PassWordGenerate"
        Me.PassWordGenerate.StyleController = Me.LayoutControl1
        '
        'TreeListRight
        '
        Me.TreeListRight.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TreeListColumnFileName, Me.TreeListColumnSerial, Me.TreeListColumnExtension, Me.TreeListColumnFullPath, Me.TreeListColumnDisplay, Me.TreeListColumnRename, Me.TreeListColumnSeparator, Me.TreeListColumnUpdate, Me.TreeListColumnDelete, Me.TreeListColumnUpload, Me.TreeListColumnSeparator2})
        resources.ApplyResources(Me.TreeListRight, "TreeListRight")
        Me.TreeListRight.Name = "TreeListRight"
        Me.TreeListRight.OptionsBehavior.Editable = False
        Me.TreeListRight.OptionsBehavior.ImmediateEditor = False
        Me.TreeListRight.OptionsNavigation.MoveOnEdit = False
        Me.TreeListRight.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.TreeListRight.OptionsView.ShowIndicator = False
        Me.TreeListRight.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemPictureEdit})
        Me.TreeListRight.SelectImageList = Me.ImageIcon
        '
        'TreeListColumnFileName
        '
        resources.ApplyResources(Me.TreeListColumnFileName, "TreeListColumnFileName")
        Me.TreeListColumnFileName.Name = "TreeListColumnFileName"
        Me.TreeListColumnFileName.OptionsColumn.AllowEdit = False
        Me.TreeListColumnFileName.OptionsColumn.AllowFocus = False
        Me.TreeListColumnFileName.OptionsColumn.AllowMove = False
        Me.TreeListColumnFileName.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.TreeListColumnFileName.OptionsColumn.AllowSize = False
        Me.TreeListColumnFileName.OptionsColumn.AllowSort = False
        Me.TreeListColumnFileName.OptionsColumn.FixedWidth = True
        Me.TreeListColumnFileName.OptionsColumn.ReadOnly = True
        Me.TreeListColumnFileName.OptionsColumn.ShowInCustomizationForm = False
        '
        'TreeListColumnSerial
        '
        Me.TreeListColumnSerial.FieldName = "Serial"
        Me.TreeListColumnSerial.Name = "TreeListColumnSerial"
        '
        'TreeListColumnExtension
        '
        resources.ApplyResources(Me.TreeListColumnExtension, "TreeListColumnExtension")
        Me.TreeListColumnExtension.FieldName = "TreeListColumn1"
        Me.TreeListColumnExtension.Name = "TreeListColumnExtension"
        Me.TreeListColumnExtension.OptionsColumn.AllowEdit = False
        Me.TreeListColumnExtension.OptionsColumn.AllowFocus = False
        Me.TreeListColumnExtension.OptionsColumn.AllowMove = False
        Me.TreeListColumnExtension.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.TreeListColumnExtension.OptionsColumn.AllowSize = False
        Me.TreeListColumnExtension.OptionsColumn.AllowSort = False
        Me.TreeListColumnExtension.OptionsColumn.FixedWidth = True
        Me.TreeListColumnExtension.OptionsColumn.ReadOnly = True
        Me.TreeListColumnExtension.OptionsColumn.ShowInCustomizationForm = False
        '
        'TreeListColumnFullPath
        '
        Me.TreeListColumnFullPath.FieldName = "FullPath"
        Me.TreeListColumnFullPath.Name = "TreeListColumnFullPath"
        '
        'TreeListColumnDisplay
        '
        Me.TreeListColumnDisplay.AppearanceHeader.Options.UseTextOptions = True
        Me.TreeListColumnDisplay.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.TreeListColumnDisplay, "TreeListColumnDisplay")
        Me.TreeListColumnDisplay.ColumnEdit = Me.RepositoryItemPictureEdit
        Me.TreeListColumnDisplay.FieldName = "Display"
        Me.TreeListColumnDisplay.Name = "TreeListColumnDisplay"
        Me.TreeListColumnDisplay.OptionsColumn.AllowEdit = False
        Me.TreeListColumnDisplay.OptionsColumn.AllowFocus = False
        Me.TreeListColumnDisplay.OptionsColumn.AllowMove = False
        Me.TreeListColumnDisplay.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.TreeListColumnDisplay.OptionsColumn.AllowSize = False
        Me.TreeListColumnDisplay.OptionsColumn.AllowSort = False
        Me.TreeListColumnDisplay.OptionsColumn.ReadOnly = True
        Me.TreeListColumnDisplay.OptionsColumn.ShowInCustomizationForm = False
        '
        'RepositoryItemPictureEdit
        '
        Me.RepositoryItemPictureEdit.Name = "RepositoryItemPictureEdit"
        '
        'TreeListColumnRename
        '
        Me.TreeListColumnRename.AppearanceHeader.Options.UseTextOptions = True
        Me.TreeListColumnRename.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.TreeListColumnRename, "TreeListColumnRename")
        Me.TreeListColumnRename.ColumnEdit = Me.RepositoryItemPictureEdit
        Me.TreeListColumnRename.FieldName = "Rename"
        Me.TreeListColumnRename.Name = "TreeListColumnRename"
        Me.TreeListColumnRename.OptionsColumn.AllowEdit = False
        Me.TreeListColumnRename.OptionsColumn.AllowFocus = False
        Me.TreeListColumnRename.OptionsColumn.AllowMove = False
        Me.TreeListColumnRename.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.TreeListColumnRename.OptionsColumn.AllowSize = False
        Me.TreeListColumnRename.OptionsColumn.AllowSort = False
        Me.TreeListColumnRename.OptionsColumn.ReadOnly = True
        Me.TreeListColumnRename.OptionsColumn.ShowInCustomizationForm = False
        '
        'TreeListColumnSeparator
        '
        Me.TreeListColumnSeparator.ColumnEdit = Me.RepositoryItemPictureEdit
        Me.TreeListColumnSeparator.FieldName = "Separator"
        resources.ApplyResources(Me.TreeListColumnSeparator, "TreeListColumnSeparator")
        Me.TreeListColumnSeparator.Name = "TreeListColumnSeparator"
        Me.TreeListColumnSeparator.OptionsColumn.AllowEdit = False
        Me.TreeListColumnSeparator.OptionsColumn.AllowFocus = False
        Me.TreeListColumnSeparator.OptionsColumn.AllowMove = False
        Me.TreeListColumnSeparator.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.TreeListColumnSeparator.OptionsColumn.AllowSize = False
        Me.TreeListColumnSeparator.OptionsColumn.AllowSort = False
        Me.TreeListColumnSeparator.OptionsColumn.FixedWidth = True
        Me.TreeListColumnSeparator.OptionsColumn.ReadOnly = True
        Me.TreeListColumnSeparator.OptionsColumn.ShowInCustomizationForm = False
        '
        'TreeListColumnUpdate
        '
        Me.TreeListColumnUpdate.AppearanceHeader.Options.UseTextOptions = True
        Me.TreeListColumnUpdate.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.TreeListColumnUpdate, "TreeListColumnUpdate")
        Me.TreeListColumnUpdate.ColumnEdit = Me.RepositoryItemPictureEdit
        Me.TreeListColumnUpdate.FieldName = "Add_Update"
        Me.TreeListColumnUpdate.Name = "TreeListColumnUpdate"
        Me.TreeListColumnUpdate.OptionsColumn.AllowEdit = False
        Me.TreeListColumnUpdate.OptionsColumn.AllowFocus = False
        Me.TreeListColumnUpdate.OptionsColumn.AllowMove = False
        Me.TreeListColumnUpdate.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.TreeListColumnUpdate.OptionsColumn.AllowSize = False
        Me.TreeListColumnUpdate.OptionsColumn.AllowSort = False
        Me.TreeListColumnUpdate.OptionsColumn.ReadOnly = True
        Me.TreeListColumnUpdate.OptionsColumn.ShowInCustomizationForm = False
        '
        'TreeListColumnDelete
        '
        Me.TreeListColumnDelete.AppearanceHeader.Options.UseTextOptions = True
        Me.TreeListColumnDelete.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.TreeListColumnDelete, "TreeListColumnDelete")
        Me.TreeListColumnDelete.ColumnEdit = Me.RepositoryItemPictureEdit
        Me.TreeListColumnDelete.FieldName = "Delete"
        Me.TreeListColumnDelete.Name = "TreeListColumnDelete"
        Me.TreeListColumnDelete.OptionsColumn.AllowEdit = False
        Me.TreeListColumnDelete.OptionsColumn.AllowFocus = False
        Me.TreeListColumnDelete.OptionsColumn.AllowMove = False
        Me.TreeListColumnDelete.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.TreeListColumnDelete.OptionsColumn.AllowSize = False
        Me.TreeListColumnDelete.OptionsColumn.AllowSort = False
        Me.TreeListColumnDelete.OptionsColumn.ReadOnly = True
        Me.TreeListColumnDelete.OptionsColumn.ShowInCustomizationForm = False
        '
        'TreeListColumnUpload
        '
        Me.TreeListColumnUpload.AppearanceHeader.Options.UseTextOptions = True
        Me.TreeListColumnUpload.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.TreeListColumnUpload, "TreeListColumnUpload")
        Me.TreeListColumnUpload.ColumnEdit = Me.RepositoryItemPictureEdit
        Me.TreeListColumnUpload.FieldName = "Upload"
        Me.TreeListColumnUpload.Name = "TreeListColumnUpload"
        Me.TreeListColumnUpload.OptionsColumn.AllowEdit = False
        Me.TreeListColumnUpload.OptionsColumn.AllowFocus = False
        Me.TreeListColumnUpload.OptionsColumn.AllowMove = False
        Me.TreeListColumnUpload.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.TreeListColumnUpload.OptionsColumn.AllowSize = False
        Me.TreeListColumnUpload.OptionsColumn.AllowSort = False
        Me.TreeListColumnUpload.OptionsColumn.ReadOnly = True
        Me.TreeListColumnUpload.OptionsColumn.ShowInCustomizationForm = False
        '
        'TreeListColumnSeparator2
        '
        Me.TreeListColumnSeparator2.ColumnEdit = Me.RepositoryItemPictureEdit
        Me.TreeListColumnSeparator2.FieldName = "Separator"
        resources.ApplyResources(Me.TreeListColumnSeparator2, "TreeListColumnSeparator2")
        Me.TreeListColumnSeparator2.Name = "TreeListColumnSeparator2"
        Me.TreeListColumnSeparator2.OptionsColumn.AllowEdit = False
        Me.TreeListColumnSeparator2.OptionsColumn.AllowFocus = False
        Me.TreeListColumnSeparator2.OptionsColumn.AllowMove = False
        Me.TreeListColumnSeparator2.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.TreeListColumnSeparator2.OptionsColumn.AllowSize = False
        Me.TreeListColumnSeparator2.OptionsColumn.AllowSort = False
        Me.TreeListColumnSeparator2.OptionsColumn.FixedWidth = True
        Me.TreeListColumnSeparator2.OptionsColumn.ReadOnly = True
        '
        'ImageIcon
        '
        Me.ImageIcon.ImageStream = CType(resources.GetObject("ImageIcon.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageIcon.Images.SetKeyName(0, "folder.png")
        Me.ImageIcon.Images.SetKeyName(1, "document.png")
        Me.ImageIcon.Images.SetKeyName(2, "RootSite.ico")
        Me.ImageIcon.Images.SetKeyName(3, "branch.png")
        Me.ImageIcon.Images.SetKeyName(4, "NORight.png")
        Me.ImageIcon.Images.SetKeyName(5, "Right.png")
        Me.ImageIcon.Images.SetKeyName(6, "Undefined.png")
        Me.ImageIcon.Images.SetKeyName(7, "Nothing.png")
        '
        'TxtEmail
        '
        resources.ApplyResources(Me.TxtEmail, "TxtEmail")
        Me.TxtEmail.Name = "TxtEmail"
        Me.TxtEmail.Properties.Mask.AutoComplete = CType(resources.GetObject("TxtEmail.Properties.Mask.AutoComplete"), DevExpress.XtraEditors.Mask.AutoCompleteType)
        Me.TxtEmail.Properties.Mask.EditMask = resources.GetString("TxtEmail.Properties.Mask.EditMask")
        Me.TxtEmail.Properties.Mask.MaskType = CType(resources.GetObject("TxtEmail.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.TxtEmail.StyleController = Me.LayoutControl1
        '
        'TxtLogin
        '
        resources.ApplyResources(Me.TxtLogin, "TxtLogin")
        Me.TxtLogin.Name = "TxtLogin"
        Me.TxtLogin.StyleController = Me.LayoutControl1
        '
        'TxtPwd
        '
        resources.ApplyResources(Me.TxtPwd, "TxtPwd")
        Me.TxtPwd.Name = "TxtPwd"
        Me.TxtPwd.Properties.Mask.EditMask = resources.GetString("TxtPwd.Properties.Mask.EditMask")
        Me.TxtPwd.Properties.Mask.MaskType = CType(resources.GetObject("TxtPwd.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.TxtPwd.StyleController = Me.LayoutControl1
        '
        'BtnSave
        '
        Me.BtnSave.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnSave, "BtnSave")
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.StyleController = Me.LayoutControl1
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2, Me.LayoutControlGroupManageRight, Me.LayoutControlItem6, Me.EmptySpaceItem1, Me.LayoutControlItem5})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(628, 450)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        resources.ApplyResources(Me.LayoutControlGroup2, "LayoutControlGroup2")
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3, Me.LayoutControlItem2, Me.LayoutControlItemQuestion, Me.LayoutControlItem7, Me.LayoutControlItem1, Me.LayoutControlItemAnswer, Me.EmptySpaceItem3, Me.LayoutControlItem8, Me.LayoutControlItem9, Me.LayoutControlItem10})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.OptionsToolTip.IconToolTip = "Renseignez les détails de l'utilisateur pour lui permettre de se connecter à vot" &
    "re projet."
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(608, 165)
        Me.LayoutControlGroup2.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem3.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LayoutControlItem3.Control = Me.TxtEmail
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 28)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(58, 28)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Padding = New DevExpress.XtraLayout.Utils.Padding(4, 4, 4, 4)
        Me.LayoutControlItem3.Size = New System.Drawing.Size(350, 28)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem2.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LayoutControlItem2.Control = Me.TxtLogin
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(350, 28)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Padding = New DevExpress.XtraLayout.Utils.Padding(4, 4, 4, 4)
        Me.LayoutControlItem2.Size = New System.Drawing.Size(350, 28)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItemQuestion
        '
        Me.LayoutControlItemQuestion.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItemQuestion.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LayoutControlItemQuestion.Control = Me.ComboQuestion
        resources.ApplyResources(Me.LayoutControlItemQuestion, "LayoutControlItemQuestion")
        Me.LayoutControlItemQuestion.Location = New System.Drawing.Point(0, 61)
        Me.LayoutControlItemQuestion.MaxSize = New System.Drawing.Size(0, 34)
        Me.LayoutControlItemQuestion.MinSize = New System.Drawing.Size(146, 34)
        Me.LayoutControlItemQuestion.Name = "LayoutControlItemQuestion"
        Me.LayoutControlItemQuestion.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlItemQuestion.Size = New System.Drawing.Size(566, 34)
        Me.LayoutControlItemQuestion.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemQuestion.Spacing = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 2)
        Me.LayoutControlItemQuestion.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.PassWordGenerate
        resources.ApplyResources(Me.LayoutControlItem7, "LayoutControlItem7")
        Me.LayoutControlItem7.Location = New System.Drawing.Point(372, 28)
        Me.LayoutControlItem7.MaxSize = New System.Drawing.Size(0, 26)
        Me.LayoutControlItem7.MinSize = New System.Drawing.Size(1, 26)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(216, 28)
        Me.LayoutControlItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextToControlDistance = 0
        Me.LayoutControlItem7.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem1.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LayoutControlItem1.Control = Me.TxtPwd
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(372, 0)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(58, 1)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(4, 4, 4, 4)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(216, 28)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItemAnswer
        '
        Me.LayoutControlItemAnswer.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItemAnswer.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LayoutControlItemAnswer.Control = Me.TxtAnswer
        resources.ApplyResources(Me.LayoutControlItemAnswer, "LayoutControlItemAnswer")
        Me.LayoutControlItemAnswer.Location = New System.Drawing.Point(0, 95)
        Me.LayoutControlItemAnswer.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItemAnswer.MinSize = New System.Drawing.Size(60, 30)
        Me.LayoutControlItemAnswer.Name = "LayoutControlItemAnswer"
        Me.LayoutControlItemAnswer.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlItemAnswer.Size = New System.Drawing.Size(566, 30)
        Me.LayoutControlItemAnswer.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemAnswer.TextSize = New System.Drawing.Size(77, 13)
        '
        'EmptySpaceItem3
        '
        resources.ApplyResources(Me.EmptySpaceItem3, "EmptySpaceItem3")
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 56)
        Me.EmptySpaceItem3.MaxSize = New System.Drawing.Size(0, 5)
        Me.EmptySpaceItem3.MinSize = New System.Drawing.Size(10, 5)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(566, 5)
        Me.EmptySpaceItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.CtlHelp1
        resources.ApplyResources(Me.LayoutControlItem8, "LayoutControlItem8")
        Me.LayoutControlItem8.Location = New System.Drawing.Point(350, 0)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextToControlDistance = 0
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.CtlHelp2
        resources.ApplyResources(Me.LayoutControlItem9, "LayoutControlItem9")
        Me.LayoutControlItem9.Location = New System.Drawing.Point(350, 28)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextToControlDistance = 0
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.CtlHelp3
        resources.ApplyResources(Me.LayoutControlItem10, "LayoutControlItem10")
        Me.LayoutControlItem10.Location = New System.Drawing.Point(566, 56)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(22, 69)
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem10.TextToControlDistance = 0
        Me.LayoutControlItem10.TextVisible = False
        '
        'LayoutControlGroupManageRight
        '
        resources.ApplyResources(Me.LayoutControlGroupManageRight, "LayoutControlGroupManageRight")
        Me.LayoutControlGroupManageRight.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem4, Me.LayoutControlItem13})
        Me.LayoutControlGroupManageRight.Location = New System.Drawing.Point(0, 165)
        Me.LayoutControlGroupManageRight.Name = "LayoutControlGroupManageRight"
        Me.LayoutControlGroupManageRight.Size = New System.Drawing.Size(608, 231)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.TreeListRight
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(104, 24)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(584, 157)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextToControlDistance = 0
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.StandaloneBarDockControl1
        resources.ApplyResources(Me.LayoutControlItem13, "LayoutControlItem13")
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 157)
        Me.LayoutControlItem13.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem13.MinSize = New System.Drawing.Size(288, 30)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(584, 30)
        Me.LayoutControlItem13.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextToControlDistance = 0
        Me.LayoutControlItem13.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.BtnCancel
        resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.Location = New System.Drawing.Point(484, 396)
        Me.LayoutControlItem6.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem6.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextToControlDistance = 0
        Me.LayoutControlItem6.TextVisible = False
        '
        'EmptySpaceItem1
        '
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 396)
        Me.EmptySpaceItem1.MinSize = New System.Drawing.Size(104, 24)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(360, 34)
        Me.EmptySpaceItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.BtnSave
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.Location = New System.Drawing.Point(360, 396)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextToControlDistance = 0
        Me.LayoutControlItem5.TextVisible = False
        '
        'SimpleLabelQuestion
        '
        resources.ApplyResources(Me.SimpleLabelQuestion, "SimpleLabelQuestion")
        Me.SimpleLabelQuestion.Location = New System.Drawing.Point(0, 57)
        Me.SimpleLabelQuestion.Name = "SimpleLabelItem1"
        Me.SimpleLabelQuestion.Size = New System.Drawing.Size(571, 23)
        Me.SimpleLabelQuestion.TextSize = New System.Drawing.Size(78, 13)
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarStaticItem1, Me.BarStaticItem2, Me.BarStaticItem3, Me.BarStaticItem4, Me.BarStaticItem5, Me.BarStaticItem6})
        Me.BarManager1.MaxItemId = 6
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.Bar1.FloatLocation = New System.Drawing.Point(264, 568)
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem3), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem2, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem4), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem5), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem6)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DisableClose = True
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.StandaloneBarDockControl = Me.StandaloneBarDockControl1
        resources.ApplyResources(Me.Bar1, "Bar1")
        '
        'BarStaticItem3
        '
        Me.BarStaticItem3.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.BarStaticItem3, "BarStaticItem3")
        Me.BarStaticItem3.Glyph = CType(resources.GetObject("BarStaticItem3.Glyph"), System.Drawing.Image)
        Me.BarStaticItem3.Id = 2
        Me.BarStaticItem3.Name = "BarStaticItem3"
        Me.BarStaticItem3.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        resources.ApplyResources(ToolTipTitleItem1, "ToolTipTitleItem1")
        ToolTipItem1.LeftIndent = 6
        resources.ApplyResources(ToolTipItem1, "ToolTipItem1")
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.BarStaticItem3.SuperTip = SuperToolTip1
        Me.BarStaticItem3.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarStaticItem2
        '
        Me.BarStaticItem2.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.BarStaticItem2, "BarStaticItem2")
        Me.BarStaticItem2.Id = 1
        Me.BarStaticItem2.Name = "BarStaticItem2"
        Me.BarStaticItem2.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarStaticItem4
        '
        Me.BarStaticItem4.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.BarStaticItem4, "BarStaticItem4")
        Me.BarStaticItem4.Glyph = CType(resources.GetObject("BarStaticItem4.Glyph"), System.Drawing.Image)
        Me.BarStaticItem4.Id = 3
        Me.BarStaticItem4.Name = "BarStaticItem4"
        Me.BarStaticItem4.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BarStaticItem4.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarStaticItem5
        '
        Me.BarStaticItem5.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.BarStaticItem5, "BarStaticItem5")
        Me.BarStaticItem5.Glyph = CType(resources.GetObject("BarStaticItem5.Glyph"), System.Drawing.Image)
        Me.BarStaticItem5.Id = 4
        Me.BarStaticItem5.Name = "BarStaticItem5"
        Me.BarStaticItem5.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BarStaticItem5.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarStaticItem6
        '
        Me.BarStaticItem6.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.BarStaticItem6, "BarStaticItem6")
        Me.BarStaticItem6.Glyph = CType(resources.GetObject("BarStaticItem6.Glyph"), System.Drawing.Image)
        Me.BarStaticItem6.Id = 5
        Me.BarStaticItem6.Name = "BarStaticItem6"
        Me.BarStaticItem6.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BarStaticItem6.TextAlignment = System.Drawing.StringAlignment.Near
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
        'BarStaticItem1
        '
        resources.ApplyResources(Me.BarStaticItem1, "BarStaticItem1")
        Me.BarStaticItem1.Id = 0
        Me.BarStaticItem1.Name = "BarStaticItem1"
        Me.BarStaticItem1.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'FrmNewUser
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowIcon = False
        Me.Name = "FrmNewUser"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.TxtAnswer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboQuestion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TreeListRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtEmail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtLogin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtPwd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemQuestion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemAnswer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupManageRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleLabelQuestion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BtnSave As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TreeListRight As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TxtEmail As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TxtPwd As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TxtLogin As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroupManageRight As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BtnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ComboQuestion As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LayoutControlItemQuestion As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleLabelQuestion As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents ImageIcon As DevExpress.Utils.ImageCollection
    Friend WithEvents RepositoryItemPictureEdit As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents TreeListColumnFileName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumnExtension As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumnRename As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumnUpdate As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumnDelete As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumnUpload As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents PassWordGenerate As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TxtAnswer As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItemAnswer As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TreeListColumnDisplay As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumnSeparator As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents TreeListColumnSeparator2 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumnSerial As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumnFullPath As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarStaticItem2 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarStaticItem3 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem4 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem5 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem6 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents CtlHelp2 As Controls.CtlHelp
    Friend WithEvents CtlHelp1 As Controls.CtlHelp
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CtlHelp3 As Controls.CtlHelp
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
