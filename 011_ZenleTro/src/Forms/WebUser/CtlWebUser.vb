' Hosts a browser control inside a user control that has a toolbar with Close, Refresh and Home
' items. The page's code can call back into the application through a FromJs object that holds
' this control. The URL constructor records the start address as the home page and hooks the
' download events. Only PDF downloads go ahead; they report progress to the shared Wait display
' and end in a save dialog. Closing is not done here: the toolbar or FromJs calls
' RaiseButtonClose, and whoever owns this control reacts to the ButtonClose event.
Imports DevExpress.XtraBars
Imports CefSharp
Imports zenleTro.Tools
Imports zenleTro.Tools.Frm
Imports zenleTro.Tools.EDT

Namespace Forms.WebUser
Public Class CtlWebUser
  Public Event ButtonClose()

  Private _CtlBrowser As CtlBrowser
  Friend ReadOnly Property CtlBrowser As CtlBrowser
    Get
      Return _CtlBrowser
    End Get
  End Property

  Private _HomeUrl As String

#Region "CEF"

  ''' <summary>
  ''' Starts on about:blank and hooks only the before-browse event, so downloads get none of the
  ''' handlers below. _HomeUrl stays Nothing, which turns GoHome into a no-op, and the Home item is
  ''' hidden to match.
  ''' </summary>
  Public Sub New()
    Me.InitializeComponent()

    Dim sett As New CtlBrowser.BrowserSettings
    _CtlBrowser = New CtlBrowser(sett, "about:blank", New FromJs(Me))
    _CtlBrowser.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Controls.Add(_CtlBrowser)

    AddHandler _CtlBrowser.BrowserBeforeBrowse, AddressOf BrowserBeforeBrowse

    BBIHome.Visibility = BarItemVisibility.Never

  End Sub

  ''' <summary>
  ''' The given url is both the first page loaded and the address GoHome returns to later.
  ''' </summary>
  Public Sub New(url As String)
    Me.InitializeComponent()

    Dim sett As New CtlBrowser.BrowserSettings
    _CtlBrowser = New CtlBrowser(sett, url, New FromJs(Me))
    _CtlBrowser.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Controls.Add(_CtlBrowser)

    AddHandler _CtlBrowser.BrowserBeforeBrowse, AddressOf BrowserBeforeBrowse
    AddHandler _CtlBrowser.BrowserFileDownloadStarted, AddressOf BrowserFileDownloadStarted
    AddHandler _CtlBrowser.BrowserFileDownloadProgress, AddressOf BrowserFileDownloadProgress
    AddHandler _CtlBrowser.BrowserFileDownloadCompleted, AddressOf BrowserFileDownloadCompleted

    _HomeUrl = url

  End Sub
  ''' <summary>
  ''' Closes the wait display before the modal dialog opens. Only the pdf type gets a dialog, which
  ''' matches what the start handler lets through. An existing target file is deleted before the
  ''' temporary file is copied to that name. Cancelling the dialog copies nothing.
  ''' </summary>
  Private Sub BrowserFileDownloadCompleted(sender As Object, typeMime As String, fileName As String, tempFile As String)
    _CtlBrowser.WaitClose()

    Select Case typeMime
      Case "application/pdf"
        Dim dlg As New System.Windows.Forms.SaveFileDialog
        dlg.Filter = "pdf file (*.pdf) | .pdf"
        dlg.DefaultExt = ".pdf"
        dlg.FileName = fileName
        dlg.RestoreDirectory = True
        If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
          If OEIO.File.Exists(dlg.FileName, True, True) Then
            OEIO.File.Delete(dlg.FileName, True, True)
          End If
          OEIO.File.Copy(tempFile, dlg.FileName, False, True, True)
        End If
    End Select
  End Sub
  ''' <summary>
  ''' abord is never set here, so progress reports never stop a download.
  ''' </summary>
  Private Sub BrowserFileDownloadProgress(sender As Object, percentage As Integer, ByRef abord As Boolean)
    Wait.SetProgessBarFileValue(percentage, True)
  End Sub
  ''' <summary>
  ''' The empty pdf case leaves abord untouched, so the download continues. Every other MIME type
  ''' sets abord, so a download reported as text/html is refused.
  ''' </summary>
  Private Sub BrowserFileDownloadStarted(sender As Object, typeMime As String, fileName As String, fileSize As Long, ByRef abord As Boolean)
    Select Case typeMime
      Case "application/pdf"
      Case Else
        abord = True
    End Select
  End Sub
  Public Sub RaiseButtonClose()
    RaiseEvent ButtonClose()
  End Sub

  ''' <summary>
  ''' With no home address recorded (parameterless constructor), nothing happens.
  ''' </summary>
  Public Sub GoHome()
    If Not String.IsNullOrEmpty(_HomeUrl) Then _CtlBrowser.Navigate(_HomeUrl)
  End Sub
#End Region

  Private Sub BBIClose_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIClose.ItemClick
    RaiseButtonClose()
  End Sub

  Private Sub BBIRefresh_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIRefresh.ItemClick
    _CtlBrowser.Refresh()
  End Sub

  Private Sub BrowserBeforeBrowse(sender As Object, request As IRequest, navigationvType As NavigationType, isRedirect As Boolean, ByRef abord As Boolean)
  End Sub

  Private Sub BBIHome_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIHome.ItemClick
    GoHome()
  End Sub

End Class
End Namespace
