Namespace Controls
Public Class CtlSection
    ''' <summary>
    ''' Keeps the sections data last passed to LoadData, declared WithEvents so its events can be
    ''' handled here.
    ''' </summary>
    Private WithEvents _SectionsData As WebElement.Common.SectionsData

    Public Sub New()
        InitializeComponent()
        '--默认禁用
        Enabled = False
    End Sub

    ''' <summary>
    ''' Gives the whole set to the view control, and each of the four panel sections to its matching
    ''' edge control.
    ''' </summary>
    Friend Sub LoadData(ByVal sectionsData As WebElement.Common.SectionsData)
        _SectionsData = sectionsData
        CtlSectionView.LoadData(sectionsData)
        CtlSectionLeft.LoadData(sectionsData.GetSectionData(WebElement.Common.SectionsData.EnuPanelName.Left))
        CtlSectionRight.LoadData(sectionsData.GetSectionData(WebElement.Common.SectionsData.EnuPanelName.Right))
        CtlSectionTop.LoadData(sectionsData.GetSectionData(WebElement.Common.SectionsData.EnuPanelName.Top))
        CtlSectionBottom.LoadData(sectionsData.GetSectionData(WebElement.Common.SectionsData.EnuPanelName.Bottom))
        ' Enabled only after every panel is loaded, undoing the constructor's default disable.
        Enabled = True
    End Sub
End Class
End Namespace
