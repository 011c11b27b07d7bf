Namespace DB.DBForm

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DBEditor
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.CBShowSrc = New DevExpress.XtraEditors.CheckButton()
        Me.CBShowRel = New DevExpress.XtraEditors.CheckButton()
        Me.TBInfo = New System.Windows.Forms.TextBox()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.BAddRel = New DevExpress.XtraEditors.SimpleButton()
        Me.ListBox = New DevExpress.XtraEditors.ListBoxControl()
        Me.TLMain = New DevExpress.XtraTreeList.TreeList()
        Me.TLColumn1 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.PRelation = New DevExpress.XtraEditors.PanelControl()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.BAddRelConfirm = New DevExpress.XtraEditors.SimpleButton()
        Me.LBListTables = New DevExpress.XtraEditors.ListBoxControl()
        Me.LRelationName = New DevExpress.XtraEditors.LabelControl()
        Me.LBRelType = New DevExpress.XtraEditors.ListBoxControl()
        Me.CBFilters = New DevExpress.XtraEditors.CheckButton()
        Me.BTest = New DevExpress.XtraEditors.SimpleButton()
        Me.BDelete = New DevExpress.XtraEditors.SimpleButton()
        Me.BDBGen = New DevExpress.XtraEditors.SimpleButton()
        Me.CLTmpUsedSrc = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CRunDatabase = New DevExpress.XtraEditors.CheckEdit()
        Me.BTest2 = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.ListBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TLMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PRelation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PRelation.SuspendLayout()
        CType(Me.LBListTables, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LBRelType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CLTmpUsedSrc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.CRunDatabase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CBShowSrc
        '
        Me.CBShowSrc.Checked = True
        Me.CBShowSrc.GroupIndex = 1
        Me.CBShowSrc.Location = New System.Drawing.Point(12, 47)
        Me.CBShowSrc.Name = "CBShowSrc"
        Me.CBShowSrc.Size = New System.Drawing.Size(75, 18)
        Me.CBShowSrc.TabIndex = 1
        Me.CBShowSrc.Text = "Sources"
        '
        'CBShowRel
        '
        Me.CBShowRel.GroupIndex = 1
        Me.CBShowRel.Location = New System.Drawing.Point(93, 47)
        Me.CBShowRel.Name = "CBShowRel"
        Me.CBShowRel.Size = New System.Drawing.Size(75, 18)
        Me.CBShowRel.TabIndex = 2
        Me.CBShowRel.TabStop = False
        Me.CBShowRel.Text = "Relations"
        '
        'TBInfo
        '
        Me.TBInfo.Location = New System.Drawing.Point(348, 71)
        Me.TBInfo.Multiline = True
        Me.TBInfo.Name = "TBInfo"
        Me.TBInfo.Size = New System.Drawing.Size(372, 118)
        Me.TBInfo.TabIndex = 3
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(12, 28)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(42, 13)
        Me.LabelControl1.TabIndex = 4
        Me.LabelControl1.Text = "Montrer:"
        '
        'BAddRel
        '
        Me.BAddRel.Appearance.ForeColor = System.Drawing.Color.DarkGreen
        Me.BAddRel.Appearance.Options.UseForeColor = True
        Me.BAddRel.Enabled = False
        Me.BAddRel.Location = New System.Drawing.Point(348, 206)
        Me.BAddRel.Name = "BAddRel"
        Me.BAddRel.Size = New System.Drawing.Size(80, 20)
        Me.BAddRel.TabIndex = 5
        Me.BAddRel.Text = "(+) Relation"
        '
        'ListBox
        '
        Me.ListBox.Appearance.BackColor = System.Drawing.Color.Bisque
        Me.ListBox.Appearance.Options.UseBackColor = True
        Me.ListBox.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Style3D
        Me.ListBox.Items.AddRange(New Object() {"(hidden)"})
        Me.ListBox.Location = New System.Drawing.Point(600, 12)
        Me.ListBox.Name = "ListBox"
        Me.ListBox.Size = New System.Drawing.Size(120, 29)
        Me.ListBox.TabIndex = 6
        Me.ListBox.Visible = False
        '
        'TLMain
        '
        Me.TLMain.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TLColumn1})
        Me.TLMain.Location = New System.Drawing.Point(9, 71)
        Me.TLMain.Name = "TLMain"
        Me.TLMain.OptionsBehavior.Editable = False
        Me.TLMain.Size = New System.Drawing.Size(333, 427)
        Me.TLMain.TabIndex = 7
        Me.TLMain.TreeLevelWidth = 25
        '
        'TLColumn1
        '
        Me.TLColumn1.Caption = "Name"
        Me.TLColumn1.FieldName = "Name"
        Me.TLColumn1.Name = "TLColumn1"
        Me.TLColumn1.Visible = True
        Me.TLColumn1.VisibleIndex = 0
        '
        'PRelation
        '
        Me.PRelation.Appearance.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PRelation.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PRelation.Appearance.Options.UseBackColor = True
        Me.PRelation.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Style3D
        Me.PRelation.Controls.Add(Me.SimpleButton1)
        Me.PRelation.Controls.Add(Me.BAddRelConfirm)
        Me.PRelation.Controls.Add(Me.LBListTables)
        Me.PRelation.Controls.Add(Me.LRelationName)
        Me.PRelation.Controls.Add(Me.LBRelType)
        Me.PRelation.Location = New System.Drawing.Point(9, 293)
        Me.PRelation.Name = "PRelation"
        Me.PRelation.Size = New System.Drawing.Size(352, 205)
        Me.PRelation.TabIndex = 100
        Me.PRelation.Visible = False
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(263, 177)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton1.TabIndex = 4
        Me.SimpleButton1.Text = "Cancel"
        '
        'BAddRelConfirm
        '
        Me.BAddRelConfirm.Location = New System.Drawing.Point(182, 177)
        Me.BAddRelConfirm.Name = "BAddRelConfirm"
        Me.BAddRelConfirm.Size = New System.Drawing.Size(75, 23)
        Me.BAddRelConfirm.TabIndex = 4
        Me.BAddRelConfirm.Text = "Add"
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
        Me.LBListTables.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LBListTables.Items.AddRange(New Object() {"Table", "Table"})
        Me.LBListTables.Location = New System.Drawing.Point(182, 28)
        Me.LBListTables.Name = "LBListTables"
        Me.LBListTables.Size = New System.Drawing.Size(156, 132)
        Me.LBListTables.TabIndex = 2
        '
        'LRelationName
        '
        Me.LRelationName.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LRelationName.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LRelationName.Appearance.Options.UseBackColor = True
        Me.LRelationName.Appearance.Options.UseFont = True
        Me.LRelationName.Location = New System.Drawing.Point(13, 6)
        Me.LRelationName.Name = "LRelationName"
        Me.LRelationName.Size = New System.Drawing.Size(77, 16)
        Me.LRelationName.TabIndex = 3
        Me.LRelationName.Text = "Add Relation:"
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
        Me.LBRelType.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Style3D
        Me.LBRelType.Items.AddRange(New Object() {"(0..N) ———> 1", "1 <——— (0..N)", "(0..M) <———> (0..N)", "1 ———> 1"})
        Me.LBRelType.Location = New System.Drawing.Point(13, 54)
        Me.LBRelType.Name = "LBRelType"
        Me.LBRelType.Size = New System.Drawing.Size(157, 68)
        Me.LBRelType.TabIndex = 1
        '
        'CBFilters
        '
        Me.CBFilters.GroupIndex = 1
        Me.CBFilters.Location = New System.Drawing.Point(174, 47)
        Me.CBFilters.Name = "CBFilters"
        Me.CBFilters.Size = New System.Drawing.Size(75, 18)
        Me.CBFilters.TabIndex = 9
        Me.CBFilters.TabStop = False
        Me.CBFilters.Text = "Filters"
        '
        'BTest
        '
        Me.BTest.Appearance.ForeColor = System.Drawing.Color.MediumBlue
        Me.BTest.Appearance.Options.UseForeColor = True
        Me.BTest.Location = New System.Drawing.Point(90, 3)
        Me.BTest.Name = "BTest"
        Me.BTest.Size = New System.Drawing.Size(80, 20)
        Me.BTest.TabIndex = 10
        Me.BTest.Text = "Test Get"
        '
        'BDelete
        '
        Me.BDelete.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.BDelete.Appearance.Options.UseForeColor = True
        Me.BDelete.Enabled = False
        Me.BDelete.Location = New System.Drawing.Point(348, 235)
        Me.BDelete.Name = "BDelete"
        Me.BDelete.Size = New System.Drawing.Size(80, 20)
        Me.BDelete.TabIndex = 11
        Me.BDelete.Text = "(X) Delete"
        '
        'BDBGen
        '
        Me.BDBGen.Appearance.ForeColor = System.Drawing.Color.MediumBlue
        Me.BDBGen.Appearance.Options.UseForeColor = True
        Me.BDBGen.Location = New System.Drawing.Point(90, 67)
        Me.BDBGen.Name = "BDBGen"
        Me.BDBGen.Size = New System.Drawing.Size(80, 20)
        Me.BDBGen.TabIndex = 101
        Me.BDBGen.Text = "DBGen"
        '
        'CLTmpUsedSrc
        '
        Me.CLTmpUsedSrc.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Style3D
        Me.CLTmpUsedSrc.CheckOnClick = True
        Me.CLTmpUsedSrc.Location = New System.Drawing.Point(3, 3)
        Me.CLTmpUsedSrc.Name = "CLTmpUsedSrc"
        Me.CLTmpUsedSrc.Size = New System.Drawing.Size(64, 40)
        Me.CLTmpUsedSrc.TabIndex = 102
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.CLTmpUsedSrc)
        Me.Panel1.Controls.Add(Me.BTest)
        Me.Panel1.Controls.Add(Me.BDBGen)
        Me.Panel1.Controls.Add(Me.CRunDatabase)
        Me.Panel1.Controls.Add(Me.BTest2)
        Me.Panel1.Location = New System.Drawing.Point(541, 207)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(177, 169)
        Me.Panel1.TabIndex = 103
        '
        'CRunDatabase
        '
        Me.CRunDatabase.Location = New System.Drawing.Point(4, 110)
        Me.CRunDatabase.Name = "CRunDatabase"
        Me.CRunDatabase.Properties.Caption = "Run SQL on database"
        Me.CRunDatabase.Size = New System.Drawing.Size(166, 19)
        Me.CRunDatabase.TabIndex = 103
        '
        'BTest2
        '
        Me.BTest2.Appearance.ForeColor = System.Drawing.Color.MediumBlue
        Me.BTest2.Appearance.Options.UseForeColor = True
        Me.BTest2.Location = New System.Drawing.Point(90, 29)
        Me.BTest2.Name = "BTest2"
        Me.BTest2.Size = New System.Drawing.Size(80, 20)
        Me.BTest2.TabIndex = 104
        Me.BTest2.Text = "Test Add"
        '
        'DBEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(777, 510)
        Me.Controls.Add(Me.PRelation)
        Me.Controls.Add(Me.CBFilters)
        Me.Controls.Add(Me.TLMain)
        Me.Controls.Add(Me.BAddRel)
        Me.Controls.Add(Me.ListBox)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.TBInfo)
        Me.Controls.Add(Me.CBShowRel)
        Me.Controls.Add(Me.CBShowSrc)
        Me.Controls.Add(Me.BDelete)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "DBEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gestion de données et de relations"
        CType(Me.ListBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TLMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PRelation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PRelation.ResumeLayout(False)
        Me.PRelation.PerformLayout()
        CType(Me.LBListTables, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LBRelType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CLTmpUsedSrc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.CRunDatabase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CBShowSrc As DevExpress.XtraEditors.CheckButton
    Friend WithEvents CBShowRel As DevExpress.XtraEditors.CheckButton
    Friend WithEvents TBInfo As System.Windows.Forms.TextBox
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BAddRel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ListBox As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents TLMain As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TLColumn1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents PRelation As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LBListTables As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents LBRelType As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents LRelationName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BAddRelConfirm As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CBFilters As DevExpress.XtraEditors.CheckButton
    Friend WithEvents BTest As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BDelete As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BDBGen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CLTmpUsedSrc As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CRunDatabase As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents BTest2 As DevExpress.XtraEditors.SimpleButton

#End Region

End Class

End Namespace
