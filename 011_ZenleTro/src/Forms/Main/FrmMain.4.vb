' Adds a WithEvents button group field to the ribbon main form.
Namespace Forms.Main

Partial Friend NotInheritable Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Private WithEvents BarButtonGroup4 As DevExpress.XtraBars.BarButtonGroup
End Class

End Namespace
