' Hosts a CtlBrowser in a form with a toolbar for home, back, forward and refresh, plus an
' optional URL box, an optional open-externally button and caller-supplied link buttons. The
' constructor builds the browser and wires its events, Load adds the extra buttons, and each
' completed navigation refreshes the history buttons, caption and URL box. Downloads pass a
' filter: when a global configuration exists, only names starting with "EG" and ending in ".dll"
' proceed. The started handler opens a wait screen, progress updates it, and completion closes it,
' moves the file into the local elements folder, reloads the element library and reports the
' element.
Imports DevExpress.XtraBars
Imports System.IO
Imports zenleTro.Forms.FrmPageView.XtraButton.EnuIcon
Imports zenleTro.WebSite.UIAction

Namespace Forms
Friend NotInheritable Class FrmPageView
    
#Region "Propriétés"
    Friend Property Url As String
    <System.ComponentModel.Browsable(False)>
    Friend ReadOnly Property CtlBrowser As CtlBrowser
    ''' <summary>
    ''' Held from the constructor until Load, where LoadXtraButton turns each entry into a bar item;
    ''' may be Nothing.
    ''' </summary>
    Private _XtraButtons As List(Of XtraButton)
#End Region

#Region "SousClasse"
    ''' <summary>
    ''' Read-only description of one extra toolbar link: caption, icon and target URL, fixed at
    ''' construction.
    ''' </summary>
    Public Class XtraButton
        ''' <summary>
        ''' Each value is used directly as the bar item's ImageIndex, so HelpEarth selects image 0.
        ''' </summary>
        Public Enum EnuIcon
            HelpEarth = 0
        End Enum
        Private _Name As String
        Private _Icon As EnuIcon
        Private _Url As String
        Public Sub New(name As String, icon As EnuIcon, url As String)
            Me._Name = name
            Me._Icon = icon
            Me._Url = url
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return Me._Name
            End Get
        End Property
        Public ReadOnly Property Icon As EnuIcon
            Get
                Return Me._Icon
            End Get
        End Property
        Public ReadOnly Property Url As String
            Get
                Return Me._Url
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' url becomes the home address and is also handed to the browser at creation; xtraButtons may
    ''' be Nothing.
    ''' </summary>
    Public Sub New(url As String, Optional xtraButtons As List(Of XtraButton) = Nothing, Optional openNew As Boolean = False, Optional navBar As Boolean = False)
        MyBase.New
        ' Cet appel est requis par le concepteur.
        Me.InitializeComponent()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.Tag = "" 'marque comme crée dans AutoRegister.vb car DynamicForm
        Me.Text = My.Resources.Text.Control._0214 'OpenItem
        ' The URL box and Go button are switched to visible only when navBar is True; otherwise
        ' they keep their designer visibility.
        If navBar Then
            Me.BEIURL.Visibility = BarItemVisibility.Always
            Me.BBIURLGo.Visibility = BarItemVisibility.Always
        End If

        ' Writes the backing field of Url, which the home button and Navigate reuse.
        Me._Url = url
        Me._XtraButtons = xtraButtons
        If openNew Then
            Me.BBIOpenNew.Visibility = BarItemVisibility.Always
        End If

        ' The browser is docked to fill the form and added before any of its events are
        ' subscribed.
        Dim mySettings As New CtlBrowser.BrowserSettings()
        Me._CtlBrowser = New CtlBrowser(mySettings, url)
        Me._CtlBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me._CtlBrowser)

        AddHandler Me._CtlBrowser.BrowserAfterNavigate, AddressOf CtlBrowser_BrowserAfterNavigate
        AddHandler Me._CtlBrowser.BrowserKeyDown, AddressOf CtlBrowser_BrowserKeyDown
        'Download file
        AddHandler Me._CtlBrowser.BrowserFileDownloadStarted, AddressOf CtlBrowser_BrowserFileDownloadStarted
        AddHandler Me._CtlBrowser.BrowserFileDownloadProgress, AddressOf CtlBrowser_BrowserFileDownloadProgress
        AddHandler Me._CtlBrowser.BrowserFileDownloadCompleted, AddressOf CtlBrowser_BrowserFileDownloadCompleted
    End Sub

    ''' <summary>
    ''' Uses the current Url property, so a value assigned after construction takes effect here.
    ''' </summary>
    Friend Sub Navigate()
        Me.CtlBrowser.Navigate(Me.Url, True)
    End Sub

    Private Sub LoadXtraButton(xtraButtons As List(Of XtraButton))
        Dim i As Integer
        If xtraButtons IsNot Nothing Then
            For Each xtraButton As XtraButton In xtraButtons
                Dim xtraBarButtonItem As New BarButtonItem
                xtraBarButtonItem.Caption = xtraButton.Name
                xtraBarButtonItem.ImageIndex = xtraButton.Icon
                xtraBarButtonItem.Tag = xtraButton.Url
                xtraBarButtonItem.PaintStyle = BarItemPaintStyle.CaptionGlyph
                ' Only the first added item starts a new group, setting the extra buttons apart
                ' from the built-in ones.
                If i = 0 Then
                    Me.Bar.ItemLinks.Add(xtraBarButtonItem, True)
                Else
                    Me.Bar.ItemLinks.Add(xtraBarButtonItem, False)
                End If
                AddHandler xtraBarButtonItem.ItemClick, AddressOf XtraButtonClick
                i += 1
            Next
        End If
    End Sub

    Private Sub XtraButtonClick(sender As System.Object, e As ItemClickEventArgs)
        ' The Tag holds the raw URL from XtraButton; it is passed through GetExternalUrl before
        ' navigating.
        Me.CtlBrowser.Navigate(zenleTro.Tools.Path.GetExternalUrl(CStr(e.Item.Tag)), True)
    End Sub

    ''' <summary>
    ''' Each time the form gains focus it becomes the application's current page view.
    ''' </summary>
    Private Sub FrmPageView_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        BaseForm.CurrentFrmPageView = Me
    End Sub

    Private Sub CtlBrowser_BrowserAfterNavigate(sender As Object, uri As System.Uri)
        ' Back and forward availability is recomputed after every navigation from the browser's
        ' history.
        If Me._CtlBrowser.CanGoBack Then
            Me.BBIBack.Enabled = True
        Else
            Me.BBIBack.Enabled = False
        End If

        If Me._CtlBrowser.CanGoForward Then
            Me.BBINext.Enabled = True
        Else
            Me.BBINext.Enabled = False
        End If

        'Title
        Dim ext As String = OEIO.Path.GetExtension(uri.AbsolutePath, True, True)
        ' XML documents are captioned by file name; other pages use the title, cut to 20
        ' characters plus "...", so a 25-character title becomes 23 characters.
        If ext = ".xml" Then
            Me.Text = OEIO.Path.GetFileName(uri.AbsolutePath, True, True)
        Else
            Dim title As String = Me.CtlBrowser.Title
            If title.Length > 20 Then
                title = title.Substring(0, 20) & "..."
            End If
            Me.Text = title
        End If
        'URL
        If uri.Scheme.StartsWith("http") Then
            Me.BEIURL.EditValue = uri.ToString
        Else
            Me.BEIURL.EditValue = String.Empty
        End If
    End Sub

    Private Sub CtlBrowser_BrowserKeyDown(ByVal sender As Object, ByVal e As CefSharp.BrowserKeyEventArgs)
        ' Save-all runs only when bits 1 and 2 of Modifiers are both set and the key is S; with
        ' either bit missing, only F12 is checked, opening the preview.
        Dim control As Boolean = (e.Modifiers And 1) > 0
        If (e.Modifiers And 2) > 0 And control Then
            Select Case e.Code
                Case Keys.S
                    PageEdit.SaveAll()
                Case Else
            End Select
        Else
            Select Case e.Code
                Case Keys.F12
                    RibbonCore.App.PMNavigator.OpenPrevisu(Nothing)
                Case Else
            End Select
        End If
    End Sub

    Private Sub CtlBrowser_BrowserFileDownloadCompleted(sender As Object, typeMime As String, fileName As String, tempFile As String)
        Dim isNew As Boolean
        ' Closes the wait screen opened in the started handler before any message box can appear.
        Me.CtlBrowser.WaitClose()
        ' Same filter as the started handler, so rejected downloads were already aborted there.
        If Tools.Common.GlobalConfiguration IsNot Nothing AndAlso fileName.StartsWith("EG") And fileName.EndsWith(".dll") Then
            If OEIO.File.Exists(tempFile, True, True) = OESuccess.Yes Then
                ' The name without extension, e.g. "EGFoo" for "EGFoo.dll", is used after the
                ' reload to find the element.
                Dim updType As String = OEIO.Path.GetFileNameWithoutExtension(fileName, True, True)
                ' Target is LocalRootPath\Common\Elements\ with "W" prefixed to the name, e.g.
                ' "WEGFoo.dll".
                Dim Path As String = OEIO.Path.Combine(OEIO.Path.Combine(Tools.Common.GlobalConfiguration.LocalRootPath, "Common\Elements", True, True), "W" & fileName, True, True)
                If OEIO.File.Exists(Path, True, True) Then
                    ' An existing element is replaced only after the user answers Yes; a refusal
                    ' or a failed delete exits, leaving the temp file where it is.
                    If Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Control._0426, vbCrLf),
                            Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") <> Modules.ModMsgBox.MsgBoxReturn.Yes Then Exit Sub
                    If OEIO.File.Delete(Path, True, True) <> OESuccess.Yes Then Exit Sub
                Else
                    ' Marks a first installation so a ".new" marker is written after the move.
                    isNew = True
                End If
                If OEIO.File.Move(tempFile, Path, True, True) = OESuccess.Yes Then
                    If isNew Then
                        ' The marker is an empty file beside the DLL and is created only if
                        ' absent.
                        If Not OEIO.File.Exists(Path & ".new", True, True) Then OEIO.StreamWriter.WriteText(Path & ".new", "", False, True, True)
                    End If
                    ' Invoke runs the reload synchronously on the form's thread, so the lookup
                    ' below sees the updated library.
                    Me.Invoke(New Action(Of String, Boolean)(AddressOf LoaderElementsLibrary.UpdateElementsGeneric), Path, True)
                    ' If the reloaded type is found its group, caption, version and author are
                    ' shown; otherwise an error is captured.
                    Dim control As WebElement.Common.ElementItem = Tools.Common.MemoryElements.FindControlByTypeName(updType)
                    If control IsNot Nothing Then
                        Dim sw As New StringWriter
                        sw.WriteLine(My.Resources.Text.Control._0421)
                        sw.WriteLine("")
                        sw.WriteLine(String.Format(My.Resources.Text.Control._0424, BaseForm.CurrentFrmMain.CtlToolsBox.FindGroupName(control.ElementInfo.UserInfos.CurrentGroup)))
                        sw.WriteLine(String.Format(My.Resources.Text.Control._0422, control.ElementInfo.UserInfos.CurrentCaption))
                        sw.WriteLine(String.Format(My.Resources.Text.Control._0423, control.ElementInfo.Version.ToString))
                        sw.WriteLine(String.Format(My.Resources.Text.Control._0425, control.ElementInfo.UserInfos.CurrentAuthor))
                        Modules.ModMsgBox.OEMsgBox(sw.ToString, Modules.ModMsgBox.MsgBoxType.Info, "")
                    Else
                        OEBug.Capture(New Exception(My.Resources.Text.Control._0420), True, True, "")
                    End If
                End If
            Else
                ' Reached when the downloaded temp file is missing; nothing is moved.
                OEBug.Capture(New Exception(My.Resources.Text.Control._0419), True, True, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only forwards the percentage to the wait screen; abord is never set here.
    ''' </summary>
    Private Sub CtlBrowser_BrowserFileDownloadProgress(sender As Object, percentage As Integer, ByRef abord As Boolean)
        Tools.Frm.Wait.SetProgessBarFileValue(percentage, True)
    End Sub

    Private Sub CtlBrowser_BrowserFileDownloadStarted(sender As Object, typeMime As String, fileName As String, fileSize As Long, ByRef abord As Boolean)
        ' Accepted downloads set the global bar to 100 and open the wait screen; everything else
        ' is cancelled through abord.
        If Tools.Common.GlobalConfiguration IsNot Nothing AndAlso fileName.StartsWith("EG") And fileName.EndsWith(".dll") Then
            Tools.Frm.Wait.SetProgessBarGlobalValue(100, True)
            Me.CtlBrowser.WaitOpen(My.Resources.Text.Control._0418, "", Tools.Frm.WaitIconType.Download)
        Else
            abord = True
        End If
    End Sub

    Private Sub BBIHome_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIHome.ItemClick
        ' Always returns to the address given to the constructor, not the last page visited.
        Me.CtlBrowser.Navigate(Me._Url, True)
    End Sub
    Private Sub BBIBack_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIBack.ItemClick
        Me.CtlBrowser.Back()
    End Sub
    Private Sub BBINext_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBINext.ItemClick
        Me.CtlBrowser.Forward()
    End Sub

    Private Sub BBIRefresh_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIRefresh.ItemClick
        Me.CtlBrowser.Refresh()
    End Sub

    Private Sub FrmPageView_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Extra buttons are added on Load, after the designer toolbar exists.
        LoadXtraButton(Me._XtraButtons)
    End Sub

    Private Sub BBIOpenNew_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIOpenNew.ItemClick
        ' Hands the home Url, not the current page, to the shell to open outside the form.
        System.Diagnostics.Process.Start(Me.Url)
    End Sub

    Private Sub BBIURLGo_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIURLGo.ItemClick
        OpenBarUrl()
    End Sub
    Private Sub OpenBarUrl()
        Dim url As String = CStr(Me.BEIURL.EditValue)
        If Not String.IsNullOrEmpty(url) Then
            If Not url.StartsWith("http://") AndAlso Not url.StartsWith("https://") Then
                url = "http://" & url
            End If
            Me.CtlBrowser.Navigate(url, True)
        End If
    End Sub

    Private Sub FrmPageView_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stops the browser control as the form closes; skipped when no browser exists.
        If Me.CtlBrowser IsNot Nothing Then Me.CtlBrowser.StopBrowserControl()
    End Sub
End Class

End Namespace
