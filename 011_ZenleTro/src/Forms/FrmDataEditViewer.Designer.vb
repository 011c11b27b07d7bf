Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmDataEditViewer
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
        Me.MemoData = New DevExpress.XtraEditors.MemoEdit()
        CType(Me.MemoData.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MemoData
        '
        Me.MemoData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MemoData.Name = "MemoData"
        Me.MemoData.Properties.ReadOnly = True
        Me.MemoData.TabIndex = 0
        '
        'FrmDataEditViewer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.MemoData)
        Me.Name = "FrmDataEditViewer"
        Me.ShowIcon = False
        Me.Text = "Data edit"
        CType(Me.MemoData.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MemoData As DevExpress.XtraEditors.MemoEdit
End Class
End Namespace
