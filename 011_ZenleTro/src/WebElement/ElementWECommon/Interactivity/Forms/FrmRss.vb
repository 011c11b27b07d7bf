' A dialog edits the RSS feed metadata held in a MetaRSS object passed to its constructor, and the
' caller reads that same object back through RssMeta once the dialog closes. The constructor gives
' an empty link the website URL, then fills the title, link and description boxes. Validate writes
' the boxes back into the object and returns OK. Both buttons ask a yes/no question when any box
' is empty, and answering No closes the dialog with Cancel.
Imports zenleTro.WebElement
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.LinksManager

Namespace WebElement.ElementWECommon.Interactivity.Forms
Public Class FrmRss

    ''' <summary>
    ''' Contient les métadonnées de la source RSS liée au bouton RSS. (Doit être récupéré à la sortie)
    ''' </summary>
    Public ReadOnly Property RssMeta As MetaRSS

    Sub New(RssMetaObject As MetaRSS)
        InitializeComponent()

        ' MetaRSS is a class, so the form edits the caller's instance in place rather than a copy.
        _RssMeta = RssMetaObject

        ' An empty link is set to a free URL for the site, so the link box does not open blank.
        If _RssMeta.Link.IsEmpty() Then
            _RssMeta.Link.UpdateLink(Link.EnuLinkType.FreeUrl, Tools.Various.GetWebSiteUrl)
        End If

        LinkBox.Text = _RssMeta.Link.GetSitePath
        TitleBox.Text = _RssMeta.Title.GetValue
        DescriptionBox.Text = _RssMeta.Description.GetValue
    End Sub

    Private Sub Validate_Click(sender As Object, e As EventArgs) Handles ValidateMeta.Click
        ' If any field is empty, nothing is written to the metadata. Answering No cancels the
        ' dialog; answering Yes leaves DialogResult unchanged.
        If (String.IsNullOrEmpty(TitleBox.Text) Or String.IsNullOrEmpty(LinkBox.EditValue) Or String.IsNullOrEmpty(DescriptionBox.Text)) Then
            If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.WECommonLocalizable._0189, Modules.ModMsgBox.MsgBoxType.Question_YesNo) = Modules.ModMsgBox.MsgBoxReturn.No Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If
        Else
            ' The link is stored as a FreeUrl whatever was typed into the box, and lastBuildDate
            ' is stamped with the current time.
            _RssMeta.Title.SetValue(TitleBox.Text)
            _RssMeta.Description.SetValue(DescriptionBox.Text)
            _RssMeta.lastBuildDate = Now
            _RssMeta.Link.UpdateLink(Link.EnuLinkType.FreeUrl, LinkBox.EditValue)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton1.Click
        If (String.IsNullOrEmpty(TitleBox.Text) Or String.IsNullOrEmpty(LinkBox.Text) Or String.IsNullOrEmpty(DescriptionBox.Text)) Then
            If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.WECommonLocalizable._0189, Modules.ModMsgBox.MsgBoxType.Question_YesNo) = Modules.ModMsgBox.MsgBoxReturn.No Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If
        Else
            ' With every box filled, Cancel only sets the Cancel result when the object already
            ' had a DEFAULT-language title or description, or a non-empty link. Otherwise
            ' DialogResult is left unchanged.
            If _RssMeta.Title.Items("DEFAULT") <> "" Or _RssMeta.Description.Items("DEFAULT") <> "" Or Not _RssMeta.Link.IsEmpty() Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If
        End If
    End Sub


    ''' <summary>
    ''' Manipule un flux RSS
    ''' </summary>
    <Serializable>
    Public Class MetaRSS

        ''' <summary>
        ''' The getter creates a LocalizableString on first read, so reads never return Nothing.
        ''' Setting Nothing just makes the next read create a fresh, empty value.
        ''' </summary>
        Public Property Title As LocalizableString
            Get
                If _title Is Nothing Then
                    _title = New LocalizableString
                End If
                Return _title
            End Get
            Set(value As LocalizableString)
                _title = value
            End Set
        End Property
        Private _title As LocalizableString

        Public Property Description As LocalizableString
            Get
                If _description Is Nothing Then
                    _description = New LocalizableString
                End If
                Return _description
            End Get
            Set(value As LocalizableString)
                _description = value
            End Set
        End Property
        Private _description As LocalizableString

        ''' <summary>
        ''' The Link is created lazily like Title, which lets the constructor call IsEmpty on
        ''' metadata that has no link yet.
        ''' </summary>
        Public Property Link As Link
            Get
                If _link Is Nothing Then
                    _link = New Link
                End If
                Return _link
            End Get
            Set(value As Link)
                _link = value
            End Set
        End Property
        Private _link As Link

        Public Property Pubdate As Date
            Get
                _Pubdate = Now
                Return _Pubdate
            End Get
            Set(value As Date)
                _Pubdate = value
            End Set
        End Property
        Private _Pubdate As Date

        Public Property lastBuildDate As Date
            Get
                _lastBuildDate = Now
                Return _lastBuildDate
            End Get
            Set(value As Date)
                _lastBuildDate = value
            End Set
        End Property
        Private _lastBuildDate As Date

        Public Property copyright As LocalizableString
            Get
                If _copyright Is Nothing Then
                    _copyright = New LocalizableString
                End If
                Return _copyright
            End Get
            Set(value As LocalizableString)
                _copyright = value
            End Set
        End Property
        Private _copyright As LocalizableString

    End Class

End Class
End Namespace
