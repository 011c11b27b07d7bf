Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPageSection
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
        Me.CtlSectionEdit = New zenleTro.Controls.CtlSectionEdit()
        Me.Btn_Close = New DevExpress.XtraEditors.SimpleButton()
        Me.SuspendLayout()
        '
        'CtlSectionEdit
        '
        Me.CtlSectionEdit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtlSectionEdit.Location = New System.Drawing.Point(12, 12)
        Me.CtlSectionEdit.Name = "CtlSectionEdit"
        Me.CtlSectionEdit.Size = New System.Drawing.Size(560, 380)
        Me.CtlSectionEdit.TabIndex = 0
        '
        'Btn_Close
        '
        Me.Btn_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Close.Location = New System.Drawing.Point(497, 402)
        Me.Btn_Close.Name = "Btn_Close"
        Me.Btn_Close.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Close.TabIndex = 1
        Me.Btn_Close.Text = "OK"
        '
        'FrmPageSection
        '
        Me.AcceptButton = Me.Btn_Close
        Me.ClientSize = New System.Drawing.Size(584, 437)
        Me.Controls.Add(Me.CtlSectionEdit)
        Me.Controls.Add(Me.Btn_Close)
        Me.MinimizeBox = False
        Me.Name = "FrmPageSection"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Page sections"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CtlSectionEdit As Controls.CtlSectionEdit
    Friend WithEvents Btn_Close As DevExpress.XtraEditors.SimpleButton
End Class
End Namespace
