Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmEditUser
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
        Me.LblLogin = New DevExpress.XtraEditors.LabelControl()
        Me.TxtLogin = New DevExpress.XtraEditors.TextEdit()
        Me.LblPwd = New DevExpress.XtraEditors.LabelControl()
        Me.TxtPwd = New DevExpress.XtraEditors.TextEdit()
        Me.BtnOK = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnCancel = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.TxtLogin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtPwd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblLogin
        '
        Me.LblLogin.Location = New System.Drawing.Point(12, 15)
        Me.LblLogin.Name = "LblLogin"
        Me.LblLogin.Size = New System.Drawing.Size(80, 13)
        Me.LblLogin.Text = "Login"
        '
        'TxtLogin
        '
        Me.TxtLogin.Location = New System.Drawing.Point(100, 12)
        Me.TxtLogin.Name = "TxtLogin"
        Me.TxtLogin.Size = New System.Drawing.Size(360, 20)
        Me.TxtLogin.TabIndex = 0
        '
        'LblPwd
        '
        Me.LblPwd.Location = New System.Drawing.Point(12, 41)
        Me.LblPwd.Name = "LblPwd"
        Me.LblPwd.Size = New System.Drawing.Size(80, 13)
        Me.LblPwd.Text = "Password"
        '
        'TxtPwd
        '
        Me.TxtPwd.Location = New System.Drawing.Point(100, 38)
        Me.TxtPwd.Name = "TxtPwd"
        Me.TxtPwd.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtPwd.Size = New System.Drawing.Size(360, 20)
        Me.TxtPwd.TabIndex = 1
        '
        'BtnOK
        '
        Me.BtnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnOK.Location = New System.Drawing.Point(212, 70)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(120, 30)
        Me.BtnOK.TabIndex = 2
        Me.BtnOK.Text = "OK"
        '
        'BtnCancel
        '
        Me.BtnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnCancel.Location = New System.Drawing.Point(340, 70)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(120, 30)
        Me.BtnCancel.TabIndex = 3
        Me.BtnCancel.Text = "Cancel"
        '
        'FrmEditUser
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(472, 112)
        Me.Controls.Add(Me.LblLogin)
        Me.Controls.Add(Me.TxtLogin)
        Me.Controls.Add(Me.LblPwd)
        Me.Controls.Add(Me.TxtPwd)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.BtnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowIcon = False
        Me.Name = "FrmEditUser"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "User"
        CType(Me.TxtLogin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtPwd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblLogin As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TxtLogin As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LblPwd As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TxtPwd As DevExpress.XtraEditors.TextEdit
    Friend WithEvents BtnOK As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnCancel As DevExpress.XtraEditors.SimpleButton
End Class
End Namespace
