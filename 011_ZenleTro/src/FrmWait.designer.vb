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
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmWait))
        Me.MemoError = New DevExpress.XtraEditors.MemoEdit()
        Me.LblFileName = New DevExpress.XtraEditors.LabelControl()
        Me.ProgressBarControl2 = New DevExpress.XtraEditors.ProgressBarControl()
        Me.ProgressBarControl1 = New DevExpress.XtraEditors.ProgressBarControl()
        Me.LblText2 = New DevExpress.XtraEditors.LabelControl()
        Me.LblText1 = New DevExpress.XtraEditors.LabelControl()
        Me.ImageIcon = New DevExpress.Utils.ImageCollection(Me.components)
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.LoadingCircle = New MRG.Controls.UI.LoadingCircle()
        Me.BoutClose = New System.Windows.Forms.PictureBox()
        Me.TimerOnTop = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        CType(Me.MemoError.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'LblFileName
        '
        Me.LblFileName.Appearance.BackColor = CType(resources.GetObject("LblFileName.Appearance.BackColor"), System.Drawing.Color)
        Me.LblFileName.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LblFileName.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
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
        Me.LblText2.Appearance.BackColor = CType(resources.GetObject("LblText2.Appearance.BackColor"), System.Drawing.Color)
        Me.LblText2.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        resources.ApplyResources(Me.LblText2, "LblText2")
        Me.LblText2.Name = "LblText2"
        '
        'LblText1
        '
        Me.LblText1.Appearance.BackColor = CType(resources.GetObject("LblText1.Appearance.BackColor"), System.Drawing.Color)
        Me.LblText1.Appearance.Font = CType(resources.GetObject("LblText1.Appearance.Font"), System.Drawing.Font)
        Me.LblText1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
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
        Me.FlowLayoutPanel1.Controls.Add(Me.LoadingCircle)
        Me.FlowLayoutPanel1.Controls.Add(Me.LblText1)
        Me.FlowLayoutPanel1.Controls.Add(Me.BoutClose)
        Me.FlowLayoutPanel1.Controls.Add(Me.LblText2)
        Me.FlowLayoutPanel1.Controls.Add(Me.LblFileName)
        Me.FlowLayoutPanel1.Controls.Add(Me.ProgressBarControl1)
        Me.FlowLayoutPanel1.Controls.Add(Me.ProgressBarControl2)
        Me.FlowLayoutPanel1.Controls.Add(Me.MemoError)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'LoadingCircle
        '
        Me.LoadingCircle.Active = True
        Me.LoadingCircle.Color = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.LoadingCircle.InnerCircleRadius = 5
        resources.ApplyResources(Me.LoadingCircle, "LoadingCircle")
        Me.LoadingCircle.Name = "LoadingCircle"
        Me.LoadingCircle.NumberSpoke = 12
        Me.LoadingCircle.OuterCircleRadius = 11
        Me.LoadingCircle.RotationSpeed = 80
        Me.LoadingCircle.SpokeThickness = 2
        Me.LoadingCircle.StylePreset = MRG.Controls.UI.LoadingCircle.StylePresets.MacOSX
        '
        'BoutClose
        '
        Me.BoutClose.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BoutClose, "BoutClose")
        Me.BoutClose.Name = "BoutClose"
        Me.BoutClose.TabStop = False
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
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmWait"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.MemoError.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBarControl2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        CType(Me.BoutClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblText2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblText1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ProgressBarControl1 As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents ProgressBarControl2 As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents LblFileName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ImageIcon As DevExpress.Utils.ImageCollection
    Friend WithEvents MemoError As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents BoutClose As System.Windows.Forms.PictureBox
    Friend WithEvents TimerOnTop As System.Windows.Forms.Timer
    Friend WithEvents LoadingCircle As MRG.Controls.UI.LoadingCircle
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
End Class
