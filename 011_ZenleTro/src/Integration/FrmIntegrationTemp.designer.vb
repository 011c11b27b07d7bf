Namespace Integration
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmIntegrationTemp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIntegrationTemp))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSBActivateOC = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.TLSystemPages = New DevExpress.XtraTreeList.TreeList()
        Me.TLColumn1 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TCIntegrationSystem = New System.Windows.Forms.TabControl()
        Me.TPPages = New System.Windows.Forms.TabPage()
        Me.BAssignPage = New System.Windows.Forms.Button()
        Me.LPageDescr = New System.Windows.Forms.Label()
        Me.TPBlocks = New System.Windows.Forms.TabPage()
        Me.LBlockInfo = New System.Windows.Forms.Label()
        Me.BTakeBlock = New System.Windows.Forms.Button()
        Me.TLBlocks = New DevExpress.XtraTreeList.TreeList()
        Me.TreeListColumn1 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.TLSystemPages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TCIntegrationSystem.SuspendLayout()
        Me.TPPages.SuspendLayout()
        Me.TPBlocks.SuspendLayout()
        CType(Me.TLBlocks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBActivateOC, Me.ToolStripButton4, Me.ToolStripSeparator1, Me.ToolStripButton2})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'TSBActivateOC
        '
        Me.TSBActivateOC.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.TSBActivateOC, "TSBActivateOC")
        Me.TSBActivateOC.Name = "TSBActivateOC"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton4, "ToolStripButton4")
        Me.ToolStripButton4.Name = "ToolStripButton4"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'TLSystemPages
        '
        Me.TLSystemPages.Appearance.FocusedCell.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TLSystemPages.Appearance.FocusedCell.BackColor2 = System.Drawing.SystemColors.GradientActiveCaption
        Me.TLSystemPages.Appearance.FocusedCell.Options.UseBackColor = True
        Me.TLSystemPages.Appearance.FocusedRow.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLSystemPages.Appearance.FocusedRow.Options.UseFont = True
        Me.TLSystemPages.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLSystemPages.Appearance.Row.Options.UseFont = True
        Me.TLSystemPages.Appearance.SelectedRow.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLSystemPages.Appearance.SelectedRow.Options.UseFont = True
        Me.TLSystemPages.Appearance.TreeLine.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLSystemPages.Appearance.TreeLine.Options.UseFont = True
        Me.TLSystemPages.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TLColumn1})
        resources.ApplyResources(Me.TLSystemPages, "TLSystemPages")
        Me.TLSystemPages.Name = "TLSystemPages"
        Me.TLSystemPages.BeginUnboundLoad()
        Me.TLSystemPages.AppendNode(New Object() {"Test2"}, -1)
        Me.TLSystemPages.AppendNode(New Object() {"Test"}, -1)
        Me.TLSystemPages.EndUnboundLoad()
        Me.TLSystemPages.OptionsBehavior.AutoChangeParent = False
        Me.TLSystemPages.OptionsBehavior.Editable = False
        Me.TLSystemPages.OptionsBehavior.PopulateServiceColumns = True
        Me.TLSystemPages.OptionsBehavior.ResizeNodes = False
        Me.TLSystemPages.OptionsLayout.AddNewColumns = False
        Me.TLSystemPages.OptionsView.ShowColumns = False
        Me.TLSystemPages.OptionsView.ShowIndicator = False
        Me.TLSystemPages.TreeLevelWidth = 25
        '
        'TLColumn1
        '
        resources.ApplyResources(Me.TLColumn1, "TLColumn1")
        Me.TLColumn1.FieldName = "Name"
        Me.TLColumn1.Name = "TLColumn1"
        '
        'TCIntegrationSystem
        '
        Me.TCIntegrationSystem.Controls.Add(Me.TPPages)
        Me.TCIntegrationSystem.Controls.Add(Me.TPBlocks)
        resources.ApplyResources(Me.TCIntegrationSystem, "TCIntegrationSystem")
        Me.TCIntegrationSystem.Name = "TCIntegrationSystem"
        Me.TCIntegrationSystem.SelectedIndex = 0
        '
        'TPPages
        '
        Me.TPPages.Controls.Add(Me.BAssignPage)
        Me.TPPages.Controls.Add(Me.LPageDescr)
        Me.TPPages.Controls.Add(Me.TLSystemPages)
        resources.ApplyResources(Me.TPPages, "TPPages")
        Me.TPPages.Name = "TPPages"
        Me.TPPages.UseVisualStyleBackColor = True
        '
        'BAssignPage
        '
        resources.ApplyResources(Me.BAssignPage, "BAssignPage")
        Me.BAssignPage.Name = "BAssignPage"
        Me.BAssignPage.UseVisualStyleBackColor = True
        '
        'LPageDescr
        '
        Me.LPageDescr.AutoEllipsis = True
        resources.ApplyResources(Me.LPageDescr, "LPageDescr")
        Me.LPageDescr.Name = "LPageDescr"
        '
        'TPBlocks
        '
        Me.TPBlocks.Controls.Add(Me.LBlockInfo)
        Me.TPBlocks.Controls.Add(Me.BTakeBlock)
        Me.TPBlocks.Controls.Add(Me.TLBlocks)
        resources.ApplyResources(Me.TPBlocks, "TPBlocks")
        Me.TPBlocks.Name = "TPBlocks"
        Me.TPBlocks.UseVisualStyleBackColor = True
        '
        'LBlockInfo
        '
        Me.LBlockInfo.AutoEllipsis = True
        resources.ApplyResources(Me.LBlockInfo, "LBlockInfo")
        Me.LBlockInfo.Name = "LBlockInfo"
        '
        'BTakeBlock
        '
        resources.ApplyResources(Me.BTakeBlock, "BTakeBlock")
        Me.BTakeBlock.Name = "BTakeBlock"
        Me.BTakeBlock.UseVisualStyleBackColor = True
        '
        'TLBlocks
        '
        Me.TLBlocks.Appearance.FocusedCell.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TLBlocks.Appearance.FocusedCell.BackColor2 = System.Drawing.SystemColors.GradientActiveCaption
        Me.TLBlocks.Appearance.FocusedCell.Options.UseBackColor = True
        Me.TLBlocks.Appearance.FocusedRow.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLBlocks.Appearance.FocusedRow.Options.UseFont = True
        Me.TLBlocks.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLBlocks.Appearance.Row.Options.UseFont = True
        Me.TLBlocks.Appearance.SelectedRow.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLBlocks.Appearance.SelectedRow.Options.UseFont = True
        Me.TLBlocks.Appearance.TreeLine.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLBlocks.Appearance.TreeLine.Options.UseFont = True
        Me.TLBlocks.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TreeListColumn1})
        resources.ApplyResources(Me.TLBlocks, "TLBlocks")
        Me.TLBlocks.Name = "TLBlocks"
        Me.TLBlocks.BeginUnboundLoad()
        Me.TLBlocks.AppendNode(New Object() {"Test2"}, -1)
        Me.TLBlocks.AppendNode(New Object() {"Test"}, -1)
        Me.TLBlocks.EndUnboundLoad()
        Me.TLBlocks.OptionsBehavior.AutoChangeParent = False
        Me.TLBlocks.OptionsBehavior.Editable = False
        Me.TLBlocks.OptionsBehavior.PopulateServiceColumns = True
        Me.TLBlocks.OptionsBehavior.ResizeNodes = False
        Me.TLBlocks.OptionsLayout.AddNewColumns = False
        Me.TLBlocks.OptionsView.ShowColumns = False
        Me.TLBlocks.OptionsView.ShowIndicator = False
        Me.TLBlocks.TreeLevelWidth = 25
        '
        'TreeListColumn1
        '
        resources.ApplyResources(Me.TreeListColumn1, "TreeListColumn1")
        Me.TreeListColumn1.FieldName = "Name"
        Me.TreeListColumn1.Name = "TreeListColumn1"
        '
        'FrmIntegrationTemp
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TCIntegrationSystem)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "FrmIntegrationTemp"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.TLSystemPages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TCIntegrationSystem.ResumeLayout(False)
        Me.TPPages.ResumeLayout(False)
        Me.TPBlocks.ResumeLayout(False)
        CType(Me.TLBlocks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSBActivateOC As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TLSystemPages As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TLColumn1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TCIntegrationSystem As System.Windows.Forms.TabControl
    Friend WithEvents TPPages As System.Windows.Forms.TabPage
    Friend WithEvents LPageDescr As System.Windows.Forms.Label
    Friend WithEvents TPBlocks As System.Windows.Forms.TabPage
    Friend WithEvents TLBlocks As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TreeListColumn1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents BAssignPage As System.Windows.Forms.Button
    Friend WithEvents LBlockInfo As System.Windows.Forms.Label
    Friend WithEvents BTakeBlock As System.Windows.Forms.Button
End Class
End Namespace
