' Pairs a template level with a template line in a plain holder used during rendering.
Namespace WebElement.Elements
Friend Class ElementTemporaryRenderData
    Friend TemplateLevel As Integer
    Friend Line As Common.TemplateLine
End Class
End Namespace
