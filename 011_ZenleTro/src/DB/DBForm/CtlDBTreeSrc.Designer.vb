Namespace DB.DBForm
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlDBTreeSrc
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
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlDBTreeSrc))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.TLMain = New DevExpress.XtraTreeList.TreeList()
        Me.TLColumn1 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.CMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AjouterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NombreEntiereFixeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConstanteNombreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValeurFixeTextuelleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConstanteTexteMultilangueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConstanteLienToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ParametreURLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValeurDelementDuFormulaireinputViaGETOuPOSTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValeurDeLaSessionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ValeurFormatteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MIRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.MIModify = New System.Windows.Forms.ToolStripMenuItem()
        Me.MIRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MIInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.EnregistrerLaPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.TLMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMenu.SuspendLayout()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(180, 120)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControl2
        '
        Me.LayoutControl2.Controls.Add(Me.TLMain)
        resources.ApplyResources(Me.LayoutControl2, "LayoutControl2")
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.OptionsView.UseSkinIndents = False
        Me.LayoutControl2.Root = Me.LayoutControlGroup2
        '
        'TLMain
        '
        Me.TLMain.Appearance.FocusedCell.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TLMain.Appearance.FocusedCell.BackColor2 = System.Drawing.SystemColors.GradientActiveCaption
        Me.TLMain.Appearance.FocusedCell.Options.UseBackColor = True
        Me.TLMain.Appearance.FocusedRow.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLMain.Appearance.FocusedRow.Options.UseFont = True
        Me.TLMain.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLMain.Appearance.Row.Options.UseFont = True
        Me.TLMain.Appearance.SelectedRow.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLMain.Appearance.SelectedRow.Options.UseFont = True
        Me.TLMain.Appearance.TreeLine.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLMain.Appearance.TreeLine.Options.UseFont = True
        Me.TLMain.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TLColumn1})
        Me.TLMain.ContextMenuStrip = Me.CMenu
        resources.ApplyResources(Me.TLMain, "TLMain")
        Me.TLMain.Name = "TLMain"
        Me.TLMain.BeginUnboundLoad()
        Me.TLMain.AppendNode(New Object() {"Test2"}, -1)
        Me.TLMain.AppendNode(New Object() {"Test"}, -1)
        Me.TLMain.EndUnboundLoad()
        Me.TLMain.OptionsBehavior.AutoChangeParent = False
        Me.TLMain.OptionsBehavior.Editable = False
        Me.TLMain.OptionsBehavior.PopulateServiceColumns = True
        Me.TLMain.OptionsBehavior.ResizeNodes = False
        Me.TLMain.OptionsLayout.AddNewColumns = False
        Me.TLMain.OptionsView.ShowColumns = False
        Me.TLMain.OptionsView.ShowIndicator = False
        Me.TLMain.ToolTipController = Me.ToolTipController1
        Me.TLMain.TreeLevelWidth = 25
        '
        'TLColumn1
        '
        resources.ApplyResources(Me.TLColumn1, "TLColumn1")
        Me.TLColumn1.FieldName = "Name"
        Me.TLColumn1.Name = "TLColumn1"
        '
        'CMenu
        '
        Me.CMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AjouterToolStripMenuItem, Me.MIRename, Me.MIModify, Me.MIRemove, Me.ToolStripSeparator1, Me.MIInfo, Me.ToolStripSeparator4, Me.EnregistrerLaPageToolStripMenuItem})
        Me.CMenu.Name = "CMenu"
        resources.ApplyResources(Me.CMenu, "CMenu")
        '
        'AjouterToolStripMenuItem
        '
        Me.AjouterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NombreEntiereFixeToolStripMenuItem, Me.ConstanteNombreToolStripMenuItem, Me.ValeurFixeTextuelleToolStripMenuItem, Me.ConstanteTexteMultilangueToolStripMenuItem, Me.ConstanteLienToolStripMenuItem, Me.ToolStripSeparator2, Me.ParametreURLToolStripMenuItem, Me.ValeurDelementDuFormulaireinputViaGETOuPOSTToolStripMenuItem, Me.ValeurDeLaSessionToolStripMenuItem, Me.ToolStripSeparator3, Me.ValeurFormatteToolStripMenuItem})
        Me.AjouterToolStripMenuItem.Name = "AjouterToolStripMenuItem"
        resources.ApplyResources(Me.AjouterToolStripMenuItem, "AjouterToolStripMenuItem")
        '
        'NombreEntiereFixeToolStripMenuItem
        '
        Me.NombreEntiereFixeToolStripMenuItem.Name = "NombreEntiereFixeToolStripMenuItem"
        resources.ApplyResources(Me.NombreEntiereFixeToolStripMenuItem, "NombreEntiereFixeToolStripMenuItem")
        '
        'ConstanteNombreToolStripMenuItem
        '
        resources.ApplyResources(Me.ConstanteNombreToolStripMenuItem, "ConstanteNombreToolStripMenuItem")
        Me.ConstanteNombreToolStripMenuItem.Name = "ConstanteNombreToolStripMenuItem"
        '
        'ValeurFixeTextuelleToolStripMenuItem
        '
        resources.ApplyResources(Me.ValeurFixeTextuelleToolStripMenuItem, "ValeurFixeTextuelleToolStripMenuItem")
        Me.ValeurFixeTextuelleToolStripMenuItem.Name = "ValeurFixeTextuelleToolStripMenuItem"
        '
        'ConstanteTexteMultilangueToolStripMenuItem
        '
        resources.ApplyResources(Me.ConstanteTexteMultilangueToolStripMenuItem, "ConstanteTexteMultilangueToolStripMenuItem")
        Me.ConstanteTexteMultilangueToolStripMenuItem.Name = "ConstanteTexteMultilangueToolStripMenuItem"
        '
        'ConstanteLienToolStripMenuItem
        '
        resources.ApplyResources(Me.ConstanteLienToolStripMenuItem, "ConstanteLienToolStripMenuItem")
        Me.ConstanteLienToolStripMenuItem.Name = "ConstanteLienToolStripMenuItem"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'ParametreURLToolStripMenuItem
        '
        Me.ParametreURLToolStripMenuItem.Name = "ParametreURLToolStripMenuItem"
        resources.ApplyResources(Me.ParametreURLToolStripMenuItem, "ParametreURLToolStripMenuItem")
        '
        'ValeurDelementDuFormulaireinputViaGETOuPOSTToolStripMenuItem
        '
        resources.ApplyResources(Me.ValeurDelementDuFormulaireinputViaGETOuPOSTToolStripMenuItem, "ValeurDelementDuFormulaireinputViaGETOuPOSTToolStripMenuItem")
        Me.ValeurDelementDuFormulaireinputViaGETOuPOSTToolStripMenuItem.Name = "ValeurDelementDuFormulaireinputViaGETOuPOSTToolStripMenuItem"
        '
        'ValeurDeLaSessionToolStripMenuItem
        '
        resources.ApplyResources(Me.ValeurDeLaSessionToolStripMenuItem, "ValeurDeLaSessionToolStripMenuItem")
        Me.ValeurDeLaSessionToolStripMenuItem.Name = "ValeurDeLaSessionToolStripMenuItem"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'ValeurFormatteToolStripMenuItem
        '
        Me.ValeurFormatteToolStripMenuItem.Name = "ValeurFormatteToolStripMenuItem"
        resources.ApplyResources(Me.ValeurFormatteToolStripMenuItem, "ValeurFormatteToolStripMenuItem")
        '
        'MIRename
        '
        Me.MIRename.Name = "MIRename"
        resources.ApplyResources(Me.MIRename, "MIRename")
        '
        'MIModify
        '
        Me.MIModify.Name = "MIModify"
        resources.ApplyResources(Me.MIModify, "MIModify")
        '
        'MIRemove
        '
        Me.MIRemove.Name = "MIRemove"
        resources.ApplyResources(Me.MIRemove, "MIRemove")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'MIInfo
        '
        Me.MIInfo.Name = "MIInfo"
        resources.ApplyResources(Me.MIInfo, "MIInfo")
        '
        'LayoutControlGroup2
        '
        resources.ApplyResources(Me.LayoutControlGroup2, "LayoutControlGroup2")
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.OptionsItemText.TextToControlDistance = 5
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(334, 356)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.TLMain
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(332, 354)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'EnregistrerLaPageToolStripMenuItem
        '
        Me.EnregistrerLaPageToolStripMenuItem.Name = "EnregistrerLaPageToolStripMenuItem"
        resources.ApplyResources(Me.EnregistrerLaPageToolStripMenuItem, "EnregistrerLaPageToolStripMenuItem")
        '
        'CtlDBTreeSrc
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl2)
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "CtlDBTreeSrc"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.TLMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMenu.ResumeLayout(False)
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents TLMain As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TLColumn1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents CMenu As ContextMenuStrip
    Friend WithEvents AjouterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MIRename As ToolStripMenuItem
    Friend WithEvents ValeurFixeTextuelleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NombreEntiereFixeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents MIInfo As ToolStripMenuItem
    Friend WithEvents ConstanteNombreToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ParametreURLToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ValeurDelementDuFormulaireinputViaGETOuPOSTToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ValeurFormatteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ValeurDeLaSessionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MIRemove As ToolStripMenuItem
    Friend WithEvents ConstanteTexteMultilangueToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ConstanteLienToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MIModify As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents EnregistrerLaPageToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
