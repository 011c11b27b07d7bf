' Sends each of the three ribbon lifecycle calls to the Project tab's group classes in a fixed
' order, so the main form needs one call per phase for the whole tab. Init sets up tooltips before
' the groups.
Namespace Forms.Main.RibbonCore.RPProject
    Public NotInheritable Class All
        '=============================================================================================================================
        '= Gestion événement
        '=============================================================================================================================
        Friend Shared Sub BindEvents()
            ' Each group's BindEvents uses AddHandler, so this must run only once.
            RPGHome.BindEvents()
            RPGManagement.BindEvents()
            RPGPages.BindEvents()
            RPGPublication.BindEvents()
            RPGTranslation.BindEvents()
        End Sub
        '=============================================================================================================================
        '= Gestion 
        '=============================================================================================================================
        Friend Shared Sub Init()
            ToolTip.Init()
            RPGHome.Init()
            RPGManagement.Init()
            RPGPages.Init()
            RPGPublication.Init()
            RPGTranslation.Init()
        End Sub

        ''' <summary>
        ''' StartSelect is called for every group, even those whose refresh is empty. A group that
        ''' gains state only needs its own StartSelect filled in.
        ''' </summary>
        Friend Shared Sub StartSelect()
            RPGHome.StartSelect()
            RPGManagement.StartSelect()
            RPGPages.StartSelect()
            RPGPublication.StartSelect()
            RPGTranslation.StartSelect()
        End Sub


    End Class
End Namespace
