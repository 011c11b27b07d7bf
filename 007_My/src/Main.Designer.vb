Namespace SyncFTP

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class Main
        Inherits DevExpress.XtraEditors.XtraForm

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
            Me.LabelServer = New System.Windows.Forms.Label()
            Me.LabelFile = New System.Windows.Forms.Label()
            Me.ProgressBarFiles = New System.Windows.Forms.ProgressBar()
            Me.ButtonStart = New System.Windows.Forms.Button()
            Me.SuspendLayout()
            '
            'LabelServer
            '
            Me.LabelServer.Location = New System.Drawing.Point(12, 12)
            Me.LabelServer.Size = New System.Drawing.Size(420, 18)
            Me.LabelServer.Name = "LabelServer"
            '
            'LabelFile
            '
            Me.LabelFile.Location = New System.Drawing.Point(12, 36)
            Me.LabelFile.Size = New System.Drawing.Size(420, 18)
            Me.LabelFile.Name = "LabelFile"
            '
            'ProgressBarFiles
            '
            Me.ProgressBarFiles.Location = New System.Drawing.Point(12, 60)
            Me.ProgressBarFiles.Size = New System.Drawing.Size(420, 20)
            Me.ProgressBarFiles.Name = "ProgressBarFiles"
            '
            'ButtonStart
            '
            Me.ButtonStart.Location = New System.Drawing.Point(342, 90)
            Me.ButtonStart.Size = New System.Drawing.Size(90, 26)
            Me.ButtonStart.Name = "ButtonStart"
            Me.ButtonStart.Text = "Transfer"
            '
            'Main
            '
            Me.ClientSize = New System.Drawing.Size(444, 126)
            Me.Controls.Add(Me.LabelServer)
            Me.Controls.Add(Me.LabelFile)
            Me.Controls.Add(Me.ProgressBarFiles)
            Me.Controls.Add(Me.ButtonStart)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            Me.MaximizeBox = False
            Me.Name = "Main"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "SyncFTP"
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents LabelServer As System.Windows.Forms.Label
        Friend WithEvents LabelFile As System.Windows.Forms.Label
        Friend WithEvents ProgressBarFiles As System.Windows.Forms.ProgressBar
        Friend WithEvents ButtonStart As System.Windows.Forms.Button
    End Class

End Namespace
