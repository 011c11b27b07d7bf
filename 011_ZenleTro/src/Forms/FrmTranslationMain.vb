' Shows a modal dialog that fills the TranslationConfig handed to ShowDialog with translation or
' proofreading settings and exposes it again through the TranslationConfig property. ShowDialog
' stores the config, loads competences from OHTAPI and the active languages into the combos, and
' resets the radio groups before showing the form. The radio handlers enable the template checkbox
' and show or hide the target language row. BtnOk_Click writes the choices into the config, but it
' sets the OK result only when a links map is available and the page listing succeeds.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports zenleTro.Tools.Common
Imports zenleTro.WebElement
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebSite
Imports zenleTro.WebSite.Page
Imports zenleTro.WebSite.Template
Imports zenleTro.WebSite.Translation
Imports zenleTro.WebSite.WebControl

Namespace Forms
    Friend Class FrmTranslationMain

        Private _TranslationConfig As Config.TranslationConfig
        Public ReadOnly Property TranslationConfig As Config.TranslationConfig
            Get
                Return _TranslationConfig
            End Get
        End Property

        Public Overloads Function ShowDialog(Config As Config.TranslationConfig) As DialogResult
            _TranslationConfig = Config

            ' Cancel is preset here, and only BtnOk_Click sets OK, after every check has passed.
            Me.DialogResult = DialogResult.Cancel

            RadioAction.ForeColor = LayoutControlItem2.PaintAppearanceItemCaption.ForeColor
            RadioMode.ForeColor = LayoutControlItem2.PaintAppearanceItemCaption.ForeColor
            RadioPages.ForeColor = LayoutControlItem2.PaintAppearanceItemCaption.ForeColor


            Dim _Translation = New OHTAPI()

            ' Each competence becomes a combo item with the key as its text and the value as its
            ' code; a Nothing result leaves only the entry inserted below.
            Dim listcompetences As Dictionary(Of String, String) = _Translation.GETCompetences()
            If listcompetences IsNot Nothing Then
                For Each competence In listcompetences
                    ComboCompetence.Properties.Items.Add(New ComboBoxItem(competence.Key, competence.Value))
                Next
            End If
            ' The inserted entry has an empty code and sits at index 0, so it is selected by
            ' default and CompetenceCode becomes "" unless the user picks a competence.
            ComboCompetence.Properties.Items.Insert(0, New ComboBoxItem(My.Resources.Text.Control._0404, ""))
            ComboCompetence.SelectedIndex = 0
            LoadListImgComboLanguage()

            RadioAction.SelectedIndex = 0

            RadioPages.SelectedIndex = 0
            RadioMode.SelectedIndex = 0

            CheckWidthTemplate.Enabled = False

            Return MyBase.ShowDialog()
        End Function

        ''' <summary>
        ''' The same ImageComboBoxItem is added to both combos, and compteur serves as both the item
        ''' index and the image index because images are added in the same order. For example, with
        ''' languages fr (default), en and de, the source combo selects index 0 and the target combo
        ''' selects index 2, the last non-default language.
        ''' </summary>
        Private Sub LoadListImgComboLanguage()
            Dim compteur = 0
            ImgComboLanguageSource.Properties.Items.Clear()
            ImgComboLanguageTarget.Properties.Items.Clear()
            ' Clearing the collection restarts image indices at 0 so they stay aligned with
            ' compteur.
            ImageCollectionFlag32.Clear()
            For Each Language In GlobalConfiguration.ListLanguage.ListOfActiveLanguage()
                Dim image As Image = Language.FlagImageSrc32
                ImageCollectionFlag32.AddImage(image, Language.Name) 'add the image
                Dim item As New ImageComboBoxItem(Language.Name, Language, compteur)

                ImgComboLanguageSource.Properties.Items.Add(item)
                ImgComboLanguageTarget.Properties.Items.Add(item)

                If Language.DefaultLanguage Then
                    ImgComboLanguageSource.SelectedIndex = compteur
                End If
                If Not Language.DefaultLanguage Then
                    ImgComboLanguageTarget.SelectedIndex = compteur
                End If
                compteur += 1
            Next
            ImgComboLanguageSource.Properties.LargeImages = ImageCollectionFlag32
            ImgComboLanguageTarget.Properties.LargeImages = ImageCollectionFlag32

        End Sub

        Private Sub RadioPages_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RadioPages.SelectedIndexChanged
            ' Only index 0 disables the checkbox, so the settings made in ShowDialog start with it
            ' disabled.
            If CType(sender, RadioGroup).SelectedIndex > 0 Then
                CheckWidthTemplate.Enabled = True
            Else
                CheckWidthTemplate.Enabled = False
            End If
        End Sub

        Private Sub RadioAction_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RadioAction.SelectedIndexChanged
            ' Any index other than 0 hides the target language row, because proofreading uses the
            ' source language for both ends.
            If CType(sender, RadioGroup).SelectedIndex > 0 Then
                LayoutControlItemTarget.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            Else
                LayoutControlItemTarget.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            End If
        End Sub

        Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
            Me.DialogResult = DialogResult.Cancel
        End Sub

        Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click

            Dim linksMapConnection As WebElement.LinksManager.LinksMapConnection = New WebElement.LinksManager.LinksMapConnection(False)
            ' If no links map is loaded, nothing is written and the dialog result is not changed
            ' here.
            If linksMapConnection.LinksMap IsNot Nothing Then
                Dim LinksMap As WebElement.LinksManager.LinksMap = linksMapConnection.LinksMap
                Dim listLocal = New Dictionary(Of String, LocalizableString)
                ' Any EditValue other than "translate" means proofreading, in which case
                ' LanguageTarget is copied from the source combo.
                If RadioAction.EditValue = "translate" Then
                    _TranslationConfig.Action = Config.TranslationConfig.EnuTranslationAction.Translate
                    _TranslationConfig.LanguageSource = CType(ImgComboLanguageSource.EditValue, Config.Language)
                    _TranslationConfig.LanguageTarget = CType(ImgComboLanguageTarget.EditValue, Config.Language)
                Else
                    _TranslationConfig.Action = Config.TranslationConfig.EnuTranslationAction.ProofReading
                    _TranslationConfig.LanguageSource = CType(ImgComboLanguageSource.EditValue, Config.Language)
                    _TranslationConfig.LanguageTarget = CType(ImgComboLanguageSource.EditValue, Config.Language)
                End If
                ' Action and the languages are already stored in the config before this check, so
                ' a False result from listPages still leaves them changed.
                Dim FileSystem As New ListFileSystem(_TranslationConfig, CheckWidthTemplate.Checked)
                If FileSystem.listPages(RadioPages.EditValue, LinksMap) Then

                    _TranslationConfig.WithTemplate = CheckWidthTemplate.Checked

                    ' "partial" maps to Light, and every other value maps to Complet.
                    If RadioMode.EditValue = "partial" Then
                        _TranslationConfig.Mode = zenleTro.WebSite.Config.TranslationConfig.EnuTranslationMode.Light
                    Else
                        _TranslationConfig.Mode = zenleTro.WebSite.Config.TranslationConfig.EnuTranslationMode.Complet
                    End If
                    _TranslationConfig.Competence = CType(ComboCompetence.SelectedItem, ComboBoxItem).Text
                    _TranslationConfig.CompetenceCode = CType(ComboCompetence.SelectedItem, ComboBoxItem).Value

                    Dim _Translation = New zenleTro.WebSite.Translation.OHTAPI
                    ' Both codes are looked up through OHTAPI from each language's TrueCode, so in
                    ' proofreading Source and Target come out identical.
                    _TranslationConfig.Source = _Translation.FindLanguageCode(_TranslationConfig.LanguageSource.TrueCode)
                    _TranslationConfig.Target = _Translation.FindLanguageCode(_TranslationConfig.LanguageTarget.TrueCode)

                    Me.DialogResult = DialogResult.OK
                End If

            End If
        End Sub

    End Class
End Namespace
