Namespace WebElement.ElementWECommon.Form.Forms
Partial Class FrmWESendMailConfig
    Inherits OEXtraForm

End Class
End Namespace
