' Declares the private fields of a partial form class: a send-mail configuration, an element and
' two page links. No code shown here reads or assigns them.
Imports WebElement.Elements.Manager
Imports WebElement.Elements.Form
Imports WebElement.WebElement.LinksManager

Namespace Elements.Form.Editors.Form
Partial Public Class FrmWESendMailConfig

#Region "Properties"
    Private _SendMailConfig As WeSendMailConfig
    Private _Element As zenleTro.WebElement.Elements.ElementBase

    Private _OkPageLink As zenleTro.WebElement.LinksManager.Link
    Private _NoPageLink As zenleTro.WebElement.LinksManager.Link

#End Region


End Class
End Namespace
