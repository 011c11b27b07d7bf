' Edits up to three video links in a dialog, one per text box, and previews one of them in an
' embedded Chromium browser. The Links list is the shared state: the indexer grows it with Nothing
' entries on demand, and the browse, delete and free-text handlers write into it, while _InitUI
' copies it into the boxes when the form is built. Each change refreshes the button states and the
' status image through _UpdateUI, then rebuilds a temporary HTML page holding a video tag through
' _UpdateBrowser. Typed edits do this after a one-second timer; browse and delete do it at once.
' Closing the form deletes that temporary page.
Imports zenleTro
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebElement.Common
Imports System.IO
Imports WebElement.Elements.Media

Namespace Elements.Media.Editors.Form
Public Class FrmVideo

    ''' <summary>
    ''' Fixed file name under the user temp folder, so each preview overwrites the same page.
    ''' </summary>
    Const tmpHtmlVideoFName = "oe_VidHTML5_D1.html"

    ''' <summary>
    ''' Lazily creates an empty list, so reading the property never returns Nothing.
    ''' </summary>
    Public Property Links As List(Of Link)
        Get
            If (_Links Is Nothing) Then _Links = New List(Of Link)
            Return _Links
        End Get
        Set(value As List(Of Link))
            _Links = value
        End Set
    End Property
    ''' <summary>
    ''' Reading past the end pads the list with Nothing up to that index, so reading index 2 on an
    ''' empty list leaves three Nothing entries. A negative index reads Nothing and writes are
    ''' ignored.
    ''' </summary>
    Default Public Property Link(ByVal Index As Int32) As Link
        Get
            If (Index < 0) Then Return Nothing
            Do While Links.Count <= Index
                Links.Add(Nothing)
            Loop
            Return _Links(Index)
        End Get
        Set(ByVal value As Link)
            _AddLink(Index, value)
        End Set
    End Property

#Region "Private"
    Private _Links As List(Of Link)
    Private _Culture As String
    Private _CtlBrowser As CtlBrowser
    Private tmpFName As String = ""
    ''' <summary>
    ''' Maps a video format to the file extensions offered by the library picker; any other value
    ''' gets ".*".
    ''' </summary>
    Private Function __GetFormatExtensions(formatIndex As WebElement.Elements.Media.WEVideo.EnuVideoTypes) As String()
        If (formatIndex = WebElement.Elements.Media.WEVideo.EnuVideoTypes.MP4) Then
            Return {".mp4", ".m4v", ".mov"}
        ElseIf (formatIndex = WebElement.Elements.Media.WEVideo.EnuVideoTypes.WEBM) Then
            Return {".webm"}
        ElseIf (formatIndex = WebElement.Elements.Media.WEVideo.EnuVideoTypes.OGG) Then
            Return {".ogg", ".ogv"}
        End If
        Return {".*"}
    End Function

    ''' <summary>
    ''' Decides the type from the last three characters, lower-cased, so "clip.WEBM" yields "ebm"
    ''' and WEBM. Nothing or strings shorter than four characters give Unknown.
    ''' </summary>
    Private Function _URLVideoType(ByVal url As String) As WebElement.Elements.Media.WEVideo.EnuVideoTypes
        If (url Is Nothing OrElse url.Length < 4) Then Return WEVideo.EnuVideoTypes.Unknown
        Dim ext As String = url.Substring(url.Length - 3, 3).ToLower
        If (ext = "mp4") Then Return WEVideo.EnuVideoTypes.MP4
        If (ext = "ogv") Then Return WEVideo.EnuVideoTypes.OGG
        If (ext = "ebm") Then Return WEVideo.EnuVideoTypes.WEBM
        Return WEVideo.EnuVideoTypes.Unknown
    End Function

    ''' <summary>
    ''' Pads with Nothing until the index exists, then stores, e.g. index 2 on a one-item list adds
    ''' two entries before the assignment.
    ''' </summary>
    Private Sub _AddLink(ByVal index As Int32, ByVal iLink As Link)
        If (index < 0) Then Exit Sub
        Do While _Links.Count < (index + 1)
            _Links.Add(Nothing)
        Loop
        _Links(index) = iLink
    End Sub

    ''' <summary>
    ''' Slots 0 to 2 map to the three boxes; any other index returns Nothing.
    ''' </summary>
    Private Function _GetTextBox(ByVal index As Int32) As DevExpress.XtraEditors.TextEdit
        Select Case index
            Case 0 : Return TxtURL1
            Case 1 : Return TxtURL2
            Case 2 : Return TxtURL3
            Case Else : Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Fills the boxes from the first three links using the culture's site path; a Nothing link
    ''' gives empty text and entries past index 2 are not shown.
    ''' </summary>
    Private Sub _InitUI()
        If (_Links Is Nothing) Then Exit Sub
        For i As Int32 = 0 To (_Links.Count - 1)
            Dim t As String = ""
            If (_Links(i) IsNot Nothing) Then t = _Links(i).GetSitePath(_Culture)
            Select Case i
                Case 0 : TxtURL1.Text = t
                Case 1 : TxtURL2.Text = t
                Case 2 : TxtURL3.Text = t
            End Select
        Next
        _UpdateUI()
        _UpdateBrowser()
    End Sub

    Private Sub _ApplyUI()

    End Sub

    ''' <summary>
    ''' A delete button is enabled only when its box has text.
    ''' </summary>
    Private Sub _UpdateUI()
        SBDelete1.Enabled = Not (_GetTextBox(0).Text = "")
        SBDelete2.Enabled = Not (_GetTextBox(1).Text = "")
        SBDelete3.Enabled = Not (_GetTextBox(2).Text = "")

        ' Image index is 0 when the first box is empty, 1 when only the first is filled, 2 when
        ' the first and the second or third are filled, e.g. boxes one and three filled gives 2.
        Dim i As Int32 = 0
        If (_GetTextBox(0).Text <> "") Then
            i += 1
            If Not (_GetTextBox(1).Text = "") Or Not (_GetTextBox(2).Text = "") Then i += 1
        End If
        PBFeuTricol.BackgroundImage = ICFeuTricol.Images.Item(i)
        PBFeuTricol.Refresh()


    End Sub


    ''' <summary>
    ''' Removes the preview page written by _UpdateBrowser, if one was written.
    ''' </summary>
    Private Sub _CloseAll()
        If Not tmpFName = "" Then
            If File.Exists(tmpFName) Then File.Delete(tmpFName)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Box that had focus before a browser refresh; -1 means none is recorded.
    ''' </summary>
    Private __focusIndex As Int32 = -1
    ''' <summary>
    ''' With restore False it records the focused box; with True it gives that box focus back once
    ''' and clears the record.
    ''' </summary>
    Private Sub __KeepInputFocus(ByVal restore As Boolean)
        If (restore = False) Then
            For i As Int32 = 0 To 2
                If (_GetTextBox(i).EditorContainsFocus) Then __focusIndex = i
            Next
        Else
            If (__focusIndex >= 0) Then
                _GetTextBox(__focusIndex).Focus()
                _GetTextBox(__focusIndex).Select()
                __focusIndex = -1
            End If
        End If
    End Sub


    ''' <summary>
    ''' Called only while no browser exists, so the control is created once and docked to fill the
    ''' video panel.
    ''' </summary>
    Private Sub _PreviewBrowserInit(ByVal pageURL As String)
        Dim bSettings As CefSharp.BrowserSettings = New CefSharp.BrowserSettings()
        bSettings.TextAreaResizeDisabled = True

        _CtlBrowser = New CtlBrowser(bSettings, pageURL)
        _CtlBrowser.Dock = DockStyle.Fill
        PCVideoPanel.Controls.Add(_CtlBrowser)
    End Sub

    Private Sub _UpdateBrowser()
        ' Stops any pending typed-edit timer so the preview is not rebuilt a second time.
        Timer1.Enabled = False

        Dim pageURL As String = ""
        Dim link As Link
        ' Only slot 1 is previewed, or slot 2 when slot 1 has no site path; slot 0 is never shown
        ' here.
        link = Me.Link(1)
        If (link Is Nothing OrElse String.IsNullOrEmpty(link.GetSitePath(_Culture))) Then link = Me.Link(2)
        If (link IsNot Nothing AndAlso Not String.IsNullOrEmpty(link.GetSitePath(_Culture))) Then
            ' A site path starting with "http" is used as is; any other path is replaced by the
            ' link's IO path.
            Dim ndx As Int32 = link.GetSitePath(_Culture).ToLower.IndexOf("http")
            If (ndx <> 0) Then
                pageURL = link.GetIOPath(_Culture)
            Else
                pageURL = link.GetSitePath(_Culture)
            End If
        End If
        If Not pageURL = "" Then
            pageURL = Web.HttpUtility.UrlPathEncode(pageURL)
            ' The video leaves 64 px of width and 32 px of height free in the panel; the
            ' surrounding table is 2 px larger each way.
            Dim width As Int32 = PCVideoPanel.Width - 64
            Dim height As Int32 = PCVideoPanel.Height - 32
            Dim html As String = ""
            html += "<html><head></head>"
            html += "<body style='background-color:#A4A4A4'><div id='main' style='width:100%; valign:top; align:center; text-align:center;'><table width='" & (width + 2).ToString & "px' height='" & (height + 2).ToString & "px' style='align:center; margin-left:auto; margin-right:auto; padding:0; background-color:#D4D4D4'><tr><td align='center'>"
            html += "<video width='" & width.ToString & "' height='" & height.ToString & "' controls='controls' src='" & pageURL & "'></video>"
            html += "</td></tr></table></div></body></html>"
            ' Any failure writing the page or driving the browser is swallowed, leaving the
            ' preview as it was.
            Try
                tmpFName = System.IO.Path.GetTempPath & tmpHtmlVideoFName
                Dim wfic As System.IO.StreamWriter = New System.IO.StreamWriter(tmpFName)
                wfic.Write(html)
                wfic.Close()

                ' The browser is pointed at the file path only when created; later calls refresh
                ' it, which reloads the rewritten file.
                If (_CtlBrowser Is Nothing) Then _PreviewBrowserInit(tmpFName)
                If (_CtlBrowser Is Nothing) Then Exit Sub
                If (_CtlBrowser.Visible = False) Then _CtlBrowser.Show()
                If (_CtlBrowser.IsBrowserInitialized = True) Then
                    __KeepInputFocus(False)
                    _CtlBrowser.Refresh()
                    __KeepInputFocus(True)
                End If
            Catch

            End Try
        Else
            ' Without a usable link the browser is hidden, not disposed, so it can be shown again.
            If Not _CtlBrowser Is Nothing Then
                If (_CtlBrowser.IsBrowserInitialized = True) Then _CtlBrowser.Hide()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the caller's list reference, so link edits made here change that list directly.
    ''' </summary>
    Public Sub New(ByVal links As List(Of Link), ByVal culture As String)
        InitializeComponent()

        Timer1.Enabled = False

        _Links = links
        _Culture = culture
        _InitUI()
    End Sub

    Private Sub SBOk_Click(sender As Object, e As EventArgs) Handles SBOk.Click
        _ApplyUI()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub SBCancel_Click(sender As Object, e As EventArgs) Handles SBCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Shared by the three browse buttons; each button's Tag holds its slot index 0 to 2.
    ''' </summary>
    Private Sub SBBrowse1_Click(sender As Object, e As EventArgs) Handles SBBrowse1.Click, SBBrowse2.Click, SBBrowse3.Click
        Dim cfg As Attributes.ConfigBiblio
        Dim index As Int32 = CInt(CType(sender, Control).Tag)
        Dim link As Link = Me.Link(index)
        cfg = New Attributes.ConfigBiblio(False, False, True, False, False, __GetFormatExtensions(index))
        link = Tools.Frm.GetLibrary(cfg, _Culture, link)
        If (link IsNot Nothing) Then
            link.SetLinkType(Link.EnuLinkType.BiblioVideo, _Culture)
            Me.Link(index) = link
            ' Tag is -1 while the text is set, so the EditValueChanged handler exits early and
            ' does not rewrite the link just chosen; then the slot index is restored.
            _GetTextBox(index).Tag = -1
            _GetTextBox(index).Text = link.GetSitePath(_Culture)
            _GetTextBox(index).Tag = index
        End If
        _UpdateUI()
        _UpdateBrowser()
    End Sub

    Private Sub SBDelete1_Click(sender As Object, e As EventArgs) Handles SBDelete1.Click, SBDelete2.Click, SBDelete3.Click
        Dim index As Int32 = CInt(CType(sender, Control).Tag)
        ' Stores Nothing rather than removing, so the other slots keep their indexes.
        Me.Link(index) = Nothing
        _GetTextBox(index).Tag = -1
        _GetTextBox(index).Text = ""
        _GetTextBox(index).Tag = index
        _UpdateUI()
        _UpdateBrowser()
    End Sub

    Private Sub FrmVideo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        _CloseAll()
    End Sub

    Private Sub LabelControl1_Click(sender As Object, e As EventArgs) Handles LabelControl1.Click

    End Sub

    Private Sub CBFreeLink_CheckedChanged(sender As Object, e As EventArgs) Handles CBFreeLink.CheckedChanged
        ' The boxes accept typing only in free-link mode; otherwise they change only through
        ' browse or delete.
        TxtURL1.Properties.ReadOnly = Not CBFreeLink.Checked
        TxtURL2.Properties.ReadOnly = Not CBFreeLink.Checked
        TxtURL3.Properties.ReadOnly = Not CBFreeLink.Checked
    End Sub

    ''' <summary>
    ''' Ignores changes unless free-link mode is on and the box's Tag holds a valid slot.
    ''' </summary>
    Private Sub TxtURL1_EditValueChanged(sender As Object, e As EventArgs) Handles TxtURL1.EditValueChanged, TxtURL3.EditValueChanged, TxtURL2.EditValueChanged
        If (Not CBFreeLink.Checked) Then Exit Sub

        Dim index As Int32 = CInt(CType(sender, Control).Tag)
        If (index < 0) Then Exit Sub

        Dim prev As String = _GetTextBox(index).Text()
        ' The link receives the path-encoded text, e.g. a space becomes %20.
        Dim curr As String = Web.HttpUtility.UrlPathEncode(_GetTextBox(index).Text)
        If Not (curr = prev) Then
        End If

        Dim link As Link
        link = Me.Link(index)

        If String.IsNullOrEmpty(_GetTextBox(index).Text) Then
            link = Nothing
        Else
            Dim ltt As Link.EnuLinkType = Link.EnuLinkType.BiblioVideo
            ' FreeUrl is chosen only when the link already held for the slot starts with
            ' "http". A brand-new link is always BiblioVideo.
            If CBFreeLink.Checked AndAlso link IsNot Nothing AndAlso link.GetSitePath(_Culture).ToLower.IndexOf("http") = 0 Then ltt = Link.EnuLinkType.FreeUrl
            If link Is Nothing Then link = New Link
            link.UpdateLink(ltt, curr, _Culture)
            Me.Link(index) = link
        End If
        _UpdateUI()

        'start timer 1
        Timer1.Interval = 1000
        ' Restarting the timer on each change delays the preview until one second after the last
        ' edit.
        Timer1.Stop()
        Timer1.Start()
        Timer1.Enabled = True
    End Sub

    Private Sub TxtURL1_Leave(sender As Object, e As EventArgs) Handles TxtURL1.Leave

    End Sub

    ''' <summary>
    ''' Runs the delayed preview; _UpdateBrowser disables the timer, so it fires once per pause.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        _UpdateBrowser()
    End Sub

    ''' <summary>
    ''' Shows a localized message, then opens an external web page in the default browser.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SBOpenDownloadInBrowser.Click
        MsgBox(My.Resources.text.LocalizableFormAndConverter._0147)
        System.Diagnostics.Process.Start("http://www.freemake.com/fr/")
    End Sub
End Class
End Namespace
