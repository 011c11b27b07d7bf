Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.ViewInfo

Public Class OEXtraTreeList
	Inherits TreeList

	''' <summary>
	''' Returns MyTreeListViewInfo, so this tree uses it for layout and drawing instead of the
	''' default.
	''' </summary>
	Protected Overrides Function CreateViewInfo() As TreeListViewInfo
		Return New MyTreeListViewInfo(Me)
	End Function

End Class
