Namespace WebElement.Editors.Form
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmValidator
    Inherits zenleTro.OEXtraForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmValidator))
        Me.TextEditExpression = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditMsgError = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelRule = New DevExpress.XtraEditors.PanelControl()
        Me.TextEditName = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.BarTexte = New DevExpress.XtraBars.Bar()
        Me.BSINewRule = New DevExpress.XtraBars.BarSubItem()
        Me.BBI_Predefini = New DevExpress.XtraBars.BarButtonItem()
        Me.BSINewRuleBBIEmpty = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIUp = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIDown = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIDeleteRule = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarLinkContainerItem1 = New DevExpress.XtraBars.BarLinkContainerItem()
        Me.ListBoxRules = New DevExpress.XtraEditors.ListBoxControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelTexte = New DevExpress.XtraEditors.PanelControl()
        Me.PanelBool = New DevExpress.XtraEditors.PanelControl()
        Me.TextEditBoolErrorMsg = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.CheckEditSelect = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.Btn_ok = New DevExpress.XtraEditors.SimpleButton()
        Me.Btn_cancel = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItemTexte = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemBool = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        CType(Me.TextEditExpression.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditMsgError.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelRule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRule.SuspendLayout()
        CType(Me.TextEditName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ListBoxRules, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelTexte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTexte.SuspendLayout()
        CType(Me.PanelBool, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBool.SuspendLayout()
        CType(Me.TextEditBoolErrorMsg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEditSelect.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemTexte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemBool, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextEditExpression
        '
        resources.ApplyResources(Me.TextEditExpression, "TextEditExpression")
        Me.TextEditExpression.Name = "TextEditExpression"
        '
        'TextEditMsgError
        '
        resources.ApplyResources(Me.TextEditMsgError, "TextEditMsgError")
        Me.TextEditMsgError.Name = "TextEditMsgError"
        '
        'LabelControl1
        '
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        '
        'PanelRule
        '
        Me.PanelRule.Controls.Add(Me.TextEditName)
        Me.PanelRule.Controls.Add(Me.LabelControl3)
        Me.PanelRule.Controls.Add(Me.LabelControl2)
        Me.PanelRule.Controls.Add(Me.TextEditExpression)
        Me.PanelRule.Controls.Add(Me.TextEditMsgError)
        Me.PanelRule.Controls.Add(Me.LabelControl1)
        resources.ApplyResources(Me.PanelRule, "PanelRule")
        Me.PanelRule.Name = "PanelRule"
        '
        'TextEditName
        '
        resources.ApplyResources(Me.TextEditName, "TextEditName")
        Me.TextEditName.Name = "TextEditName"
        '
        'LabelControl3
        '
        resources.ApplyResources(Me.LabelControl3, "LabelControl3")
        Me.LabelControl3.Name = "LabelControl3"
        '
        'LabelControl2
        '
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.BarTexte})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBIDeleteRule, Me.BSINewRule, Me.BSINewRuleBBIEmpty, Me.BarLinkContainerItem1, Me.BBI_Predefini, Me.BBIUp, Me.BBIDown})
        Me.BarManager1.MainMenu = Me.BarTexte
        Me.BarManager1.MaxItemId = 11
        '
        'BarTexte
        '
        Me.BarTexte.BarName = "Main menu"
        Me.BarTexte.DockCol = 0
        Me.BarTexte.DockRow = 0
        Me.BarTexte.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.BarTexte.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BSINewRule), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIUp), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIDown), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIDeleteRule)})
        Me.BarTexte.OptionsBar.AllowQuickCustomization = False
        Me.BarTexte.OptionsBar.DrawDragBorder = False
        Me.BarTexte.OptionsBar.MultiLine = True
        Me.BarTexte.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.BarTexte, "BarTexte")
        '
        'BSINewRule
        '
        resources.ApplyResources(Me.BSINewRule, "BSINewRule")
        Me.BSINewRule.Glyph = CType(resources.GetObject("BSINewRule.Glyph"), System.Drawing.Image)
        Me.BSINewRule.Id = 3
        Me.BSINewRule.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Predefini), New DevExpress.XtraBars.LinkPersistInfo(Me.BSINewRuleBBIEmpty)})
        Me.BSINewRule.Name = "BSINewRule"
        Me.BSINewRule.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BBI_Predefini
        '
        resources.ApplyResources(Me.BBI_Predefini, "BBI_Predefini")
        Me.BBI_Predefini.Id = 8
        Me.BBI_Predefini.Name = "BBI_Predefini"
        '
        'BSINewRuleBBIEmpty
        '
        resources.ApplyResources(Me.BSINewRuleBBIEmpty, "BSINewRuleBBIEmpty")
        Me.BSINewRuleBBIEmpty.Id = 6
        Me.BSINewRuleBBIEmpty.Name = "BSINewRuleBBIEmpty"
        '
        'BBIUp
        '
        resources.ApplyResources(Me.BBIUp, "BBIUp")
        Me.BBIUp.Glyph = CType(resources.GetObject("BBIUp.Glyph"), System.Drawing.Image)
        Me.BBIUp.Id = 9
        Me.BBIUp.Name = "BBIUp"
        '
        'BBIDown
        '
        resources.ApplyResources(Me.BBIDown, "BBIDown")
        Me.BBIDown.Glyph = CType(resources.GetObject("BBIDown.Glyph"), System.Drawing.Image)
        Me.BBIDown.Id = 10
        Me.BBIDown.Name = "BBIDown"
        '
        'BBIDeleteRule
        '
        resources.ApplyResources(Me.BBIDeleteRule, "BBIDeleteRule")
        Me.BBIDeleteRule.Glyph = CType(resources.GetObject("BBIDeleteRule.Glyph"), System.Drawing.Image)
        Me.BBIDeleteRule.Id = 1
        Me.BBIDeleteRule.Name = "BBIDeleteRule"
        Me.BBIDeleteRule.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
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
        'BarLinkContainerItem1
        '
        resources.ApplyResources(Me.BarLinkContainerItem1, "BarLinkContainerItem1")
        Me.BarLinkContainerItem1.Id = 7
        Me.BarLinkContainerItem1.Name = "BarLinkContainerItem1"
        '
        'ListBoxRules
        '
        resources.ApplyResources(Me.ListBoxRules, "ListBoxRules")
        Me.ListBoxRules.Name = "ListBoxRules"
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.LabelControl4.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.LabelControl4, "LabelControl4")
        Me.LabelControl4.Name = "LabelControl4"
        '
        'PanelTexte
        '
        Me.PanelTexte.Controls.Add(Me.PanelRule)
        Me.PanelTexte.Controls.Add(Me.LabelControl4)
        Me.PanelTexte.Controls.Add(Me.ListBoxRules)
        resources.ApplyResources(Me.PanelTexte, "PanelTexte")
        Me.PanelTexte.Name = "PanelTexte"
        '
        'PanelBool
        '
        Me.PanelBool.Controls.Add(Me.TextEditBoolErrorMsg)
        Me.PanelBool.Controls.Add(Me.LabelControl5)
        Me.PanelBool.Controls.Add(Me.CheckEditSelect)
        resources.ApplyResources(Me.PanelBool, "PanelBool")
        Me.PanelBool.Name = "PanelBool"
        '
        'TextEditBoolErrorMsg
        '
        resources.ApplyResources(Me.TextEditBoolErrorMsg, "TextEditBoolErrorMsg")
        Me.TextEditBoolErrorMsg.Name = "TextEditBoolErrorMsg"
        '
        'LabelControl5
        '
        resources.ApplyResources(Me.LabelControl5, "LabelControl5")
        Me.LabelControl5.Name = "LabelControl5"
        '
        'CheckEditSelect
        '
        resources.ApplyResources(Me.CheckEditSelect, "CheckEditSelect")
        Me.CheckEditSelect.MenuManager = Me.BarManager1
        Me.CheckEditSelect.Name = "CheckEditSelect"
        Me.CheckEditSelect.Properties.Caption = resources.GetString("CheckEditSelect.Properties.Caption")
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomization = False
        Me.LayoutControl1.Controls.Add(Me.Btn_ok)
        Me.LayoutControl1.Controls.Add(Me.Btn_cancel)
        Me.LayoutControl1.Controls.Add(Me.PanelBool)
        Me.LayoutControl1.Controls.Add(Me.PanelTexte)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'Btn_ok
        '
        Me.Btn_ok.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Btn_ok, "Btn_ok")
        Me.Btn_ok.Name = "Btn_ok"
        Me.Btn_ok.StyleController = Me.LayoutControl1
        '
        'Btn_cancel
        '
        Me.Btn_cancel.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Btn_cancel, "Btn_cancel")
        Me.Btn_cancel.Name = "Btn_cancel"
        Me.Btn_cancel.StyleController = Me.LayoutControl1
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItemTexte, Me.LayoutControlItemBool, Me.LayoutControlItem1, Me.LayoutControlItem2, Me.EmptySpaceItem2, Me.EmptySpaceItem1})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 9, 9)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(509, 302)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItemTexte
        '
        Me.LayoutControlItemTexte.Control = Me.PanelTexte
        resources.ApplyResources(Me.LayoutControlItemTexte, "LayoutControlItemTexte")
        Me.LayoutControlItemTexte.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItemTexte.Name = "LayoutControlItemTexte"
        Me.LayoutControlItemTexte.Size = New System.Drawing.Size(509, 176)
        Me.LayoutControlItemTexte.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemTexte.TextToControlDistance = 0
        Me.LayoutControlItemTexte.TextVisible = False
        '
        'LayoutControlItemBool
        '
        Me.LayoutControlItemBool.Control = Me.PanelBool
        resources.ApplyResources(Me.LayoutControlItemBool, "LayoutControlItemBool")
        Me.LayoutControlItemBool.Location = New System.Drawing.Point(0, 176)
        Me.LayoutControlItemBool.MaxSize = New System.Drawing.Size(0, 64)
        Me.LayoutControlItemBool.MinSize = New System.Drawing.Size(104, 24)
        Me.LayoutControlItemBool.Name = "LayoutControlItemBool"
        Me.LayoutControlItemBool.Size = New System.Drawing.Size(509, 64)
        Me.LayoutControlItemBool.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemBool.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemBool.TextToControlDistance = 0
        Me.LayoutControlItemBool.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.Btn_cancel
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(385, 250)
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
        Me.LayoutControlItem2.Control = Me.Btn_ok
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(261, 250)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'EmptySpaceItem2
        '
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 250)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(104, 24)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(261, 34)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem1
        '
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 240)
        Me.EmptySpaceItem1.MaxSize = New System.Drawing.Size(0, 10)
        Me.EmptySpaceItem1.MinSize = New System.Drawing.Size(10, 10)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(509, 10)
        Me.EmptySpaceItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'FrmValidator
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
        Me.Name = "FrmValidator"
        Me.SaveAndRestaurePosition = False
        Me.ShowInTaskbar = False
        CType(Me.TextEditExpression.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditMsgError.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelRule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRule.ResumeLayout(False)
        Me.PanelRule.PerformLayout()
        CType(Me.TextEditName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ListBoxRules, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelTexte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTexte.ResumeLayout(False)
        Me.PanelTexte.PerformLayout()
        CType(Me.PanelBool, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBool.ResumeLayout(False)
        Me.PanelBool.PerformLayout()
        CType(Me.TextEditBoolErrorMsg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEditSelect.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemTexte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemBool, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TextEditExpression As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditMsgError As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelRule As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents BarTexte As DevExpress.XtraBars.Bar
    Friend WithEvents BBIDeleteRule As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BSINewRule As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BSINewRuleBBIEmpty As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarLinkContainerItem1 As DevExpress.XtraBars.BarLinkContainerItem
    Friend WithEvents TextEditName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BBI_Predefini As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIUp As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIDown As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ListBoxRules As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelTexte As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents PanelBool As DevExpress.XtraEditors.PanelControl
    Friend WithEvents CheckEditSelect As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItemTexte As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemBool As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TextEditBoolErrorMsg As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Btn_cancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Btn_ok As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
End Class
End Namespace
