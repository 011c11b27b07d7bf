Partial Public Class OEXtraUserControl

	Private Sub InitializeComponent()
		Me.SuspendLayout()
		'
		'OEXtraUserControl
		'
		Me.Name = "OEXtraUserControl"
		Me.ResumeLayout(False)

	End Sub
End Class
