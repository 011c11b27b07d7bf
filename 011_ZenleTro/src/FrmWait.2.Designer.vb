<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWait
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmWait))
        Me.MemoError = New DevExpress.XtraEditors.MemoEdit()
        Me.PictureAnim = New DevExpress.XtraEditors.PictureEdit()
        Me.LblFileName = New DevExpress.XtraEditors.LabelControl()
        Me.ProgressBarControl2 = New DevExpress.XtraEditors.ProgressBarControl()
        Me.ProgressBarControl1 = New DevExpress.XtraEditors.ProgressBarControl()
        Me.LblText2 = New DevExpress.XtraEditors.LabelControl()
        Me.LblText1 = New DevExpress.XtraEditors.LabelControl()
        Me.ImageIcon = New DevExpress.Utils.ImageCollection(Me.components)
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.BoutClose = New System.Windows.Forms.PictureBox()
        Me.NotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TimerOnTop = New System.Windows.Forms.Timer(Me.components)
        CType(Me.MemoError.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureAnim.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressBarControl2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.BoutClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MemoError
        '
        Me.MemoError.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.MemoError, "MemoError")
        Me.MemoError.Name = "MemoError"
        Me.MemoError.Properties.AllowFocused = False
        Me.MemoError.Properties.ReadOnly = True
        Me.MemoError.TabStop = False
        '
        'PictureAnim
        '
        resources.ApplyResources(Me.PictureAnim, "PictureAnim")
        Me.PictureAnim.Name = "PictureAnim"
        Me.PictureAnim.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.PictureAnim.Properties.Appearance.Options.UseBackColor = True
        Me.PictureAnim.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PictureAnim.Properties.NullText = resources.GetString("PictureAnim.Properties.NullText")
        Me.PictureAnim.Properties.ReadOnly = True
        Me.PictureAnim.Properties.ShowMenu = False
        '
        'LblFileName
        '
        Me.LblFileName.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.LblFileName.Appearance.Options.UseBackColor = True
        Me.LblFileName.Appearance.Options.UseTextOptions = True
        Me.LblFileName.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LblFileName.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.LblFileName, "LblFileName")
        Me.LblFileName.Name = "LblFileName"
        '
        'ProgressBarControl2
        '
        resources.ApplyResources(Me.ProgressBarControl2, "ProgressBarControl2")
        Me.ProgressBarControl2.Name = "ProgressBarControl2"
        Me.ProgressBarControl2.Properties.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.ProgressBarControl2.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.ProgressBarControl2.Properties.ShowTitle = True
        '
        'ProgressBarControl1
        '
        Me.FlowLayoutPanel1.SetFlowBreak(Me.ProgressBarControl1, True)
        resources.ApplyResources(Me.ProgressBarControl1, "ProgressBarControl1")
        Me.ProgressBarControl1.Name = "ProgressBarControl1"
        Me.ProgressBarControl1.Properties.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.ProgressBarControl1.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.ProgressBarControl1.Properties.ShowTitle = True
        '
        'LblText2
        '
        Me.LblText2.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.LblText2.Appearance.Options.UseBackColor = True
        Me.LblText2.Appearance.Options.UseTextOptions = True
        Me.LblText2.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.LblText2, "LblText2")
        Me.LblText2.Name = "LblText2"
        '
        'LblText1
        '
        Me.LblText1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.LblText1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LblText1.Appearance.Options.UseBackColor = True
        Me.LblText1.Appearance.Options.UseFont = True
        Me.LblText1.Appearance.Options.UseTextOptions = True
        Me.LblText1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.LblText1, "LblText1")
        Me.LblText1.Name = "LblText1"
        '
        'ImageIcon
        '
        resources.ApplyResources(Me.ImageIcon, "ImageIcon")
        Me.ImageIcon.ImageStream = CType(resources.GetObject("ImageIcon.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageIcon.Images.SetKeyName(0, "Load.png")
        Me.ImageIcon.Images.SetKeyName(1, "download.png")
        Me.ImageIcon.Images.SetKeyName(2, "upload.png")
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureAnim)
        Me.FlowLayoutPanel1.Controls.Add(Me.LblText1)
        Me.FlowLayoutPanel1.Controls.Add(Me.BoutClose)
        Me.FlowLayoutPanel1.Controls.Add(Me.LblText2)
        Me.FlowLayoutPanel1.Controls.Add(Me.LblFileName)
        Me.FlowLayoutPanel1.Controls.Add(Me.ProgressBarControl1)
        Me.FlowLayoutPanel1.Controls.Add(Me.ProgressBarControl2)
        Me.FlowLayoutPanel1.Controls.Add(Me.MemoError)
        Me.FlowLayoutPanel1.MaximumSize = New System.Drawing.Size(416, 0)
        Me.FlowLayoutPanel1.MinimumSize = New System.Drawing.Size(416, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'BoutClose
        '
        Me.BoutClose.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BoutClose, "BoutClose")
        Me.BoutClose.InitialImage = Nothing
        Me.BoutClose.Name = "BoutClose"
        Me.BoutClose.TabStop = False
        '
        'NotifyIcon
        '
        resources.ApplyResources(Me.NotifyIcon, "NotifyIcon")
        '
        'TimerOnTop
        '
        Me.TimerOnTop.Interval = 500
        '
        'FrmWait
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmWait"
        Me.ShowInTaskbar = False
        CType(Me.MemoError.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureAnim.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBarControl2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        CType(Me.BoutClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureAnim As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents NotifyIcon As System.Windows.Forms.NotifyIcon
End Class
