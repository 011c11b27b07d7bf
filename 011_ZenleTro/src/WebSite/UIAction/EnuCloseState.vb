Namespace WebSite.UIAction
    ''' <summary>
    ''' Answer to the save question asked when an edited page is closed. Close and CloseAll hand it on with CBool as the
    ''' "save before closing" flag: Save is True, Ignore False.
    ''' </summary>
    Friend Enum EnuCloseState
        Ignore = 0
        Save = 1
        Abord = 2
    End Enum
End Namespace
