Imports System.IO

Namespace SyncFTP

    ''' <summary>
    ''' Transfers the files listed in Common.TableFiles through the Xceed FTP client, shows the progress, writes the
    ''' result of each row back to the table file, and closes when it was started with -AutoStart (zenleTro waits for it).
    ''' </summary>
    Public Class Main

        Private Sub Main_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
            LabelServer.Text = Param.Hostname & "/" & Param.ServerFolder
            ProgressBarFiles.Maximum = Math.Max(1, Common.TableFiles.Rows.Count)
            If Param.AutoStart Then StartTransfer()
        End Sub

        Private Sub ButtonStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonStart.Click
            StartTransfer()
        End Sub

        Private Sub StartTransfer()
            ButtonStart.Enabled = False
            Dim errorText As String = Transfer()
            If errorText IsNot Nothing Then
                Common.ShowMsgBox(errorText, MsgBoxStyle.Critical)
            ElseIf Not String.IsNullOrEmpty(Param.OpenUrl) Then
                Process.Start(Param.OpenUrl)
            End If
            If Param.AutoStart Then Me.Close()
            ButtonStart.Enabled = True
        End Sub

        ''' <summary>
        ''' Runs the rows not yet done, in Index order: Add sends, Get receives, DeleteFile and DeleteFolder remove on the
        ''' server. Returns Nothing when every row went through, else the error that stopped the transfer.
        ''' </summary>
        Friend Function Transfer() As String
            Dim ftp As New Xceed.Ftp.FtpClient()
            Try
                ftp.PassiveTransfer = Param.Passive
                If Not String.IsNullOrEmpty(Param.ProxyHostname) Then
                    ftp.Proxy = New Xceed.Ftp.HttpProxyClient(Param.ProxyHostname, Param.ProxyPort, Param.ProxyUsername, Param.ProxyPassword)
                End If
                Common.WriteLog("Connect " & Param.Hostname)
                ftp.Connect(Param.Hostname)
                ftp.Login(Param.Username, Param.Password)
                For Each row As DataRow In Common.TableFiles.Select("", "Index")
                    If CBool(row("Success")) Then Continue For
                    Dim remotePath As String = CStr(row("Path")).Replace("\", "/").TrimStart("/"c)
                    If Not String.IsNullOrEmpty(Param.ServerFolder) Then remotePath = Param.ServerFolder & "/" & remotePath
                    Dim localPath As String = Path.Combine(Param.SendFolder, CStr(row("Path")))
                    If File.Exists(CStr(row("LocalPath"))) Then localPath = CStr(row("LocalPath"))
                    LabelFile.Text = CStr(row("Command")) & " " & remotePath
                    Common.WriteLog(LabelFile.Text)
                    row("Retry") = CInt(row("Retry")) + 1
                    Select Case CStr(row("Command"))
                        Case "Add"
                            ftp.SendFile(localPath, remotePath)
                            If Param.DeleteFiles Then File.Delete(localPath)
                        Case "Get"
                            ftp.ReceiveFile(remotePath, localPath)
                        Case "DeleteFile"
                            ftp.DeleteFile(remotePath)
                        Case "DeleteFolder"
                            ftp.RemoveFolder(remotePath)
                    End Select
                    row("Progress") = 100
                    row("Success") = True
                    ProgressBarFiles.Value = Math.Min(ProgressBarFiles.Maximum, ProgressBarFiles.Value + 1)
                    Application.DoEvents()
                Next
                ftp.Disconnect()
                Return Nothing
            Catch ex As Exception
                Common.WriteLog(ex.Message)
                Return ex.Message
            Finally
                Common.TableFiles.WriteXml(Param.DataFilesPath, XmlWriteMode.WriteSchema)
            End Try
        End Function

    End Class

End Namespace
