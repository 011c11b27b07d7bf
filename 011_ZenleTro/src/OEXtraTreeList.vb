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

''' <summary>
''' The view info of OEXtraTreeList: the layout of the stand-in TreeList (first column indent from
''' the level indent and the node images).
''' </summary>
Public Class MyTreeListViewInfo
	Inherits TreeListViewInfo

	Public Sub New(treeList As TreeList)
		MyBase.New(treeList)
	End Sub

End Class
