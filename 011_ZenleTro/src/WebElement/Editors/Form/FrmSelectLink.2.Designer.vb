Namespace WebElement.Editors.Form
Partial Class FrmSelectLink
    Inherits OEXtraForm

End Class
End Namespace
