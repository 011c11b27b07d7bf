<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmAbout
 Inherits System.Windows.Forms.Form

 'Form overrides dispose to clean up the component list.
 <System.Diagnostics.DebuggerNonUserCode()>
 Protected Overrides Sub Dispose(ByVal disposing As Boolean)
  Try
   If disposing AndAlso components IsNot Nothing Then
    components.Dispose()
   End If
  Finally
   MyBase.Dispose(disposing)
  End Try
 End Sub

 'Required by the Windows Form Designer
 Private components As System.ComponentModel.IContainer

 'NOTE: The following procedure is required by the Windows Form Designer
 'It can be modified using the Windows Form Designer.  
 'Do not modify it using the code editor.
 <System.Diagnostics.DebuggerStepThrough()>
 Private Sub InitializeComponent()
  Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAbout))
  Me.PictureBox = New System.Windows.Forms.PictureBox()
  Me.LabelVersion = New System.Windows.Forms.Label()
  Me.LabelAuthor = New System.Windows.Forms.Label()
  Me.Label4 = New System.Windows.Forms.Label()
  Me.Label5 = New System.Windows.Forms.Label()
  Me.Label7 = New System.Windows.Forms.Label()
  Me.LinkLabelAuthor = New System.Windows.Forms.LinkLabel()
  Me.LinkLabelHelp = New System.Windows.Forms.LinkLabel()
  Me.TextBoxAbout = New System.Windows.Forms.TextBox()
  Me.LabelLisence = New System.Windows.Forms.Label()
  CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
  Me.SuspendLayout()
  '
  'PictureBox
  '
  Me.PictureBox.BackColor = System.Drawing.Color.White
  Me.PictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
  resources.ApplyResources(Me.PictureBox, "PictureBox")
  Me.PictureBox.MaximumSize = New System.Drawing.Size(160, 100)
  Me.PictureBox.MinimumSize = New System.Drawing.Size(160, 100)
  Me.PictureBox.Name = "PictureBox"
  Me.PictureBox.TabStop = False
  '
  'LabelVersion
  '
  resources.ApplyResources(Me.LabelVersion, "LabelVersion")
  Me.LabelVersion.Name = "LabelVersion"
  '
  'LabelAuthor
  '
  resources.ApplyResources(Me.LabelAuthor, "LabelAuthor")
  Me.LabelAuthor.Name = "LabelAuthor"
  '
  'Label4
  '
  resources.ApplyResources(Me.Label4, "Label4")
  Me.Label4.Name = "Label4"
  '
  'Label5
  '
  resources.ApplyResources(Me.Label5, "Label5")
  Me.Label5.Name = "Label5"
  '
  'Label7
  '
  resources.ApplyResources(Me.Label7, "Label7")
  Me.Label7.Name = "Label7"
  '
  'LinkLabelAuthor
  '
  resources.ApplyResources(Me.LinkLabelAuthor, "LinkLabelAuthor")
  Me.LinkLabelAuthor.Name = "LinkLabelAuthor"
  Me.LinkLabelAuthor.TabStop = True
  '
  'LinkLabelHelp
  '
  resources.ApplyResources(Me.LinkLabelHelp, "LinkLabelHelp")
  Me.LinkLabelHelp.Name = "LinkLabelHelp"
  Me.LinkLabelHelp.TabStop = True
  '
  'TextBoxAbout
  '
  Me.TextBoxAbout.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
  resources.ApplyResources(Me.TextBoxAbout, "TextBoxAbout")
  Me.TextBoxAbout.Name = "TextBoxAbout"
  Me.TextBoxAbout.ReadOnly = True
  '
  'LabelLisence
  '
  resources.ApplyResources(Me.LabelLisence, "LabelLisence")
  Me.LabelLisence.Name = "LabelLisence"
  '
  'FrmAbout
  '
  resources.ApplyResources(Me, "$this")
  Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
  Me.Controls.Add(Me.LabelLisence)
  Me.Controls.Add(Me.TextBoxAbout)
  Me.Controls.Add(Me.LinkLabelHelp)
  Me.Controls.Add(Me.LinkLabelAuthor)
  Me.Controls.Add(Me.Label7)
  Me.Controls.Add(Me.Label5)
  Me.Controls.Add(Me.Label4)
  Me.Controls.Add(Me.LabelAuthor)
  Me.Controls.Add(Me.LabelVersion)
  Me.Controls.Add(Me.PictureBox)
  Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
  Me.MaximizeBox = False
  Me.MinimizeBox = False
  Me.Name = "FrmAbout"
  CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
  Me.ResumeLayout(False)
  Me.PerformLayout()

 End Sub

 Friend WithEvents PictureBox As PictureBox
 Friend WithEvents LabelVersion As Label
 Friend WithEvents LabelAuthor As Label
 Friend WithEvents Label4 As Label
 Friend WithEvents Label5 As Label
 Friend WithEvents Label7 As Label
 Friend WithEvents LinkLabelAuthor As LinkLabel
 Friend WithEvents LinkLabelHelp As LinkLabel
 Friend WithEvents TextBoxAbout As TextBox
 Friend WithEvents LabelLisence As Label
End Class
