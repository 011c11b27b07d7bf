Namespace DB.DBForm
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDBStructureEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDBStructureEditor))
        Me.CBShowSrc = New DevExpress.XtraEditors.CheckButton()
        Me.CBShowRel = New DevExpress.XtraEditors.CheckButton()
        Me.TBInfo = New System.Windows.Forms.TextBox()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.BAddRel = New DevExpress.XtraEditors.SimpleButton()
        Me.TLMain = New DevExpress.XtraTreeList.TreeList()
        Me.TLColumn1 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.PRelation = New DevExpress.XtraEditors.PanelControl()
        Me.BRelCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.BAddRelConfirm = New DevExpress.XtraEditors.SimpleButton()
        Me.LBListTables = New DevExpress.XtraEditors.ListBoxControl()
        Me.LRelationName = New DevExpress.XtraEditors.LabelControl()
        Me.LBRelType = New DevExpress.XtraEditors.ListBoxControl()
        Me.BTest = New DevExpress.XtraEditors.SimpleButton()
        Me.BDelete = New DevExpress.XtraEditors.SimpleButton()
        Me.CLTmpUsedSrc = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CRunDatabase = New DevExpress.XtraEditors.CheckEdit()
        Me.BTest2 = New DevExpress.XtraEditors.SimpleButton()
        Me.CBActions = New DevExpress.XtraEditors.CheckButton()
        Me.PCListSelect = New DevExpress.XtraEditors.PanelControl()
        Me.BListSelectCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.BListSelectOk = New DevExpress.XtraEditors.SimpleButton()
        Me.LBSelectList = New DevExpress.XtraEditors.ListBoxControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.BEditItem = New DevExpress.XtraEditors.SimpleButton()
        Me.CAdvanced = New DevExpress.XtraEditors.CheckEdit()
        Me.BErrLog = New DevExpress.XtraEditors.SimpleButton()
        Me.BCleanUnused = New DevExpress.XtraEditors.SimpleButton()
        Me.BEditComment = New DevExpress.XtraEditors.SimpleButton()
        Me.BHandleOnLoad = New DevExpress.XtraEditors.SimpleButton()
        Me.BInfo = New DevExpress.XtraEditors.SimpleButton()
        Me.BDeleteLocFormats = New DevExpress.XtraEditors.SimpleButton()
        Me.BClone = New DevExpress.XtraEditors.SimpleButton()
        Me.BSavePage = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.TLMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PRelation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PRelation.SuspendLayout()
        CType(Me.LBListTables, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LBRelType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CLTmpUsedSrc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.CRunDatabase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PCListSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PCListSelect.SuspendLayout()
        CType(Me.LBSelectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CAdvanced.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CBShowSrc
        '
        Me.CBShowSrc.GroupIndex = 1
        resources.ApplyResources(Me.CBShowSrc, "CBShowSrc")
        Me.CBShowSrc.Name = "CBShowSrc"
        Me.CBShowSrc.TabStop = False
        '
        'CBShowRel
        '
        Me.CBShowRel.GroupIndex = 1
        resources.ApplyResources(Me.CBShowRel, "CBShowRel")
        Me.CBShowRel.Name = "CBShowRel"
        Me.CBShowRel.TabStop = False
        '
        'TBInfo
        '
        resources.ApplyResources(Me.TBInfo, "TBInfo")
        Me.TBInfo.Name = "TBInfo"
        '
        'LabelControl1
        '
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        '
        'BAddRel
        '
        Me.BAddRel.Appearance.ForeColor = System.Drawing.Color.DarkGreen
        Me.BAddRel.Appearance.Options.UseForeColor = True
        resources.ApplyResources(Me.BAddRel, "BAddRel")
        Me.BAddRel.Image = Global.ZenleTro.My.Resources.Resources.plus_ns
        Me.BAddRel.Name = "BAddRel"
        '
        'TLMain
        '
        Me.TLMain.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TLColumn1})
        resources.ApplyResources(Me.TLMain, "TLMain")
        Me.TLMain.Name = "TLMain"
        Me.TLMain.OptionsBehavior.Editable = False
        Me.TLMain.TreeLevelWidth = 25
        '
        'TLColumn1
        '
        resources.ApplyResources(Me.TLColumn1, "TLColumn1")
        Me.TLColumn1.FieldName = "Name"
        Me.TLColumn1.Name = "TLColumn1"
        '
        'PRelation
        '
        Me.PRelation.Appearance.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PRelation.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PRelation.Appearance.Options.UseBackColor = True
        Me.PRelation.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.SimpleStyle2
        Me.PRelation.Controls.Add(Me.BRelCancel)
        Me.PRelation.Controls.Add(Me.BAddRelConfirm)
        Me.PRelation.Controls.Add(Me.LBListTables)
        Me.PRelation.Controls.Add(Me.LRelationName)
        Me.PRelation.Controls.Add(Me.LBRelType)
        resources.ApplyResources(Me.PRelation, "PRelation")
        Me.PRelation.Name = "PRelation"
        '
        'BRelCancel
        '
        resources.ApplyResources(Me.BRelCancel, "BRelCancel")
        Me.BRelCancel.Name = "BRelCancel"
        '
        'BAddRelConfirm
        '
        resources.ApplyResources(Me.BAddRelConfirm, "BAddRelConfirm")
        Me.BAddRelConfirm.Name = "BAddRelConfirm"
        '
        'LBListTables
        '
        Me.LBListTables.Appearance.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LBListTables.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LBListTables.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBListTables.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.LBListTables.Appearance.Options.UseBackColor = True
        Me.LBListTables.Appearance.Options.UseFont = True
        Me.LBListTables.Appearance.Options.UseTextOptions = True
        Me.LBListTables.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.[Near]
        Me.LBListTables.Items.AddRange(New Object() {resources.GetString("LBListTables.Items"), resources.GetString("LBListTables.Items1")})
        resources.ApplyResources(Me.LBListTables, "LBListTables")
        Me.LBListTables.Name = "LBListTables"
        '
        'LRelationName
        '
        Me.LRelationName.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LRelationName.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LRelationName.Appearance.Options.UseBackColor = True
        Me.LRelationName.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.LRelationName, "LRelationName")
        Me.LRelationName.Name = "LRelationName"
        '
        'LBRelType
        '
        Me.LBRelType.Appearance.BackColor = System.Drawing.Color.White
        Me.LBRelType.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LBRelType.Appearance.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBRelType.Appearance.ForeColor = System.Drawing.Color.DarkGreen
        Me.LBRelType.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.LBRelType.Appearance.Options.UseBackColor = True
        Me.LBRelType.Appearance.Options.UseFont = True
        Me.LBRelType.Appearance.Options.UseForeColor = True
        Me.LBRelType.Appearance.Options.UseTextOptions = True
        Me.LBRelType.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LBRelType.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.SimpleStyle2
        Me.LBRelType.Items.AddRange(New Object() {resources.GetString("LBRelType.Items"), resources.GetString("LBRelType.Items1"), resources.GetString("LBRelType.Items2"), resources.GetString("LBRelType.Items3")})
        resources.ApplyResources(Me.LBRelType, "LBRelType")
        Me.LBRelType.Name = "LBRelType"
        '
        'BTest
        '
        Me.BTest.Appearance.ForeColor = System.Drawing.Color.MediumBlue
        Me.BTest.Appearance.Options.UseForeColor = True
        resources.ApplyResources(Me.BTest, "BTest")
        Me.BTest.Name = "BTest"
        '
        'BDelete
        '
        Me.BDelete.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.BDelete.Appearance.Options.UseForeColor = True
        resources.ApplyResources(Me.BDelete, "BDelete")
        Me.BDelete.Image = Global.ZenleTro.My.Resources.Resources.delete1
        Me.BDelete.Name = "BDelete"
        '
        'CLTmpUsedSrc
        '
        Me.CLTmpUsedSrc.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.SimpleStyle2
        Me.CLTmpUsedSrc.CheckOnClick = True
        resources.ApplyResources(Me.CLTmpUsedSrc, "CLTmpUsedSrc")
        Me.CLTmpUsedSrc.Name = "CLTmpUsedSrc"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.CLTmpUsedSrc)
        Me.Panel1.Controls.Add(Me.BTest)
        Me.Panel1.Controls.Add(Me.CRunDatabase)
        Me.Panel1.Controls.Add(Me.BTest2)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'CRunDatabase
        '
        resources.ApplyResources(Me.CRunDatabase, "CRunDatabase")
        Me.CRunDatabase.Name = "CRunDatabase"
        Me.CRunDatabase.Properties.Caption = resources.GetString("CRunDatabase.Properties.Caption")
        '
        'BTest2
        '
        Me.BTest2.Appearance.ForeColor = System.Drawing.Color.MediumBlue
        Me.BTest2.Appearance.Options.UseForeColor = True
        resources.ApplyResources(Me.BTest2, "BTest2")
        Me.BTest2.Name = "BTest2"
        '
        'CBActions
        '
        Me.CBActions.Checked = True
        Me.CBActions.GroupIndex = 1
        resources.ApplyResources(Me.CBActions, "CBActions")
        Me.CBActions.Name = "CBActions"
        '
        'PCListSelect
        '
        Me.PCListSelect.Appearance.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PCListSelect.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PCListSelect.Appearance.Options.UseBackColor = True
        Me.PCListSelect.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.SimpleStyle2
        Me.PCListSelect.Controls.Add(Me.BListSelectCancel)
        Me.PCListSelect.Controls.Add(Me.BListSelectOk)
        Me.PCListSelect.Controls.Add(Me.LBSelectList)
        Me.PCListSelect.Controls.Add(Me.LabelControl2)
        resources.ApplyResources(Me.PCListSelect, "PCListSelect")
        Me.PCListSelect.Name = "PCListSelect"
        '
        'BListSelectCancel
        '
        resources.ApplyResources(Me.BListSelectCancel, "BListSelectCancel")
        Me.BListSelectCancel.Name = "BListSelectCancel"
        '
        'BListSelectOk
        '
        resources.ApplyResources(Me.BListSelectOk, "BListSelectOk")
        Me.BListSelectOk.Name = "BListSelectOk"
        '
        'LBSelectList
        '
        Me.LBSelectList.Appearance.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LBSelectList.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LBSelectList.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBSelectList.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.LBSelectList.Appearance.Options.UseBackColor = True
        Me.LBSelectList.Appearance.Options.UseFont = True
        Me.LBSelectList.Appearance.Options.UseTextOptions = True
        Me.LBSelectList.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.[Near]
        Me.LBSelectList.Items.AddRange(New Object() {resources.GetString("LBSelectList.Items"), resources.GetString("LBSelectList.Items1")})
        resources.ApplyResources(Me.LBSelectList, "LBSelectList")
        Me.LBSelectList.Name = "LBSelectList"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl2.Appearance.Options.UseBackColor = True
        Me.LabelControl2.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
        '
        'BEditItem
        '
        Me.BEditItem.Appearance.ForeColor = System.Drawing.Color.RoyalBlue
        Me.BEditItem.Appearance.Options.UseForeColor = True
        resources.ApplyResources(Me.BEditItem, "BEditItem")
        Me.BEditItem.Image = Global.ZenleTro.My.Resources.Resources.maintenance
        Me.BEditItem.Name = "BEditItem"
        '
        'CAdvanced
        '
        resources.ApplyResources(Me.CAdvanced, "CAdvanced")
        Me.CAdvanced.Name = "CAdvanced"
        Me.CAdvanced.Properties.Caption = resources.GetString("CAdvanced.Properties.Caption")
        '
        'BErrLog
        '
        Me.BErrLog.Image = Global.ZenleTro.My.Resources.Resources.errorDefault
        resources.ApplyResources(Me.BErrLog, "BErrLog")
        Me.BErrLog.Name = "BErrLog"
        '
        'BCleanUnused
        '
        Me.BCleanUnused.Image = Global.ZenleTro.My.Resources.Resources.eraser1
        resources.ApplyResources(Me.BCleanUnused, "BCleanUnused")
        Me.BCleanUnused.Name = "BCleanUnused"
        '
        'BEditComment
        '
        Me.BEditComment.Appearance.ForeColor = System.Drawing.Color.RoyalBlue
        Me.BEditComment.Appearance.Options.UseForeColor = True
        resources.ApplyResources(Me.BEditComment, "BEditComment")
        Me.BEditComment.Image = CType(resources.GetObject("BEditComment.Image"), System.Drawing.Image)
        Me.BEditComment.Name = "BEditComment"
        '
        'BHandleOnLoad
        '
        Me.BHandleOnLoad.Appearance.ForeColor = System.Drawing.Color.RoyalBlue
        Me.BHandleOnLoad.Appearance.Options.UseForeColor = True
        Me.BHandleOnLoad.Image = Global.ZenleTro.My.Resources.Resources.arrow_dn_sm2
        resources.ApplyResources(Me.BHandleOnLoad, "BHandleOnLoad")
        Me.BHandleOnLoad.Name = "BHandleOnLoad"
        '
        'BInfo
        '
        Me.BInfo.Appearance.ForeColor = System.Drawing.Color.RoyalBlue
        Me.BInfo.Appearance.Options.UseForeColor = True
        Me.BInfo.Image = CType(resources.GetObject("BInfo.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.BInfo, "BInfo")
        Me.BInfo.Name = "BInfo"
        '
        'BDeleteLocFormats
        '
        Me.BDeleteLocFormats.Image = CType(resources.GetObject("BDeleteLocFormats.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.BDeleteLocFormats, "BDeleteLocFormats")
        Me.BDeleteLocFormats.Name = "BDeleteLocFormats"
        '
        'BClone
        '
        Me.BClone.Appearance.ForeColor = System.Drawing.Color.RoyalBlue
        Me.BClone.Appearance.Options.UseForeColor = True
        resources.ApplyResources(Me.BClone, "BClone")
        Me.BClone.Image = CType(resources.GetObject("BClone.Image"), System.Drawing.Image)
        Me.BClone.Name = "BClone"
        '
        'SimpleButton1
        '
        resources.ApplyResources(Me.BSavePage, "SimpleButton1")
        Me.BSavePage.Image = CType(resources.GetObject("SimpleButton1.Image"), System.Drawing.Image)
        Me.BSavePage.Name = "SimpleButton1"
        '
        'FrmDBStructureEditor
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.BSavePage)
        Me.Controls.Add(Me.BClone)
        Me.Controls.Add(Me.BDeleteLocFormats)
        Me.Controls.Add(Me.BInfo)
        Me.Controls.Add(Me.BHandleOnLoad)
        Me.Controls.Add(Me.PRelation)
        Me.Controls.Add(Me.BEditComment)
        Me.Controls.Add(Me.BCleanUnused)
        Me.Controls.Add(Me.BErrLog)
        Me.Controls.Add(Me.CAdvanced)
        Me.Controls.Add(Me.PCListSelect)
        Me.Controls.Add(Me.CBActions)
        Me.Controls.Add(Me.TLMain)
        Me.Controls.Add(Me.BAddRel)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.TBInfo)
        Me.Controls.Add(Me.CBShowRel)
        Me.Controls.Add(Me.CBShowSrc)
        Me.Controls.Add(Me.BEditItem)
        Me.Controls.Add(Me.BDelete)
        Me.Controls.Add(Me.Panel1)
        Me.HelpButton = True
        Me.Name = "FrmDBStructureEditor"
        Me.ShowInTaskbar = False
        CType(Me.TLMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PRelation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PRelation.ResumeLayout(False)
        Me.PRelation.PerformLayout()
        CType(Me.LBListTables, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LBRelType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CLTmpUsedSrc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.CRunDatabase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PCListSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PCListSelect.ResumeLayout(False)
        Me.PCListSelect.PerformLayout()
        CType(Me.LBSelectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CAdvanced.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CBShowSrc As DevExpress.XtraEditors.CheckButton
    Friend WithEvents CBShowRel As DevExpress.XtraEditors.CheckButton
    Friend WithEvents TBInfo As System.Windows.Forms.TextBox
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BAddRel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TLMain As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TLColumn1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents PRelation As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LBListTables As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents LBRelType As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents LRelationName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BAddRelConfirm As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BRelCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BTest As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BDelete As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CLTmpUsedSrc As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CRunDatabase As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents BTest2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CBActions As DevExpress.XtraEditors.CheckButton
    Friend WithEvents PCListSelect As DevExpress.XtraEditors.PanelControl
    Friend WithEvents BListSelectCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BListSelectOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LBSelectList As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BEditItem As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CAdvanced As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents BErrLog As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BCleanUnused As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BEditComment As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BHandleOnLoad As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BInfo As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BDeleteLocFormats As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BClone As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BSavePage As DevExpress.XtraEditors.SimpleButton

End Class
End Namespace
