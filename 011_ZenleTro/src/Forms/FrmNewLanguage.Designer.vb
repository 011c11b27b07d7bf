Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmNewLanguage
    Inherits zenleTro.OEXtraForm

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.LblName = New DevExpress.XtraEditors.LabelControl()
        Me.TxtName = New DevExpress.XtraEditors.TextEdit()
        Me.LblCode = New DevExpress.XtraEditors.LabelControl()
        Me.TxtCode = New DevExpress.XtraEditors.TextEdit()
        Me.LblFlag = New DevExpress.XtraEditors.LabelControl()
        Me.CboFlag = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.PicFlag = New DevExpress.XtraEditors.PictureEdit()
        Me.BtnOK = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnCancel = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.TxtName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CboFlag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFlag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblName
        '
        Me.LblName.Location = New System.Drawing.Point(12, 15)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(80, 13)
        Me.LblName.Text = "Name"
        '
        'TxtName
        '
        Me.TxtName.Location = New System.Drawing.Point(100, 12)
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Size = New System.Drawing.Size(280, 20)
        Me.TxtName.TabIndex = 0
        '
        'LblCode
        '
        Me.LblCode.Location = New System.Drawing.Point(12, 41)
        Me.LblCode.Name = "LblCode"
        Me.LblCode.Size = New System.Drawing.Size(80, 13)
        Me.LblCode.Text = "Code"
        '
        'TxtCode
        '
        Me.TxtCode.Location = New System.Drawing.Point(100, 38)
        Me.TxtCode.Name = "TxtCode"
        Me.TxtCode.Size = New System.Drawing.Size(280, 20)
        Me.TxtCode.TabIndex = 1
        '
        'LblFlag
        '
        Me.LblFlag.Location = New System.Drawing.Point(12, 67)
        Me.LblFlag.Name = "LblFlag"
        Me.LblFlag.Size = New System.Drawing.Size(80, 13)
        Me.LblFlag.Text = "Flag"
        '
        'CboFlag
        '
        Me.CboFlag.Location = New System.Drawing.Point(100, 64)
        Me.CboFlag.Name = "CboFlag"
        Me.CboFlag.Size = New System.Drawing.Size(236, 20)
        Me.CboFlag.TabIndex = 2
        '
        'PicFlag
        '
        Me.PicFlag.Location = New System.Drawing.Point(344, 60)
        Me.PicFlag.Name = "PicFlag"
        Me.PicFlag.Size = New System.Drawing.Size(36, 36)
        Me.PicFlag.TabStop = False
        '
        'BtnOK
        '
        Me.BtnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnOK.Location = New System.Drawing.Point(132, 108)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(120, 30)
        Me.BtnOK.TabIndex = 3
        Me.BtnOK.Text = "OK"
        '
        'BtnCancel
        '
        Me.BtnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnCancel.Location = New System.Drawing.Point(260, 108)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(120, 30)
        Me.BtnCancel.TabIndex = 4
        Me.BtnCancel.Text = "Cancel"
        '
        'FrmNewLanguage
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(392, 150)
        Me.Controls.Add(Me.LblName)
        Me.Controls.Add(Me.TxtName)
        Me.Controls.Add(Me.LblCode)
        Me.Controls.Add(Me.TxtCode)
        Me.Controls.Add(Me.LblFlag)
        Me.Controls.Add(Me.CboFlag)
        Me.Controls.Add(Me.PicFlag)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.BtnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowIcon = False
        Me.Name = "FrmNewLanguage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New language"
        CType(Me.TxtName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CboFlag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFlag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TxtName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LblCode As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TxtCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LblFlag As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CboFlag As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents PicFlag As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents BtnOK As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnCancel As DevExpress.XtraEditors.SimpleButton
End Class
End Namespace
