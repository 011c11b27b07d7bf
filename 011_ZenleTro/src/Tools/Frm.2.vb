' Static helpers around the application's shared forms: a library picker, a wait screen, lookups
' of open page-edit and page-view windows, and ribbon tooltips. The wait screen lives in the
' shared FrmWaiting field. WaitOpen builds it on its own STA thread and polls until that thread
' has set the field, while WaitOpenModal builds it on the calling thread and blocks in ShowDialog.
' Each WaitSet helper does nothing, and each WaitGet helper returns an empty string, while
' FrmWaiting is Nothing. Callers can therefore report progress whether or not a wait screen is
' shown. WaitClose asks the form to close, polls until the worker thread clears the field, then
' aborts that thread.
Namespace Tools
Public NotInheritable Class Frm
    Private Shared SplashThread As System.Threading.Thread
    Private Shared WaitThread As System.Threading.Thread
    Public Shared WaitUserStop As Boolean

    Friend Shared FrmMainClosing As Boolean

    'Fenêtres partagées
    Private Shared FrmSharedSplash As FrmSplash = Nothing
    Friend Shared FrmWaiting As FrmWait = Nothing


    Friend Shared Sub SplashSetText(ByVal Text As String)
        My.Forms.FrmSplash.SetText(Text)
    End Sub

    ''' <summary>
    ''' Shows the library form in link-selection mode and returns the chosen link value only when
    ''' the dialog ends with Yes; any other result gives an empty string. The same default form
    ''' instance is reused, so Config and OpenMode are set again on every call.
    ''' </summary>
    Public Shared Function GetLibrary(ByVal config As WebElement.Common.Attributes.ConfigBiblio) As String
        Dim frm As Forms.FrmLibrary = My.Forms.FrmLibrary
        My.Forms.FrmLibrary.Config = config
        My.Forms.FrmLibrary.OpenMode = Forms.FrmLibrary.EnuOpenMode.SelectLink
        If frm.ShowDialog() = System.Windows.Forms.DialogResult.Yes Then
            Return frm.LinkValue
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Same dialog as the other overload, but wraps the chosen link type and value in a new Link
    ''' for the given culture; any result other than Yes gives Nothing instead of an empty link.
    ''' </summary>
    Public Shared Function GetLibrary(ByVal config As WebElement.Common.Attributes.ConfigBiblio, Culture As String) As WebElement.LinksManager.Link
        Dim frm As Forms.FrmLibrary = My.Forms.FrmLibrary
        My.Forms.FrmLibrary.Config = config
        My.Forms.FrmLibrary.OpenMode = Forms.FrmLibrary.EnuOpenMode.SelectLink
        If frm.ShowDialog() = System.Windows.Forms.DialogResult.Yes Then
            Dim Result As New WebElement.LinksManager.Link
            Result.UpdateLink(frm.LinkType, frm.LinkValue, Culture)
            Return Result
        Else
            Return Nothing
        End If
    End Function

#Region "Wait Screen"
    Public Enum WaitIconType
        Loading = 0
        Download = 1
        Upload = 2
    End Enum
    ''' <summary>
    ''' These setters forward to the wait form and return silently when no wait screen exists, so
    ''' progress code needs no checks of its own.
    ''' </summary>
    Friend Shared Sub WaitSetText1(ByVal Text As String)
        If FrmWaiting Is Nothing Then Exit Sub

        FrmWaiting.SetText1(Text)
    End Sub
    Friend Shared Sub WaitSetText2(ByVal Text As String)
        If FrmWaiting Is Nothing Then Exit Sub

        FrmWaiting.SetText2(Text)
    End Sub
    Friend Shared Sub WaitSetErrorText(ByVal Text As String)
        If FrmWaiting Is Nothing Then Exit Sub

        FrmWaiting.SetErrorText(Text)
    End Sub
    Friend Shared Sub WaitSetPicIcon(ByVal IconType As WaitIconType)
        If FrmWaiting Is Nothing Then Exit Sub

        FrmWaiting.SetPicIcon(IconType)
    End Sub
    Friend Shared Sub WaitSetProgessBarGlobalValue(ByVal Value As Integer)
        If FrmWaiting Is Nothing Then Exit Sub

        FrmWaiting.SetProgessBarGlobalValue(Value)
    End Sub
    Friend Shared Sub WaitSetProgessBarFileValue(ByVal Value As Integer)
        If FrmWaiting Is Nothing Then Exit Sub

        FrmWaiting.SetProgessBarFileValue(Value)
    End Sub
    Friend Shared Sub WaitSetFileName(ByVal Text As String)
        If FrmWaiting Is Nothing Then Exit Sub

        FrmWaiting.SetFileName(Text)
    End Sub
    Friend Shared Sub WaitSetProgressBarsVisibility(ByVal Visible As Boolean)
        If FrmWaiting Is Nothing Then Exit Sub

        FrmWaiting.SetProgressBarsVisibility(Visible)
    End Sub


    Friend Shared Function WaitGetText1() As String
        If FrmWaiting Is Nothing Then Return String.Empty

        Return FrmWaiting.GetText1
    End Function
    Friend Shared Function WaitGetText2() As String
        If FrmWaiting Is Nothing Then Return String.Empty

        Return FrmWaiting.GetText2
    End Function
    ''' <summary>
    ''' True whenever FrmWaiting is set, which covers a wait form still being created, shown, or not
    ''' yet disposed after closing.
    ''' </summary>
    Friend Shared Function WaitIsActivated() As Boolean
        If FrmWaiting Is Nothing Then
            Return False
        Else
            Return True
        End If
    End Function


    Public Shared Sub WaitOpen(ByVal Text1 As String, _
                        Optional ByVal IconType As WaitIconType = WaitIconType.Loading, _
                        Optional ShowInSoloWork As Boolean = False)
        ' In solo-work mode the wait screen is skipped unless ShowInSoloWork is True; a missing
        ' global configuration never suppresses it.
        If ShowInSoloWork = False AndAlso Common.GlobalConfiguration IsNot Nothing AndAlso Common.GlobalConfiguration.WorkType = WebSite.Config.WorkType.SoloWork Then
            Exit Sub
        End If

        ' An existing wait screen is reused: only its first text and icon change, and no second
        ' thread starts.
        If FrmWaiting IsNot Nothing Then
            WaitSetText1(Text1)
            WaitSetPicIcon(IconType)
            Exit Sub
        End If

        WaitUserStop = False
        Dim i As Integer

        ' The main window's position, size and state are captured on the caller's thread;
        ' WaitDoWork reads only the text and icon from this parameter.
        Dim param As New WaitThreadParam(Text1, IconType, My.Forms.FrmMain.Top, My.Forms.FrmMain.Left, My.Forms.FrmMain.Width, My.Forms.FrmMain.Height, My.Forms.FrmMain.WindowState)

        WaitThread = New System.Threading.Thread(AddressOf WaitDoWork)
        ' The form is created on this thread, so it gets the configured UI culture and the STA
        ' apartment Windows Forms needs; IsBackground False keeps the process alive while the
        ' thread runs.
        WaitThread.CurrentUICulture = New System.Globalization.CultureInfo(Common.ApplicationConfig.Culture)
        WaitThread.IsBackground = False
        WaitThread.SetApartmentState(System.Threading.ApartmentState.STA)
        WaitThread.Start(param)

        'Attente de démarrage
        Do While FrmWaiting Is Nothing
            ' Polls every 10 ms while pumping this thread's messages until WaitDoWork assigns
            ' FrmWaiting; after 201 passes, about 2 s plus message handling, the thread is aborted
            ' and the method returns with no wait screen.
            If i > 200 Then
                '2s
                WaitThread.Abort()
                Exit Do
            End If

            System.Threading.Thread.Sleep(10)

            Application.DoEvents()

            i += 1
        Loop
    End Sub

    Friend Shared Sub WaitOpenModal(ByVal Text1 As String, _
                             ByVal Text2 As String, _
                             Optional ByVal IconType As WaitIconType = WaitIconType.Loading, _
                             Optional ShowInSoloWork As Boolean = False)
        If ShowInSoloWork = False AndAlso Common.GlobalConfiguration IsNot Nothing AndAlso Common.GlobalConfiguration.WorkType = WebSite.Config.WorkType.SoloWork Then
            Exit Sub
        End If

        ' A wait screen that is already open is closed first, so the modal one replaces it.
        If FrmWaiting IsNot Nothing Then
            WaitClose()
        End If

        WaitUserStop = False
        ' Here the form is created on the calling thread and ShowDialog blocks it until the form
        ' closes; FrmWaiting stays set after that until WaitCloseModal clears it.
        FrmWaiting = New FrmWait

        FrmWaiting.SetText1(Text1)
        FrmWaiting.SetText2(Text2)
        FrmWaiting.SetPicIcon(IconType)

        FrmWaiting.ShowDialog()
    End Sub

    Friend Shared Sub WaitCloseModal()
        If FrmWaiting Is Nothing Then Exit Sub

        ' Pending messages are handled before CloseWait, and the field is cleared here directly
        ' because no worker thread exists to clear it.
        Application.DoEvents()

        FrmWaiting.CloseWait()
        FrmWaiting = Nothing
    End Sub

    ''' <summary>
    ''' Thread body started by WaitOpen: assigning FrmWaiting first ends WaitOpen's polling, then
    ''' ShowDialog runs the form's own message loop until it closes.
    ''' </summary>
    Private Shared Sub WaitDoWork(ByVal Param As Object)
        Try
            FrmWaiting = New FrmWait

            FrmWaiting.SetText1(DirectCast(Param, WaitThreadParam).Text1)
            FrmWaiting.SetPicIcon(DirectCast(Param, WaitThreadParam).PicIcon)

            FrmWaiting.ShowDialog()

        Catch ex As System.Threading.ThreadAbortException

        Catch ex As Exception
            ' An abort from WaitOpen or WaitClose is swallowed by the catch above; any other error
            ' goes to OEBug.Capture.
            Call OEBug.Capture(ex, True, True, "")
        Finally
            ' However the thread ends, the form is disposed and the field cleared, which is the
            ' signal WaitClose's loop waits for.
            If FrmWaiting IsNot Nothing Then
                FrmWaiting.Dispose()
            End If
            FrmWaiting = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Read-only bundle passed through Thread.Start as a single Object, since a parameterized
    ''' thread start accepts one argument.
    ''' </summary>
    Friend NotInheritable Class WaitThreadParam
        Public Sub New(ByVal Text1 As String, ByVal PicIcon As WaitIconType, ByVal MainTop As Integer, ByVal MaintLeft As Integer, ByVal MainWidth As Integer, ByVal MainHeight As Integer, ByVal MainState As System.Windows.Forms.FormWindowState)

            _Text1 = Text1

            _PicIcon = PicIcon

            _MainTop = MainTop
            _MaintLeft = MaintLeft
            _MainWidth = MainWidth
            _MainHeight = MainHeight
            _MainState = MainState
        End Sub

        Private _Text1 As String
        Friend ReadOnly Property Text1() As String
            Get
                Return _Text1
            End Get
        End Property

        Private _PicIcon As WaitIconType
        Friend ReadOnly Property PicIcon() As WaitIconType
            Get
                Return _PicIcon
            End Get
        End Property

        Private _MainTop As Integer
        Friend ReadOnly Property MainTop() As Integer
            Get
                Return _MainTop
            End Get
        End Property

        Private _MaintLeft As Integer
        Friend ReadOnly Property MaintLeft() As Integer
            Get
                Return _MaintLeft
            End Get
        End Property

        Private _MainWidth As Integer
        Friend ReadOnly Property MainWidth() As Integer
            Get
                Return _MainWidth
            End Get
        End Property

        Private _MainHeight As Integer
        Friend ReadOnly Property MainHeight() As Integer
            Get
                Return _MainHeight
            End Get
        End Property

        Private _MainState As System.Windows.Forms.FormWindowState
        Friend ReadOnly Property MainState() As System.Windows.Forms.FormWindowState
            Get
                Return _MainState
            End Get
        End Property
    End Class

    Public Shared Sub WaitClose()
        If FrmWaiting Is Nothing Then Exit Sub

        ' After asking the form to close, the loop polls every 10 ms, up to about 2 s, for the
        ' wait thread's Finally block to clear FrmWaiting; the thread is aborted afterwards
        ' whether or not that happened.
        FrmWaiting.CloseWait()

        Dim i As Integer
        'Attente de fermeture
        Do While FrmWaiting Is Nothing = False
            If i > 200 Then
                '2s
                Exit Do
            End If

            System.Threading.Thread.Sleep(10)

            Application.DoEvents()

            i += 1
        Loop

        WaitThread.Abort()
    End Sub
#End Region

    ''' <summary>
    ''' Only the exact FrmPageEdit type matches, not subclasses; any other form falls through to the
    ''' function's default return of False.
    ''' </summary>
    Friend Shared Function IsFrmPageEdit(ByVal Form As Form) As Boolean
        If Form Is Nothing Then Return False

        If Form.GetType Is GetType(Forms.FrmPageEdit) Then
            Return True
        End If
    End Function

    Friend Shared Function GetAllOpenPageEdit() As List(Of Forms.FrmPageEdit)
        Dim List As New List(Of Forms.FrmPageEdit)

        ' Only MDI children of the main window are scanned, and edit windows already closing are
        ' left out so callers never receive one being torn down.
        For Each Frm As Form In My.Forms.FrmMain.MdiChildren
            If Frm.GetType Is GetType(Forms.FrmPageEdit) Then
                If DirectCast(Frm, Forms.FrmPageEdit).IsClosing Then Continue For
                List.Add(DirectCast(Frm, Forms.FrmPageEdit))
            End If
        Next

        Return List
    End Function

    Friend Shared Function GetAllOpenPageView() As List(Of Forms.FrmPageView)
        Dim List As New List(Of Forms.FrmPageView)

        For Each Frm As Form In My.Forms.FrmMain.MdiChildren
            ' Exact type match as above; no closing check is made for view windows.
            If Frm.GetType IsNot GetType(Forms.FrmPageView) Then Continue For
            List.Add(DirectCast(Frm, Forms.FrmPageView))
        Next

        Return List
    End Function

    Friend Shared Function FindFrmPageEdit(ByVal DataPagePath As String) As Forms.FrmPageEdit
        ' Returns the first open, non-closing edit window whose page path equals the given one, or
        ' Nothing when none matches.
        For Each Frm As Forms.FrmPageEdit In GetAllOpenPageEdit()
            If Frm.PageConnection.DataPagePath = DataPagePath Then
                Return Frm
            End If
        Next
        Return Nothing
    End Function

    Friend Shared Sub CreateToolTip(ByVal BaseControl As DevExpress.XtraBars.BarItem, _
                                    ByVal Title As String, _
                                    ByVal Description As String)
        ' Any existing SuperTip is replaced, so calling again rebuilds the tooltip instead of
        ' adding items.
        BaseControl.SuperTip = New DevExpress.Utils.SuperToolTip

        ' The title shows the large glyph when one is set, otherwise the small glyph, which may
        ' itself be Nothing; the description follows as a second item.
        Dim Title1 As DevExpress.Utils.ToolTipTitleItem = BaseControl.SuperTip.Items.AddTitle(Title)

        If BaseControl.LargeGlyph IsNot Nothing Then
            Title1.Image = BaseControl.LargeGlyph
        Else
            Title1.Image = BaseControl.Glyph
        End If

        BaseControl.SuperTip.Items.Add(Description)
    End Sub
End Class
End Namespace
