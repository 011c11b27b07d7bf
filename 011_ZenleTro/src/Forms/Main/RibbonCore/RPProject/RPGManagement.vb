' Lifecycle stub for the Project tab's management group: BindEvents, Init and StartSelect are all
' empty, so it wires no handlers and keeps no state.
Namespace Forms.Main.RibbonCore.RPProject
    ''' <summary>
    ''' Keeps the same shape as the other groups so that All can call it like them.
    ''' </summary>
    Public NotInheritable Class RPGManagement
        '=============================================================================================================================
        '= Gestion événement
        '=============================================================================================================================
        Friend Shared Sub BindEvents()
        End Sub

        '=============================================================================================================================
        '= Gestion 
        '=============================================================================================================================
        Friend Shared Sub Init()
        End Sub

        ''' <summary>
        ''' Giving this group ribbon state means filling in StartSelect, which All.StartSelect
        ''' already calls.
        ''' </summary>
        Friend Shared Sub StartSelect()
        End Sub
    End Class
End Namespace
