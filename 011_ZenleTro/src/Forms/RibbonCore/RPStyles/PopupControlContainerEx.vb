' Popup container whose ShowPopup override shows as usual, then moves the container's own Top to
' zero.
Imports DevExpress.XtraBars

Namespace Forms.RibbonCore.RPStyles
    Friend Class PopupControlContainerEx
        Inherits PopupControlContainer

        Public Overrides Sub ShowPopup(ByVal manager As BarManager, ByVal p As Point)
            MyBase.ShowPopup(manager, p)
            MyBase.Top = 0
        End Sub

    End Class
End Namespace
