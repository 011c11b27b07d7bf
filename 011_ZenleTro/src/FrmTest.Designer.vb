<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTest
    Inherits DevExpress.XtraEditors.XtraForm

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
        Me.CtlCodeEdit1 = New ZenleTro.CtlCodeEdit()
        Me.SuspendLayout()
        '
        'CtlCodeEdit1
        '
        Me.CtlCodeEdit1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlCodeEdit1.Location = New System.Drawing.Point(0, 0)
        Me.CtlCodeEdit1.Name = "CtlCodeEdit1"
        Me.CtlCodeEdit1.Size = New System.Drawing.Size(701, 412)
        Me.CtlCodeEdit1.TabIndex = 0
        '
        'FrmTest
        '
        Me.Appearance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Appearance.Options.UseForeColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(701, 412)
        Me.Controls.Add(Me.CtlCodeEdit1)
        Me.Name = "FrmTest"
        Me.Text = "FrmTest"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtlCodeEdit1 As ZenleTro.CtlCodeEdit
End Class
