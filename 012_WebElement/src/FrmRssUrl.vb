' A form built from a Link; its constructor only calls InitializeComponent.
Imports zenleTro.WebElement.LinksManager
Public Class FrmRssUrl

    Sub New(ByVal pRssObject As Link)
        InitializeComponent()
    End Sub

End Class
