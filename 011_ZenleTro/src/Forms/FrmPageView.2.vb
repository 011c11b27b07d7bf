' Hosts a browser control: the constructor sets the start URL and a fixed title, Navigate reloads
' the stored Url, and each finished navigation retitles the window.
Imports DevExpress.XtraEditors

Namespace Forms
''' <summary>
''' 页面浏览窗体
''' </summary>
Friend NotInheritable Class FrmPageView
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' 资源地址
    ''' </summary>
    Friend Property Url As String


    Friend Property DisableRibbonNav As Boolean

    Sub New(ByVal Url As String, Optional ByVal AutoCloseOnError As Boolean = False)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        _Url = Url
        _AutoCloseOnError = AutoCloseOnError
        Text = My.Resources.Text.Control._0214
        CtlBrowser.StartupUrl = Url
    End Sub

    Friend Sub Navigate()
        ' Uses the Url property, so it loads whatever value Url holds when called, not necessarily
        ' the constructor's argument.
        CtlBrowser.Navigate(Url)

    End Sub

    Private _AutoCloseOnError As Boolean


    Private Sub FrmPageView_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' Records the most recently activated page view on BaseForm.
        BaseForm.CurrentFrmPageView = Me
    End Sub

    Private Sub CtlBrowser1_BrowserFrameLoaded(ByVal sender As Object, ByVal Url As String) Handles CtlBrowser.BrowserAfterNavigate
        Dim ext = OEIO.Path.GetExtension(Url, True, True)
        ' Pages ending in ".xml" take their file name as the title; all other pages show the
        ' browser's document title.
        If ext = ".xml" Then
            Text = OEIO.Path.GetFileName(Url, True, True)
            Exit Sub
        End If
        Text = CtlBrowser.Title
    End Sub
End Class

End Namespace
