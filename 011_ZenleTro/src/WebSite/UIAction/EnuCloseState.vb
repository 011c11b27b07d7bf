Namespace WebSite.UIAction
    ''' <summary>
    ''' Answer to the save question asked when an edited page is closed.
    ''' </summary>
    Friend Enum EnuCloseState
        Save = 0
        Ignore = 1
        Abord = 2
    End Enum
End Namespace
