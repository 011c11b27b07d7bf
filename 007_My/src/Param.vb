Namespace SyncFTP

    ''' <summary>
    ''' The switches of the command line (set by MyApplication.SetParameter) and the proxy settings of AdvFTPConfig.xml.
    ''' </summary>
    Friend Class Param
        Friend Shared AutoStart As Boolean = False
        Friend Shared Hostname As String
        Friend Shared Username As String
        Friend Shared Password As String
        Friend Shared SendFolder As String
        Friend Shared Filter As String = "*.*"
        Friend Shared DataFilesPath As String
        Friend Shared ServerFolder As String = String.Empty
        Friend Shared DeleteFiles As Boolean = False
        Friend Shared OpenUrl As String
        Friend Shared Skin As String = "Sharp"
        Friend Shared GetFile As Boolean = False
        Friend Shared BackupFolderPath As String
        Friend Shared Passive As Boolean = True
        Friend Shared ProxyHostname As String
        Friend Shared ProxyPort As Integer
        Friend Shared ProxyUsername As String
        Friend Shared ProxyPassword As String
    End Class

End Namespace
