Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTranslationQuote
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
        Me.LabelLanguagesCaption = New DevExpress.XtraEditors.LabelControl()
        Me.LabelLanguages = New DevExpress.XtraEditors.LabelControl()
        Me.LabelWordCountCaption = New DevExpress.XtraEditors.LabelControl()
        Me.LabelWordCount = New DevExpress.XtraEditors.LabelControl()
        Me.LabelQuoteCaption = New DevExpress.XtraEditors.LabelControl()
        Me.LabelQuote = New DevExpress.XtraEditors.LabelControl()
        Me.BtnAccept = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.SuspendLayout()
        '
        'LabelLanguagesCaption
        '
        Me.LabelLanguagesCaption.Location = New System.Drawing.Point(12, 15)
        Me.LabelLanguagesCaption.Name = "LabelLanguagesCaption"
        Me.LabelLanguagesCaption.Text = "Languages"
        '
        'LabelLanguages
        '
        Me.LabelLanguages.Location = New System.Drawing.Point(120, 15)
        Me.LabelLanguages.Name = "LabelLanguages"
        '
        'LabelWordCountCaption
        '
        Me.LabelWordCountCaption.Location = New System.Drawing.Point(12, 40)
        Me.LabelWordCountCaption.Name = "LabelWordCountCaption"
        Me.LabelWordCountCaption.Text = "Words"
        '
        'LabelWordCount
        '
        Me.LabelWordCount.Location = New System.Drawing.Point(120, 40)
        Me.LabelWordCount.Name = "LabelWordCount"
        '
        'LabelQuoteCaption
        '
        Me.LabelQuoteCaption.Location = New System.Drawing.Point(12, 65)
        Me.LabelQuoteCaption.Name = "LabelQuoteCaption"
        Me.LabelQuoteCaption.Text = "Quote"
        '
        'LabelQuote
        '
        Me.LabelQuote.Location = New System.Drawing.Point(120, 65)
        Me.LabelQuote.Name = "LabelQuote"
        '
        'BtnAccept
        '
        Me.BtnAccept.Location = New System.Drawing.Point(152, 100)
        Me.BtnAccept.Name = "BtnAccept"
        Me.BtnAccept.Size = New System.Drawing.Size(75, 23)
        Me.BtnAccept.TabIndex = 0
        Me.BtnAccept.Text = "Accept"
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(233, 100)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtnCancel.TabIndex = 1
        Me.BtnCancel.Text = "Cancel"
        '
        'FrmTranslationQuote
        '
        Me.AcceptButton = Me.BtnAccept
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(320, 135)
        Me.Controls.Add(Me.LabelLanguagesCaption)
        Me.Controls.Add(Me.LabelLanguages)
        Me.Controls.Add(Me.LabelWordCountCaption)
        Me.Controls.Add(Me.LabelWordCount)
        Me.Controls.Add(Me.LabelQuoteCaption)
        Me.Controls.Add(Me.LabelQuote)
        Me.Controls.Add(Me.BtnAccept)
        Me.Controls.Add(Me.BtnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmTranslationQuote"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Translation quote"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LabelLanguagesCaption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelLanguages As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelWordCountCaption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelWordCount As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelQuoteCaption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelQuote As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BtnAccept As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnCancel As DevExpress.XtraEditors.SimpleButton
End Class
End Namespace
