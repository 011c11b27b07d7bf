Imports zenleTro.Tools

Namespace WebApp

    ''' <summary>
    ''' The web user space (welcome page, account, model and element stores, model sharing, the
    ''' guideline results): a page of the web application (Tools.Common.WebAppDomain, reached through
    ''' Path.GetExternalUrl) in the browser panel of Forms.WebUser.CtlWebUser, with its close, home and
    ''' refresh bar.
    ''' </summary>
    Public Class CtlWebApp
        Inherits Forms.WebUser.CtlWebUser

        ''' <summary>
        ''' The pages of the web application; the name is the page name asked of the application.
        ''' </summary>
        Public Enum AppPage
            Welcome
            UserHome
            ModelsStore
            ElemsStore
            ModelsShare
            Home
        End Enum

        ''' <summary>
        ''' A downloaded file (override: the handler took care of it).
        ''' </summary>
        Public Event DownloadCompleted(ByVal typeMime As String, ByVal fileName As String, ByVal tempFile As String, ByRef override As Boolean)

        Public Sub New(ByVal page As AppPage)
            Me.New(GetUrl(page))
        End Sub

        Public Sub New(ByVal url As String)
            MyBase.New(url)
            AddHandler CtlBrowser.BrowserFileDownloadCompleted, AddressOf BrowserDownloadCompleted
        End Sub

        Friend Shared Function GetUrl(ByVal page As AppPage) As String
            Return Path.GetExternalUrl(page.ToString())
        End Function

        ''' <summary>
        ''' Shows or hides the close / home / refresh bar.
        ''' </summary>
        Public Property ShowToolsBar As Boolean
            Get
                Return Bar2.Visible
            End Get
            Set(value As Boolean)
                Bar2.Visible = value
            End Set
        End Property

        Private Sub BrowserDownloadCompleted(sender As Object, typeMime As String, fileName As String, tempFile As String)
            Dim override As Boolean = False
            RaiseEvent DownloadCompleted(typeMime, fileName, tempFile, override)
        End Sub

    End Class

    ''' <summary>
    ''' A window of the main window holding one page of the web application. Each page opens once:
    ''' opening it again brings its window forward.
    ''' </summary>
    Friend NotInheritable Class FrmWebApp
        Inherits OEXtraForm

        Private ReadOnly _Page As CtlWebApp.AppPage
        Private ReadOnly _CtlWebApp As CtlWebApp

        Private Sub New(ByVal page As CtlWebApp.AppPage)
            _Page = page
            Me.Text = page.ToString()
            _CtlWebApp = New CtlWebApp(page)
            _CtlWebApp.Dock = DockStyle.Fill
            _CtlWebApp.ShowToolsBar = False
            Me.Controls.Add(_CtlWebApp)
            AddHandler _CtlWebApp.ButtonClose, AddressOf Me.Close
        End Sub

        Private Shared Function Find(ByVal page As CtlWebApp.AppPage) As FrmWebApp
            If BaseForm.CurrentFrmMain Is Nothing Then Return Nothing
            For Each frm As Form In BaseForm.CurrentFrmMain.MdiChildren
                Dim webApp As FrmWebApp = TryCast(frm, FrmWebApp)
                If webApp IsNot Nothing AndAlso webApp._Page = page AndAlso Not webApp.IsDisposed Then Return webApp
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Opens the page in a window of the main window, or brings its open window forward.
        ''' </summary>
        Friend Shared Sub Open(ByVal page As CtlWebApp.AppPage)
            Dim frm As FrmWebApp = Find(page)
            If frm Is Nothing Then
                frm = New FrmWebApp(page)
                frm.MdiParent = BaseForm.CurrentFrmMain
                frm.Show()
            End If
            frm.Activate()
        End Sub

        ''' <summary>
        ''' Brings the page's window forward, opening it if needed.
        ''' </summary>
        Friend Shared Sub SetFocus(ByVal page As CtlWebApp.AppPage)
            Open(page)
            Find(page).Focus()
        End Sub

    End Class

    Namespace WebServices

        ''' <summary>
        ''' The vendor's element-update service. It is not reached from here: no update is looked for.
        ''' </summary>
        Friend NotInheritable Class Elems
            Friend Shared Sub FindUpdate()
            End Sub
        End Class

        ''' <summary>
        ''' The vendor's service that gives the program's latest version. It is not reached from here:
        ''' no version is known (Nothing).
        ''' </summary>
        Friend NotInheritable Class Versions
            Friend Shared Function GetLastVersion() As Version
                Return Nothing
            End Function
        End Class

    End Namespace

End Namespace
