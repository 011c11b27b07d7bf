' Forwards BindEvents, Init and StartSelect to each ribbon group class of the page tab in a fixed
' order, so one call sets up the whole tab.
Namespace Forms.Main.RibbonCore.RPPage
	Public NotInheritable Class All

#Region " Methods "

		Friend Shared Sub BindEvents()
			RPPage.RPGClipboard.BindEvents()
			RPPage.RPGDocument.BindEvents()
			RPPage.RPGManagement.BindEvents()
			RPPage.RPGStyles.BindEvents()
			RPPage.RPGTemplate.BindEvents()
			RPPage.RPGPublication.BindEvents()
		End Sub

		Friend Shared Sub Init()
			' The tab's tooltips are created before any group is initialised.
			RPPage.ToolTip.Init()
			RPPage.RPGClipboard.Init()
			RPPage.RPGDocument.Init()
			RPPage.RPGManagement.Init()
			RPPage.RPGStyles.Init()
			RPPage.RPGTemplate.Init()
			RPPage.RPGPublication.Init()
		End Sub

		Friend Shared Sub StartSelect()
			RPPage.RPGClipboard.StartSelect()
			RPPage.RPGDocument.StartSelect()
			RPPage.RPGManagement.StartSelect()
			RPPage.RPGStyles.StartSelect()
			RPPage.RPGTemplate.StartSelect()
			RPPage.RPGPublication.StartSelect()
		End Sub


#End Region 'Methods

	End Class

End Namespace
