Imports System.IO

Namespace SyncFTP

    Friend Class Common

        ''' <summary>The files to transfer, as zenleTro writes them (FtpData: LocalPath, Index, Path, Size, Command, Progress, Retry, Success).</summary>
        Friend Shared TableFiles As DataTable
        Friend Shared AdvFTPConfig As DataTable

        Private Shared _log As StreamWriter

        ''' <summary>Shows the message and writes it to the log once the log is open.</summary>
        Friend Shared Sub ShowMsgBox(ByVal text As String, ByVal style As MsgBoxStyle)
            WriteLog(text)
            MsgBox(text, style, "SyncFTP")
        End Sub

        ''' <summary>
        ''' zenleTro keeps the advanced FTP settings in the shared application data folder of its version:
        ''' CommonApplicationData\zenleTro\Major-Minor-Build\AdvFTPConfig.xml.
        ''' </summary>
        Friend Shared Function GetAdvFTPConfigFile() As String
            Dim v As Version = My.Application.Info.Version
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "zenleTro", v.Major & "-" & v.Minor & "-" & v.Build, "AdvFTPConfig.xml")
        End Function

        ''' <summary>The log of a transfer lies beside its files table.</summary>
        Friend Shared Sub OpenLogFile()
            Try
                _log = New StreamWriter(Param.DataFilesPath & ".log", True) With {.AutoFlush = True}
            Catch ex As Exception
                _log = Nothing
            End Try
        End Sub

        Friend Shared Sub WriteLog(ByVal text As String)
            If _log IsNot Nothing Then _log.WriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & text)
        End Sub

        Friend Shared Sub CloseLogFile()
            If _log IsNot Nothing Then _log.Close()
            _log = Nothing
        End Sub

    End Class

End Namespace
