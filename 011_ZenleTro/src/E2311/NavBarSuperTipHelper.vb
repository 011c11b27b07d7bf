' Supplies DevExpress SuperToolTips for NavBarControl links and groups through the shared default
' ToolTipController. The helper component hooks that controller's GetActiveObjectInfo event when
' constructed and unhooks it on Dispose. On each query it hit-tests the mouse position. Over a
' link it builds a title-only tip from the link's caption. Over a group it looks up the tip
' configured in Items, a designer-serialized collection of group and tip pairs.
Imports DevExpress.XtraNavBar
Imports DevExpress.Utils

Namespace E2311
Public Class MyNavBarSuperTipHelper
    Inherits System.ComponentModel.Component
    ' MyNavBarSuperTipHelper used to give ToolTips to NavBarGroup Text in Control NavBar to make work around for a bug in the DX GroupNav Control

    Public Sub New()
        ' The handler is attached to a process-wide static controller, so it runs for every
        ' control using the default controller, not only NavBars. Dispose must detach it, or the
        ' static event keeps this instance alive.
        AddHandler ToolTipController.DefaultController.GetActiveObjectInfo, AddressOf DefaultController_GetActiveObjectInfo
    End Sub

    Private Sub DefaultController_GetActiveObjectInfo(ByVal sender As Object, ByVal e As ToolTipControllerGetActiveObjectInfoEventArgs)
        Dim navBar As NavBarControl = TryCast(e.SelectedControl, NavBarControl)
        If navBar IsNot Nothing Then
            Dim info As NavBarHitInfo = navBar.CalcHitInfo(e.ControlMousePosition)
            If info.InLink Then
                Dim superTip As New DevExpress.Utils.SuperToolTip()
                Dim args As New DevExpress.Utils.SuperToolTipSetupArgs()
                args.Title.Text = info.Link.Caption
                superTip.Setup(args)
                ' When the controller has no tooltip info yet for the control, one with empty text
                ' is created so the SuperTip has something to attach to.
                If e.Info Is Nothing Then
                    e.Info = New ToolTipControlInfo(e.SelectedControl, "")
                End If
                e.Info.SuperTip = superTip
            ElseIf info.InGroup Then
                ' A group with no entry in Items yields Nothing, which is still assigned as the
                ' SuperTip.
                Dim superTip As SuperToolTip = Me.GetSuperTipByGroup(info.Group)
                If e.Info Is Nothing Then
                    e.Info = New ToolTipControlInfo(e.SelectedControl, "")
                End If
                e.Info.ToolTipType = ToolTipType.SuperTip
                e.Info.SuperTip = superTip
            End If
        End If
    End Sub

    Public Function GetSuperTipByGroup(ByVal group As NavBarGroup) As SuperToolTip
        If group Is Nothing Then
            Return Nothing
        End If
        ' The search is linear and compares by reference; if a group appears more than once, the
        ' first entry wins.
        For Each item As MyNavBarSuperToolTipHelperItem In Items
            If item.Group Is group Then
                Return item.SuperTip
            End If
        Next item
        Return Nothing
    End Function

    Private _Items As New MyNavBarSuperToolTipItemsCollection
    ''' <summary>
    ''' Content visibility makes the designer serialize the collection's items rather than replace
    ''' the property's reference.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property Items() As MyNavBarSuperToolTipItemsCollection
        Get
            Return _Items
        End Get
        Set(ByVal value As MyNavBarSuperToolTipItemsCollection)
            _Items = value
        End Set
    End Property

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        RemoveHandler ToolTipController.DefaultController.GetActiveObjectInfo, AddressOf DefaultController_GetActiveObjectInfo
        MyBase.Dispose(disposing)
    End Sub
End Class

Public Class MyNavBarSuperToolTipHelperItem
    Private _SuperTip As SuperToolTip
    <System.ComponentModel.Localizable(True), System.ComponentModel.Description("Gets or sets a SuperToolTip for the current control."), System.ComponentModel.Editor("DevExpress.XtraEditors.Design.ToolTipContainerUITypeEditor, DevExpress.XtraEditors.v10.1.Design", GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property SuperTip() As SuperToolTip
        Get
            Return _SuperTip
        End Get
        Set(ByVal value As SuperToolTip)
            _SuperTip = value
        End Set
    End Property

    Private _Group As NavBarGroup
    Public Property Group() As NavBarGroup
        Get
            Return _Group
        End Get
        Set(ByVal value As NavBarGroup)
            _Group = value
        End Set
    End Property
End Class

''' <summary>
''' The items of MyNavBarSuperTipHelper, one per NavBarGroup that has a SuperTip.
''' </summary>
Public Class MyNavBarSuperToolTipItemsCollection
    Inherits System.Collections.ObjectModel.Collection(Of MyNavBarSuperToolTipHelperItem)
End Class
End Namespace
