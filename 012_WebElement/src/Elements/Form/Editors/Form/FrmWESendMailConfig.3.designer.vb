Namespace Elements.Form.Editors.Form
Partial Class FrmWESendMailConfig
    Inherits zenleTro.OEXtraForm

End Class
End Namespace
