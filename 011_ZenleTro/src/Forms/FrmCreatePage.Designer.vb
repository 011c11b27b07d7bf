Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCreatePage
    Inherits OEXtraForm

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelFileName = New DevExpress.XtraEditors.LabelControl()
        Me.Txt_PageFileName = New DevExpress.XtraEditors.TextEdit()
        Me.LabelTitle = New DevExpress.XtraEditors.LabelControl()
        Me.Txt_PageTitle = New DevExpress.XtraEditors.TextEdit()
        Me.LabelTemplate = New DevExpress.XtraEditors.LabelControl()
        Me.CBETemplate = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.CBEXbodySize = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.CtlSectionView = New zenleTro.Controls.CtlSectionView()
        Me.Btn_Ok = New DevExpress.XtraEditors.SimpleButton()
        Me.Btn_Cancel = New DevExpress.XtraEditors.SimpleButton()
        Me.SuspendLayout()
        '
        'LabelFileName
        '
        Me.LabelFileName.Location = New System.Drawing.Point(12, 15)
        Me.LabelFileName.Name = "LabelFileName"
        Me.LabelFileName.Size = New System.Drawing.Size(110, 13)
        Me.LabelFileName.Text = "File name"
        '
        'Txt_PageFileName
        '
        Me.Txt_PageFileName.Location = New System.Drawing.Point(128, 12)
        Me.Txt_PageFileName.Name = "Txt_PageFileName"
        Me.Txt_PageFileName.Size = New System.Drawing.Size(264, 20)
        Me.Txt_PageFileName.TabIndex = 0
        '
        'LabelTitle
        '
        Me.LabelTitle.Location = New System.Drawing.Point(12, 41)
        Me.LabelTitle.Name = "LabelTitle"
        Me.LabelTitle.Size = New System.Drawing.Size(110, 13)
        Me.LabelTitle.Text = "Page title"
        '
        'Txt_PageTitle
        '
        Me.Txt_PageTitle.Location = New System.Drawing.Point(128, 38)
        Me.Txt_PageTitle.Name = "Txt_PageTitle"
        Me.Txt_PageTitle.Size = New System.Drawing.Size(264, 20)
        Me.Txt_PageTitle.TabIndex = 1
        '
        'LabelTemplate
        '
        Me.LabelTemplate.Location = New System.Drawing.Point(12, 67)
        Me.LabelTemplate.Name = "LabelTemplate"
        Me.LabelTemplate.Size = New System.Drawing.Size(110, 13)
        Me.LabelTemplate.Text = "Template"
        '
        'CBETemplate
        '
        Me.CBETemplate.Location = New System.Drawing.Point(128, 64)
        Me.CBETemplate.Name = "CBETemplate"
        Me.CBETemplate.Size = New System.Drawing.Size(264, 20)
        Me.CBETemplate.TabIndex = 2
        '
        'CBEXbodySize
        '
        Me.CBEXbodySize.Location = New System.Drawing.Point(128, 90)
        Me.CBEXbodySize.Name = "CBEXbodySize"
        Me.CBEXbodySize.Size = New System.Drawing.Size(264, 20)
        Me.CBEXbodySize.TabIndex = 3
        '
        'CtlSectionView
        '
        Me.CtlSectionView.Location = New System.Drawing.Point(12, 116)
        Me.CtlSectionView.Name = "CtlSectionView"
        Me.CtlSectionView.Size = New System.Drawing.Size(380, 200)
        Me.CtlSectionView.TabIndex = 4
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(236, 326)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 5
        Me.Btn_Ok.Text = "OK"
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(317, 326)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 6
        Me.Btn_Cancel.Text = "Cancel"
        '
        'FrmCreatePage
        '
        Me.AcceptButton = Me.Btn_Ok
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(404, 361)
        Me.Controls.Add(Me.LabelFileName)
        Me.Controls.Add(Me.Txt_PageFileName)
        Me.Controls.Add(Me.LabelTitle)
        Me.Controls.Add(Me.Txt_PageTitle)
        Me.Controls.Add(Me.LabelTemplate)
        Me.Controls.Add(Me.CBETemplate)
        Me.Controls.Add(Me.CBEXbodySize)
        Me.Controls.Add(Me.CtlSectionView)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCreatePage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New page"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LabelFileName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Txt_PageFileName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Txt_PageTitle As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelTemplate As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CBETemplate As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents CBEXbodySize As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents CtlSectionView As Controls.CtlSectionView
    Friend WithEvents Btn_Ok As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Btn_Cancel As DevExpress.XtraEditors.SimpleButton
End Class
End Namespace
