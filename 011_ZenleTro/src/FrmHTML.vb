Imports zenleTro.WebElement.DataType

''' <summary>
''' Edits the HTML and the CSS of an HtmlBlock for one culture (property grid editor UITypeHTML,
''' through BaseForm.CurrentFrmHTML). OK writes both texts back into the block for that culture.
''' </summary>
Friend NotInheritable Class FrmHTML
    Inherits OEXtraForm

    Private ReadOnly _Tabs As New TabControl
    Private ReadOnly _EditHtml As New CtlCodeEditBase
    Private ReadOnly _EditCss As New CtlCodeEditBase
    Private _EditorsCreated As Boolean
    Private ReadOnly _BtnOK As New Button
    Private ReadOnly _BtnCancel As New Button

    Private _HtmlBlock As HtmlBlock
    Private _Culture As String

    ''' <summary>
    ''' The block given to LoadHTML; after OK it holds the edited texts.
    ''' </summary>
    Friend ReadOnly Property HtmlBlock As HtmlBlock
        Get
            Return _HtmlBlock
        End Get
    End Property

    Public Sub New()
        Me.Text = "HTML"
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(800, 600)

        _EditHtml.Dock = DockStyle.Fill
        _EditCss.Dock = DockStyle.Fill

        Dim pageHtml As New TabPage("HTML")
        pageHtml.Controls.Add(_EditHtml)
        Dim pageCss As New TabPage("CSS")
        pageCss.Controls.Add(_EditCss)
        _Tabs.TabPages.Add(pageHtml)
        _Tabs.TabPages.Add(pageCss)
        _Tabs.Dock = DockStyle.Fill

        _BtnOK.Text = "OK"
        _BtnOK.DialogResult = DialogResult.OK
        _BtnCancel.Text = "Cancel"
        _BtnCancel.DialogResult = DialogResult.Cancel
        Dim buttons As New FlowLayoutPanel
        buttons.FlowDirection = FlowDirection.RightToLeft
        buttons.Dock = DockStyle.Bottom
        buttons.AutoSize = True
        buttons.Controls.Add(_BtnCancel)
        buttons.Controls.Add(_BtnOK)

        Me.Controls.Add(_Tabs)
        Me.Controls.Add(buttons)
        Me.AcceptButton = _BtnOK
        Me.CancelButton = _BtnCancel

        AddHandler _BtnOK.Click, AddressOf BtnOK_Click
    End Sub

    ''' <summary>
    ''' Shows the texts of the given culture (Nothing: the block's default culture).
    ''' </summary>
    Friend Sub LoadHTML(ByVal html As HtmlBlock, ByVal culture As String)
        If html Is Nothing Then html = New HtmlBlock
        _HtmlBlock = html
        _Culture = culture
        If _EditorsCreated Then
            _EditHtml.UpdateSourceCode(html.Html.GetValue(culture))
            _EditCss.UpdateSourceCode(html.CSS.GetValue(culture))
        Else
            _EditorsCreated = True
            _EditHtml.CreateEditor(html.Html.GetValue(culture), WebElement.Common.EnuScriptType.Html)
            _EditCss.CreateEditor(html.CSS.GetValue(culture), WebElement.Common.EnuScriptType.Css)
        End If
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs)
        _EditHtml.ApplyChange()
        _EditCss.ApplyChange()
        _HtmlBlock.Html.SetValue(_EditHtml.SourceCode, _Culture)
        _HtmlBlock.CSS.SetValue(_EditCss.SourceCode, _Culture)
    End Sub

End Class
