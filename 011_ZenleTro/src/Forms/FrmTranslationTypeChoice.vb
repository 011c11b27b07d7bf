' Lets the user choose how a translation is exported for a given translation config. The
' overloaded ShowDialog stores the config, sets which layout items are visible, then shows the
' form modally. The manual and quote buttons each pass the stored config to an export routine run
' under the wait screen. They close the dialog with OK only when that routine returns True.
' ShowDialog must be called with the config before either button is used, since both read it from
' the field.
Imports zenleTro.WebSite.Config
Imports zenleTro.WebSite
Imports zenleTro.Tools

Namespace Forms
Friend Class FrmTranslationTypeChoice
    Public Sub New()
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Set only by ShowDialog; both export buttons read it through the TranslationConfig property.
    ''' </summary>
    Private _TranslationConfig As Config.TranslationConfig
    ReadOnly Property TranslationConfig As TranslationConfig
        Get
            Return _TranslationConfig
        End Get
    End Property

    Overloads Function ShowDialog(ByRef Config As Config.TranslationConfig) As DialogResult
        _TranslationConfig = Config
        DialogResult = Windows.Forms.DialogResult.Cancel
        ' For the Translate action, both languages must be set and the pair must pass the OHTAPI
        ' test; for any other action, only a source language is needed. For example, Translate
        ' with an empty Target shows only the no-OHT item and hides the OHT and quote items.
        If TranslationConfig.Action = zenleTro.WebSite.Config.TranslationConfig.EnuTranslationAction.Translate Then
            Dim API As New Translation.OHTAPI
            Dim LpOHT As Boolean = API.TestLanguagePair(TranslationConfig.Source, TranslationConfig.Target)
            If String.IsNullOrEmpty(TranslationConfig.Source) Or String.IsNullOrEmpty(TranslationConfig.Target) Or Not LpOHT Then
                Me.LayoutControlItemNoOHT.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.LayoutControlItemOHT.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.LayoutControlItemBtnQuote.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            Else
                Me.LayoutControlItemNoOHT.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.LayoutControlItemOHT.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.LayoutControlItemBtnQuote.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            End If
        Else
            If String.IsNullOrEmpty(TranslationConfig.Source) Then
                Me.LayoutControlItemNoOHT.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.LayoutControlItemOHT.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.LayoutControlItemBtnQuote.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            Else
                Me.LayoutControlItemNoOHT.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.LayoutControlItemOHT.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.LayoutControlItemBtnQuote.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            End If
        End If

        ' Returns whatever DialogResult a button has set when the form closes.
        Return MyBase.ShowDialog()
    End Function

    Private Sub BtnManual_Click(sender As Object, e As EventArgs) Handles BtnManual.Click
        ' Setting DialogResult on a modal form closes it, so on a False result the dialog stays
        ' open for another choice.
        If zenleTro.Tools.Frm.Wait.RunFunction(Of Boolean)(AddressOf Translation.TranslationExport.ExportManualTranslation, New Wait.ActionArg(Of Config.TranslationConfig)(TranslationConfig), My.Resources.Text.Wait._0214, "", Wait.WaitIconType.Loading) Then
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub BtnQuote_Click(sender As Object, e As EventArgs) Handles BtnQuote.Click
        ' Same flow as the manual button, but it runs ExportOETranslation.
        If zenleTro.Tools.Frm.Wait.RunFunction(Of Boolean)(AddressOf Translation.TranslationExport.ExportOETranslation, New Wait.ActionArg(Of Config.TranslationConfig)(TranslationConfig), My.Resources.Text.Wait._0214, "", Wait.WaitIconType.Loading) Then
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
End Namespace
