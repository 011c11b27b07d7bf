' Dialog that collects an HTML link choice: a library link with an optional image preview,
' vertical alignment, float mode, alt text and free CSS. Load fills both combos,
' BtnOpenImage_Click stores the chosen link in ImageEdit.Tag, and SBOk_Click copies the selections
' into fields before closing with OK. Callers read the result through the read-only properties.
' The preview bitmap stays owned by the form until FormClosed releases it.
Imports zenleTro.WebElement.StylesManager.CssItems

Namespace WebElement.Editors.Form
Public Class FrmHtmlLink

    ''' <summary>
    ''' Combo entry that pairs a localized label with a vertical-align value; ToString supplies the
    ''' text the combo shows.
    ''' </summary>
    Private Class ComboItemAlign
        Private _Name As String
        Private _Value As CssEnum.VerticalAlign

        Public ReadOnly Property Value As CssEnum.VerticalAlign
            Get
                Return _Value
            End Get
        End Property

        Public Sub New(name As String, value As CssEnum.VerticalAlign)
            _Name = name
            _Value = value
        End Sub

        Public Overrides Function ToString() As String
            Return _Name
        End Function
    End Class

    ''' <summary>
    ''' Combo entry that pairs a localized label with a float value, shown through ToString the same
    ''' way.
    ''' </summary>
    Private Class ComboItemFloat
        Private _Name As String
        Private _Value As CssEnum.Float

        Public ReadOnly Property Value As CssEnum.Float
            Get
                Return _Value
            End Get
        End Property

        Public Sub New(name As String, value As CssEnum.Float)
            _Name = name
            _Value = value
        End Sub

        Public Overrides Function ToString() As String
            Return _Name
        End Function
    End Class

    Private _Link As LinksManager.Link
    ''' <summary>
    ''' These defaults match the entries at index 0 that Load selects, so the fields and the combos
    ''' agree until OK is pressed.
    ''' </summary>
    Private _VerticalAlign As CssEnum.VerticalAlign = CssEnum.VerticalAlign.texttop
    Private _Float As CssEnum.Float = CssEnum.Float.novalue
    Private _FreeCSS As String = ""
    Private _Alt As String = ""
    ''' <summary>
    ''' Preview image opened for BiblioImage links and closed in FrmHtmlLink_FormClosed.
    ''' </summary>
    Private _TmpImg As OBitmap

    Public ReadOnly Property Link As LinksManager.Link
        Get
            Return _Link
        End Get
    End Property

    Public ReadOnly Property VerticalAlign As CssEnum.VerticalAlign
        Get
            Return _VerticalAlign
        End Get
    End Property

    Public ReadOnly Property [Float] As CssEnum.Float
        Get
            Return _Float
        End Get
    End Property

    Public ReadOnly Property FreeCSS As String
        Get
            ' Text with no colon cannot hold a property:value pair, so it is cleared here. For
            ' example, "color red" becomes "" for callers and for the next edit.
            If Not _FreeCSS.Contains(":") Then _FreeCSS = ""
            Return _FreeCSS
        End Get
    End Property

    Public ReadOnly Property Alt As String
        Get
            Return _Alt
        End Get
    End Property

    Private Sub ImageEdit_EditValueChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub SBOk_Click(sender As Object, e As EventArgs) Handles SBOk.Click
        ' The link built in BtnOpenImage_Click is carried to this point through the control's Tag.
        _Link = ImageEdit.Tag
        ' The casts depend on Load having filled both combos and selected an entry.
        _VerticalAlign = CType(ComboBoxAlign.SelectedItem, ComboItemAlign).Value
        _Float = CType(ComboBoxFloat.SelectedItem, ComboItemFloat).Value

        _Alt = TE_Alt.Text
        ' Alt text is HTML-encoded here, so callers receive encoded text.
        _Alt = zenleTro.DB.DBTools.HTMLEncode(_Alt)

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub SBCancel_Click(sender As Object, e As EventArgs) Handles SBCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub FrmHtmlLink_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The image is detached from the control before the bitmap is closed, so the control never
        ' points at a closed bitmap.
        If _TmpImg IsNot Nothing Then
            If ImageEdit IsNot Nothing Then ImageEdit.Image = Nothing
            zenleTro.Tools.Picture.CloseBitmap(_TmpImg)
            _TmpImg = Nothing
        End If
    End Sub

    Private Sub BtnOpenImage_Click(sender As Object, e As EventArgs) Handles BtnOpenImage.Click
        ' Sets up the shared library form for link selection, and only a Yes result is accepted.
        BaseForm.CurrentFrmLibrary.Config = New Common.Attributes.ConfigBiblio(True, False, False, False, False)
        BaseForm.CurrentFrmLibrary.OpenMode = zenleTro.Forms.FrmLibrary.EnuOpenMode.SelectLink

        If BaseForm.CurrentFrmLibrary.ShowDialog(zenleTro.Forms.FrmLibrary.EnuOpenMode.SelectLink) = Windows.Forms.DialogResult.Yes Then
            Dim link As New LinksManager.Link
            link.UpdateLink(BaseForm.CurrentFrmLibrary.LinkType, BaseForm.CurrentFrmLibrary.LinkValue, "DEFAULT")
            ImageEdit.Tag = link
            ' Clearing NullText and Image leaves the control blank for link types that have no
            ' preview.
            ImageEdit.Properties.NullText = ""
            ImageEdit.Image = Nothing
            SBOk.Enabled = True

            If BaseForm.CurrentFrmLibrary.LinkType = LinksManager.Link.EnuLinkType.BiblioImage Then
                ' Only BiblioImage links are loaded as a preview bitmap, and the image is shown
                ' only if opening succeeds.
                _TmpImg = zenleTro.Tools.Picture.OpenBitmap2(link.GetIOPath(Nothing), "DEFAULT")
                If _TmpImg IsNot Nothing Then
                    ImageEdit.Image = _TmpImg.Bitmap
                End If
            End If
        End If
    End Sub

    Private Sub FrmHtmlLink_Load(sender As Object, e As EventArgs) Handles Me.Load
        ComboBoxAlign.Properties.Items.Add(New ComboItemAlign(My.Resources.Text.Control._0329, CssEnum.VerticalAlign.texttop))
        ComboBoxAlign.Properties.Items.Add(New ComboItemAlign(My.Resources.Text.Control._0330, CssEnum.VerticalAlign.middle))
        ComboBoxAlign.Properties.Items.Add(New ComboItemAlign(My.Resources.Text.Control._0331, CssEnum.VerticalAlign.textbottom))
        ComboBoxAlign.SelectedIndex = 0

        ComboBoxFloat.Properties.Items.Add(New ComboItemFloat(My.Resources.Text.Control._0412, CssEnum.Float.novalue))
        ComboBoxFloat.Properties.Items.Add(New ComboItemFloat(My.Resources.Text.Control._0413, CssEnum.Float.none))
        ComboBoxFloat.Properties.Items.Add(New ComboItemFloat(My.Resources.Text.Control._0414, CssEnum.Float.left))
        ComboBoxFloat.Properties.Items.Add(New ComboItemFloat(My.Resources.Text.Control._0415, CssEnum.Float.right))
        ComboBoxFloat.SelectedIndex = 0

        TE_Alt.Text = ""
    End Sub

    Private Sub BtnFreeCSS_Click(sender As Object, e As EventArgs) Handles BtnFreeCSS.Click
        Dim result As String = FreeCSS
        ' The prompt starts with the current valid CSS, and the new text is kept only when
        ' InputString returns True. The colon check runs again on the next FreeCSS read.
        If DB.DBForm.FrmDBEnterValue.InputString(Me, result, My.Resources.Text.Control._0416, My.Resources.Text.Control._0417, ChrW(0), Nothing) Then
            _FreeCSS = result
        End If
    End Sub
End Class
End Namespace
