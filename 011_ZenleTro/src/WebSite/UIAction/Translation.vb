' Drives the translation dialogs in order. NewTranslation offers to save pending edits, then shows
' the main settings, the type choice and, for one method only, the quote, and any cancel ends the
' flow. ListTranslation loads the stored translation list and shows it.
Namespace WebSite.UIAction


    Friend NotInheritable Class Translation

        Public Shared Sub NewTranslation()
            Dim TranslationConfig As New Config.TranslationConfig()
            Dim TranslationSaveConfig As New Config.TranslationSaveConfig()

            If PageEdit.SaveBeforeUpload = Tools.Enu.FunctionReturn.Cancel Then Return
            If My.Forms.FrmTranslationMain.ShowDialog(TranslationConfig) <> Windows.Forms.DialogResult.OK Then Return
            ' The dialog's TranslationConfig replaces the local object, so the later dialogs
            ' receive what the user set here.
            TranslationConfig = My.Forms.FrmTranslationMain.TranslationConfig


            If My.Forms.FrmTranslationTypeChoice.ShowDialog(TranslationConfig) <> Windows.Forms.DialogResult.OK Then Return

            ' Only the zenleTro method goes on to the quote dialog. Any other method ends after
            ' the type choice.
            If TranslationConfig.Method <> Config.TranslationConfig.EnuTranslationMethod.zenleTro Then Return


            If My.Forms.FrmTranslationQuote.ShowDialog(TranslationConfig) <> Windows.Forms.DialogResult.OK Then Return

        End Sub
        Public Shared Sub ListTranslation()
            Dim TranslationConfigConn As New Config.TranslationConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath)
            Dim ListTranslationConfig As Config.ListTranslationConfig = TranslationConfigConn.Open(Tools.Common.GlobalConfiguration.LocalRootPath)
            If My.Forms.FrmTranslationList.ShowDialog(ListTranslationConfig) <> Windows.Forms.DialogResult.OK Then Return
        End Sub

    End Class
End Namespace
