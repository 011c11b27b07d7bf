Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTranslationTypeChoice
    Inherits OEXtraForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTranslationTypeChoice))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.BtnManual = New DevExpress.XtraEditors.SimpleButton()
        Me.LblTxtNoOHT = New DevExpress.XtraEditors.LabelControl()
        Me.LblTextOHT = New DevExpress.XtraEditors.LabelControl()
        Me.BtnQuote = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItemOHT = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemNoOHT = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemBtnQuote = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemOHT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemNoOHT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemBtnQuote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomization = False
        Me.LayoutControl1.Controls.Add(Me.BtnManual)
        Me.LayoutControl1.Controls.Add(Me.LblTxtNoOHT)
        Me.LayoutControl1.Controls.Add(Me.LblTextOHT)
        Me.LayoutControl1.Controls.Add(Me.BtnQuote)
        Me.LayoutControl1.Controls.Add(Me.BtnCancel)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'BtnManual
        '
        Me.BtnManual.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnManual, "BtnManual")
        Me.BtnManual.Name = "BtnManual"
        Me.BtnManual.StyleController = Me.LayoutControl1
        '
        'LblTxtNoOHT
        '
        resources.ApplyResources(Me.LblTxtNoOHT, "LblTxtNoOHT")
        Me.LblTxtNoOHT.Name = "LblTxtNoOHT"
        Me.LblTxtNoOHT.StyleController = Me.LayoutControl1
        '
        'LblTextOHT
        '
        resources.ApplyResources(Me.LblTextOHT, "LblTextOHT")
        Me.LblTextOHT.Name = "LblTextOHT"
        Me.LblTextOHT.StyleController = Me.LayoutControl1
        '
        'BtnQuote
        '
        Me.BtnQuote.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnQuote, "BtnQuote")
        Me.BtnQuote.Name = "BtnQuote"
        Me.BtnQuote.StyleController = Me.LayoutControl1
        '
        'BtnCancel
        '
        Me.BtnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.StyleController = Me.LayoutControl1
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItemOHT, Me.LayoutControlItemNoOHT, Me.LayoutControlItemBtnQuote, Me.EmptySpaceItem1, Me.LayoutControlItem5, Me.EmptySpaceItem2, Me.LayoutControlItem4})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(466, 398)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItemOHT
        '
        Me.LayoutControlItemOHT.Control = Me.LblTextOHT
        resources.ApplyResources(Me.LayoutControlItemOHT, "LayoutControlItemOHT")
        Me.LayoutControlItemOHT.Location = New System.Drawing.Point(0, 150)
        Me.LayoutControlItemOHT.MaxSize = New System.Drawing.Size(67, 150)
        Me.LayoutControlItemOHT.MinSize = New System.Drawing.Size(67, 150)
        Me.LayoutControlItemOHT.Name = "LayoutControlItemOHT"
        Me.LayoutControlItemOHT.Size = New System.Drawing.Size(446, 150)
        Me.LayoutControlItemOHT.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemOHT.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemOHT.TextToControlDistance = 0
        Me.LayoutControlItemOHT.TextVisible = False
        '
        'LayoutControlItemNoOHT
        '
        Me.LayoutControlItemNoOHT.Control = Me.LblTxtNoOHT
        resources.ApplyResources(Me.LayoutControlItemNoOHT, "LayoutControlItemNoOHT")
        Me.LayoutControlItemNoOHT.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItemNoOHT.MaxSize = New System.Drawing.Size(76, 150)
        Me.LayoutControlItemNoOHT.MinSize = New System.Drawing.Size(76, 150)
        Me.LayoutControlItemNoOHT.Name = "LayoutControlItemNoOHT"
        Me.LayoutControlItemNoOHT.Size = New System.Drawing.Size(446, 150)
        Me.LayoutControlItemNoOHT.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemNoOHT.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemNoOHT.TextToControlDistance = 0
        Me.LayoutControlItemNoOHT.TextVisible = False
        Me.LayoutControlItemNoOHT.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItemBtnQuote
        '
        Me.LayoutControlItemBtnQuote.Control = Me.BtnQuote
        resources.ApplyResources(Me.LayoutControlItemBtnQuote, "LayoutControlItemBtnQuote")
        Me.LayoutControlItemBtnQuote.Location = New System.Drawing.Point(0, 300)
        Me.LayoutControlItemBtnQuote.MaxSize = New System.Drawing.Size(0, 34)
        Me.LayoutControlItemBtnQuote.MinSize = New System.Drawing.Size(107, 34)
        Me.LayoutControlItemBtnQuote.Name = "LayoutControlItemBtnQuote"
        Me.LayoutControlItemBtnQuote.Size = New System.Drawing.Size(446, 34)
        Me.LayoutControlItemBtnQuote.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemBtnQuote.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemBtnQuote.TextToControlDistance = 0
        Me.LayoutControlItemBtnQuote.TextVisible = False
        '
        'EmptySpaceItem1
        '
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 344)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(149, 34)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.BtnCancel
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.Location = New System.Drawing.Point(326, 344)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(120, 34)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(120, 34)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(120, 34)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextToControlDistance = 0
        Me.LayoutControlItem5.TextVisible = False
        '
        'EmptySpaceItem2
        '
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 334)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(446, 10)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.BtnManual
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(149, 344)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(0, 34)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(177, 34)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(177, 34)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextToControlDistance = 0
        Me.LayoutControlItem4.TextVisible = False
        '
        'FrmTranslationTypeChoice
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowIcon = False
        Me.Name = "FrmTranslationTypeChoice"
        Me.SaveAndRestaurePosition = False
        Me.ShowInTaskbar = False
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemOHT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemNoOHT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemBtnQuote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LblTextOHT As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItemOHT As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LblTxtNoOHT As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItemNoOHT As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BtnQuote As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItemBtnQuote As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BtnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents BtnManual As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
