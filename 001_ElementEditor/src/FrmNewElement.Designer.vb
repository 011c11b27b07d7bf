<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmNewElement
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelUserName = New System.Windows.Forms.Label()
        Me.TextBoxUserName = New System.Windows.Forms.TextBox()
        Me.LabelFileName = New System.Windows.Forms.Label()
        Me.LabelWE = New System.Windows.Forms.Label()
        Me.TextBoxFileName = New System.Windows.Forms.TextBox()
        Me.LabelUniqueName = New System.Windows.Forms.Label()
        Me.TextBoxUniqueName = New System.Windows.Forms.TextBox()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelUserName
        '
        Me.LabelUserName.AutoSize = True
        Me.LabelUserName.Location = New System.Drawing.Point(12, 15)
        Me.LabelUserName.Name = "LabelUserName"
        Me.LabelUserName.Text = "Name shown in the toolbox:"
        '
        'TextBoxUserName
        '
        Me.TextBoxUserName.Location = New System.Drawing.Point(180, 12)
        Me.TextBoxUserName.Name = "TextBoxUserName"
        Me.TextBoxUserName.Size = New System.Drawing.Size(220, 20)
        Me.TextBoxUserName.TabIndex = 0
        '
        'LabelFileName
        '
        Me.LabelFileName.AutoSize = True
        Me.LabelFileName.Location = New System.Drawing.Point(12, 45)
        Me.LabelFileName.Name = "LabelFileName"
        Me.LabelFileName.Text = "File name:"
        '
        'LabelWE
        '
        Me.LabelWE.AutoSize = True
        Me.LabelWE.Location = New System.Drawing.Point(155, 45)
        Me.LabelWE.Name = "LabelWE"
        Me.LabelWE.Text = "WE"
        '
        'TextBoxFileName
        '
        Me.TextBoxFileName.Location = New System.Drawing.Point(180, 42)
        Me.TextBoxFileName.Name = "TextBoxFileName"
        Me.TextBoxFileName.Size = New System.Drawing.Size(220, 20)
        Me.TextBoxFileName.TabIndex = 1
        '
        'LabelUniqueName
        '
        Me.LabelUniqueName.AutoSize = True
        Me.LabelUniqueName.Location = New System.Drawing.Point(12, 75)
        Me.LabelUniqueName.Name = "LabelUniqueName"
        Me.LabelUniqueName.Text = "Unique name:"
        '
        'TextBoxUniqueName
        '
        Me.TextBoxUniqueName.Location = New System.Drawing.Point(180, 72)
        Me.TextBoxUniqueName.Name = "TextBoxUniqueName"
        Me.TextBoxUniqueName.ReadOnly = True
        Me.TextBoxUniqueName.Size = New System.Drawing.Size(220, 20)
        Me.TextBoxUniqueName.TabStop = False
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(244, 108)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(75, 23)
        Me.BtnOK.TabIndex = 2
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(325, 108)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtnCancel.TabIndex = 3
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'FrmNewElement
        '
        Me.AcceptButton = Me.BtnOK
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(414, 143)
        Me.Controls.Add(Me.LabelUserName)
        Me.Controls.Add(Me.TextBoxUserName)
        Me.Controls.Add(Me.LabelFileName)
        Me.Controls.Add(Me.LabelWE)
        Me.Controls.Add(Me.TextBoxFileName)
        Me.Controls.Add(Me.LabelUniqueName)
        Me.Controls.Add(Me.TextBoxUniqueName)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.BtnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmNewElement"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New element"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LabelUserName As System.Windows.Forms.Label
    Friend WithEvents TextBoxUserName As System.Windows.Forms.TextBox
    Friend WithEvents LabelFileName As System.Windows.Forms.Label
    Friend WithEvents LabelWE As System.Windows.Forms.Label
    Friend WithEvents TextBoxFileName As System.Windows.Forms.TextBox
    Friend WithEvents LabelUniqueName As System.Windows.Forms.Label
    Friend WithEvents TextBoxUniqueName As System.Windows.Forms.TextBox
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
End Class
