' Forwards the three setup stages of the project ribbon page, which are binding, initialisation
' and selection, to its five groups in the same fixed order. Init sets up the tooltips before any
' group initialises.
Namespace Forms.RibbonCore.RPProject
    Public NotInheritable Class All

#Region "BindEvents"
        Friend Shared Sub BindEvents()

            RPGHome.BindEvents()
            RPGManagement.BindEvents()
            RPGPages.BindEvents()
            RPGPublication.BindEvents()
            RPGTranslation.BindEvents()

        End Sub
#End Region

#Region "Init"
        Friend Shared Sub Init()

            ToolTip.Init()

            RPGHome.Init()
            RPGManagement.Init()
            RPGPages.Init()
            RPGPublication.Init()
            RPGTranslation.Init()

        End Sub
#End Region

#Region "StartSelect"
        ''' <summary>
        ''' Each group's StartSelect runs in turn, so an exception in one group stops the groups
        ''' after it.
        ''' </summary>
        Friend Shared Sub StartSelect()

            RPGHome.StartSelect()
            RPGManagement.StartSelect()
            RPGPages.StartSelect()
            RPGPublication.StartSelect()
            RPGTranslation.StartSelect()

        End Sub

#End Region

    End Class
End Namespace
