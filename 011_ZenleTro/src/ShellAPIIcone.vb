''' <summary>
''' The icon the system shows for a file (the media library's thumbnails of files that are not
''' pictures, CtlListLibrary).
''' </summary>
Friend NotInheritable Class ShellAPIIcone

    Friend Enum IconSize
        LargeIcon
        SmallIcon
    End Enum

    ''' <summary>
    ''' The icon associated with the file; the small one is the large one at 16x16. Throws when
    ''' the system gives none.
    ''' </summary>
    Friend Shared Function GetDefaultIcon(ByVal filePath As String, ByVal size As IconSize) As Icon
        Dim icon As Icon = Icon.ExtractAssociatedIcon(filePath)
        If size = IconSize.SmallIcon Then Return New Icon(icon, 16, 16)
        Return icon
    End Function

End Class
