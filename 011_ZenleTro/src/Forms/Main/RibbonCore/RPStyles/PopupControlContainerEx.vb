' Popup container whose Top is reset to 0 each time after the base class has shown it.
Namespace Forms.Main.RibbonCore.RPStyles
    Friend Class PopupControlContainerEx : Inherits DevExpress.XtraBars.PopupControlContainer

        Public Overrides Sub ShowPopup(ByVal manager As DevExpress.XtraBars.BarManager, ByVal p As System.Drawing.Point)
            MyBase.ShowPopup(manager, p)
            Me.Top = 0
        End Sub
    End Class
End Namespace
