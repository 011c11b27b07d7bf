Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.Utils
Imports DevExpress.Skins
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Internal
Imports DevExpress.Utils.Gesture
Namespace Controls

Friend Class SplitContainerControlEx
	Inherits SplitContainerControl

	''' <summary>
	''' Supplies the extended view info that enlarges the splitter button.
	''' </summary>
	Protected Overrides Function CreateContainerInfo() As SplitContainerViewInfo
		Return New SplitContainerViewInfoEx(Me)
	End Function

End Class

Friend Class SplitContainerViewInfoEx
	Inherits SplitContainerViewInfo

	Public Sub New(ByVal container As SplitContainerControl)
		MyBase.New(container)
	End Sub
	Protected Overrides Sub CreateInfo()
		MyBase.CreateInfo()
	End Sub
	Protected Overrides Sub UpdatePanelBounds()
		MyBase.UpdatePanelBounds()
		' After base layout, the button area is widened to the full splitter bounds.
		Splitter.Button = Splitter.Bounds
	End Sub

End Class
End Namespace
