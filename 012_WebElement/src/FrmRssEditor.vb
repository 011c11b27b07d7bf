' Declares the assembly-internal FrmRssEditor class; this part adds no members or behavior.
Imports DevExpress.XtraEditors
Imports WebElement.openDesk
Imports WebElement.PlugFunctions
Friend Class FrmRssEditor

End Class
