' Gives seven buttons of the main form their tooltips, each built from a pair of CoreToolTip
' resource strings.
Namespace Forms.Main.RibbonCore.App
	Friend NotInheritable Class ToolTip

#Region " Methods "

#Region " Friend "

		''' <summary>
		''' Every line reads BaseForm.CurrentFrmMain, so this must run after the main form is set.
		''' </summary>
		Friend Shared Sub Init()
			zenleTro.Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIAppSave, My.Resources.Text.CoreToolTip._003, My.Resources.Text.CoreToolTip._004)
			zenleTro.Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIAppSaveAll, My.Resources.Text.CoreToolTip._087, My.Resources.Text.CoreToolTip._088)
			zenleTro.Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIAppUndo, My.Resources.Text.CoreToolTip._113, My.Resources.Text.CoreToolTip._114)
			zenleTro.Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIAppRedo, My.Resources.Text.CoreToolTip._115, My.Resources.Text.CoreToolTip._116)
			zenleTro.Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIAppPageRefresh, My.Resources.Text.CoreToolTip._007, My.Resources.Text.CoreToolTip._008)
			zenleTro.Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIAppPrevisu, My.Resources.Text.CoreToolTip._023, My.Resources.Text.CoreToolTip._024)
			zenleTro.Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BSIAppConfig, My.Resources.Text.CoreToolTip._117, My.Resources.Text.CoreToolTip._118)

		End Sub

#End Region 'Friend

#End Region 'Methods

	End Class
End Namespace
