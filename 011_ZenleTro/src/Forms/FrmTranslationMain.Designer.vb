Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTranslationMain
	Inherits OEXtraForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTranslationMain))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.CheckWidthTemplate = New DevExpress.XtraEditors.CheckEdit()
        Me.BtnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.ComboCompetence = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ImgComboLanguageTarget = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.ImgComboLanguageSource = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.RadioMode = New DevExpress.XtraEditors.RadioGroup()
        Me.BtnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.RadioPages = New DevExpress.XtraEditors.RadioGroup()
        Me.RadioAction = New DevExpress.XtraEditors.RadioGroup()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemTarget = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemCompetences = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ImageCollectionFlag32 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.CheckWidthTemplate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboCompetence.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgComboLanguageTarget.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgComboLanguageSource.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioMode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioPages.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioAction.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemCompetences, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollectionFlag32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomization = False
        Me.LayoutControl1.Controls.Add(Me.CheckWidthTemplate)
        Me.LayoutControl1.Controls.Add(Me.BtnOk)
        Me.LayoutControl1.Controls.Add(Me.ComboCompetence)
        Me.LayoutControl1.Controls.Add(Me.ImgComboLanguageTarget)
        Me.LayoutControl1.Controls.Add(Me.ImgComboLanguageSource)
        Me.LayoutControl1.Controls.Add(Me.RadioMode)
        Me.LayoutControl1.Controls.Add(Me.BtnCancel)
        Me.LayoutControl1.Controls.Add(Me.RadioPages)
        Me.LayoutControl1.Controls.Add(Me.RadioAction)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'CheckWidthTemplate
        '
        resources.ApplyResources(Me.CheckWidthTemplate, "CheckWidthTemplate")
        Me.CheckWidthTemplate.Name = "CheckWidthTemplate"
        Me.CheckWidthTemplate.Properties.Caption = resources.GetString("CheckWidthTemplate.Properties.Caption")
        Me.CheckWidthTemplate.StyleController = Me.LayoutControl1
        '
        'BtnOk
        '
        Me.BtnOk.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnOk, "BtnOk")
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.StyleController = Me.LayoutControl1
        '
        'ComboCompetence
        '
        resources.ApplyResources(Me.ComboCompetence, "ComboCompetence")
        Me.ComboCompetence.Name = "ComboCompetence"
        Me.ComboCompetence.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboCompetence.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboCompetence.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.ComboCompetence.StyleController = Me.LayoutControl1
        '
        'ImgComboLanguageTarget
        '
        resources.ApplyResources(Me.ImgComboLanguageTarget, "ImgComboLanguageTarget")
        Me.ImgComboLanguageTarget.Name = "ImgComboLanguageTarget"
        Me.ImgComboLanguageTarget.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ImgComboLanguageTarget.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ImgComboLanguageTarget.StyleController = Me.LayoutControl1
        '
        'ImgComboLanguageSource
        '
        resources.ApplyResources(Me.ImgComboLanguageSource, "ImgComboLanguageSource")
        Me.ImgComboLanguageSource.Name = "ImgComboLanguageSource"
        Me.ImgComboLanguageSource.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ImgComboLanguageSource.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ImgComboLanguageSource.StyleController = Me.LayoutControl1
        '
        'RadioMode
        '
        resources.ApplyResources(Me.RadioMode, "RadioMode")
        Me.RadioMode.Name = "RadioMode"
        Me.RadioMode.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RadioMode.Properties.Appearance.Options.UseBackColor = True
        Me.RadioMode.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RadioMode.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("RadioMode.Properties.Items"), resources.GetString("RadioMode.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("RadioMode.Properties.Items2"), resources.GetString("RadioMode.Properties.Items3"))})
        Me.RadioMode.StyleController = Me.LayoutControl1
        '
        'BtnCancel
        '
        Me.BtnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.StyleController = Me.LayoutControl1
        '
        'RadioPages
        '
        resources.ApplyResources(Me.RadioPages, "RadioPages")
        Me.RadioPages.Name = "RadioPages"
        Me.RadioPages.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RadioPages.Properties.Appearance.Options.UseBackColor = True
        Me.RadioPages.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RadioPages.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("RadioPages.Properties.Items"), resources.GetString("RadioPages.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("RadioPages.Properties.Items2"), resources.GetString("RadioPages.Properties.Items3")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("RadioPages.Properties.Items4"), resources.GetString("RadioPages.Properties.Items5"))})
        Me.RadioPages.StyleController = Me.LayoutControl1
        '
        'RadioAction
        '
        resources.ApplyResources(Me.RadioAction, "RadioAction")
        Me.RadioAction.Name = "RadioAction"
        Me.RadioAction.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RadioAction.Properties.Appearance.Options.UseBackColor = True
        Me.RadioAction.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RadioAction.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("RadioAction.Properties.Items"), resources.GetString("RadioAction.Properties.Items1"))})
        Me.RadioAction.StyleController = Me.LayoutControl1
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem5, Me.LayoutControlItemTarget, Me.LayoutControlItemCompetences, Me.LayoutControlItem8, Me.LayoutControlItem9, Me.EmptySpaceItem1, Me.LayoutControlItem4})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(345, 287)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.RadioMode
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 126)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(325, 27)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(85, 13)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.RadioPages
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 37)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(325, 66)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(85, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.RadioAction
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(325, 37)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(85, 13)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.ImgComboLanguageSource
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 153)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(325, 24)
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(85, 13)
        '
        'LayoutControlItemTarget
        '
        Me.LayoutControlItemTarget.Control = Me.ImgComboLanguageTarget
        resources.ApplyResources(Me.LayoutControlItemTarget, "LayoutControlItemTarget")
        Me.LayoutControlItemTarget.Location = New System.Drawing.Point(0, 177)
        Me.LayoutControlItemTarget.Name = "LayoutControlItemTarget"
        Me.LayoutControlItemTarget.Size = New System.Drawing.Size(325, 24)
        Me.LayoutControlItemTarget.TextSize = New System.Drawing.Size(85, 13)
        '
        'LayoutControlItemCompetences
        '
        Me.LayoutControlItemCompetences.Control = Me.ComboCompetence
        resources.ApplyResources(Me.LayoutControlItemCompetences, "LayoutControlItemCompetences")
        Me.LayoutControlItemCompetences.Location = New System.Drawing.Point(0, 201)
        Me.LayoutControlItemCompetences.Name = "LayoutControlItemCompetences"
        Me.LayoutControlItemCompetences.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 10)
        Me.LayoutControlItemCompetences.Size = New System.Drawing.Size(325, 32)
        Me.LayoutControlItemCompetences.TextSize = New System.Drawing.Size(85, 13)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.BtnCancel
        resources.ApplyResources(Me.LayoutControlItem8, "LayoutControlItem8")
        Me.LayoutControlItem8.Location = New System.Drawing.Point(201, 233)
        Me.LayoutControlItem8.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem8.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem8.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextToControlDistance = 0
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.BtnOk
        resources.ApplyResources(Me.LayoutControlItem9, "LayoutControlItem9")
        Me.LayoutControlItem9.Location = New System.Drawing.Point(77, 233)
        Me.LayoutControlItem9.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem9.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem9.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextToControlDistance = 0
        Me.LayoutControlItem9.TextVisible = False
        '
        'EmptySpaceItem1
        '
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 233)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(77, 34)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.CheckWidthTemplate
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 103)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(325, 23)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextToControlDistance = 0
        Me.LayoutControlItem4.TextVisible = False
        '
        'ImageCollectionFlag32
        '
        Me.ImageCollectionFlag32.ImageStream = CType(resources.GetObject("ImageCollectionFlag32.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'ImageCollection1
        '
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'FrmTranslationMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowIcon = False
        Me.Name = "FrmTranslationMain"
        Me.SaveAndRestaurePosition = False
        Me.ShowInTaskbar = False
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.CheckWidthTemplate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboCompetence.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgComboLanguageTarget.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgComboLanguageSource.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioMode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioPages.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioAction.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemCompetences, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollectionFlag32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents RadioPages As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents RadioMode As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents ImgComboLanguageTarget As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents ImgComboLanguageSource As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ComboCompetence As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents RadioAction As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BtnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemTarget As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemCompetences As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents ImageCollectionFlag32 As DevExpress.Utils.ImageCollection
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents CheckWidthTemplate As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
