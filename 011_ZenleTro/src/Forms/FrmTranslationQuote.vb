Imports zenleTro.WebSite

Namespace Forms
''' <summary>
''' Shows the quote of a translation by the zenleTro method (word count and price that the export
''' wrote into the config) and lets the user accept it or cancel (WebSite.UIAction.Translation).
''' </summary>
Friend Class FrmTranslationQuote

    Private _TranslationConfig As Config.TranslationConfig
    ReadOnly Property TranslationConfig As Config.TranslationConfig
        Get
            Return _TranslationConfig
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Use this instead of the base ShowDialog: the texts are filled from the config before display.
    ''' </summary>
    Overloads Function ShowDialog(ByRef Config As Config.TranslationConfig) As DialogResult
        _TranslationConfig = Config
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.LabelLanguages.Text = Config.Source & " > " & Config.Target
        Me.LabelWordCount.Text = CStr(Config.WordCount)
        Me.LabelQuote.Text = Config.Quote.ToString("0.00") & " " & Config.Currency
        ' Nothing to accept without words to translate.
        Me.BtnAccept.Enabled = Config.WordCount > 0
        Return MyBase.ShowDialog()
    End Function

    Private Sub BtnAccept_Click(sender As Object, e As EventArgs) Handles BtnAccept.Click
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
End Namespace
