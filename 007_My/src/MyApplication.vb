' Handles the application's lifecycle events. At startup, command-line "name=value" pairs are
' copied into Param and validated, and startup is cancelled on the first error. The skin is
' applied, Common.TableFiles is loaded from the XML file at Param.DataFilesPath, and an optional
' FTP config file can override the passive and proxy settings before the log file is opened.
' Shutdown closes that log, a second launch brings the running instance forward, and any unhandled
' exception is shown before the application exits.
Imports System.IO

Namespace My

    Partial Class MyApplication

        Private Sub MyApplication_NetworkAvailabilityChanged(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.Devices.NetworkAvailableEventArgs) Handles Me.NetworkAvailabilityChanged

            ' Only loss of the network is reported; regaining it is ignored.
            If e.IsNetworkAvailable = False Then
                Common.ShowMsgBox("Aucune connexion au réseau Internet n'est disponible.", vbCritical)
            End If

        End Sub

        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shutdown

            Common.CloseLogFile()

        End Sub

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup

            Try
                ' http://www.xceedsoft.com/Ftp/Store/download/download.aspx
                Xceed.Ftp.Licenser.LicenseKey = "<XCEED_FTP_LICENSE_KEY>"

                ' An argument is used only if it splits into exactly two parts, so "-Filter=a=b"
                ' (three parts) or a bare flag is silently skipped.
                For Each Param As String In e.CommandLine
                    Dim Values() As String = Param.Split("="c)
                    If Values.Length = 2 Then
                        SetParameter(Values(0), Values(1))
                    End If
                Next

                ' Validation runs after every argument is parsed, so the order of arguments does
                ' not matter.
                Dim ErrParam As String = ValidateParam()
                If String.IsNullOrEmpty(ErrParam) = False Then
                    Common.ShowMsgBox("Erreur de paramètre : " & ErrParam, vbCritical)
                    ' Cancelling the startup event stops the application before any form is shown.
                    e.Cancel = True
                    Exit Sub
                End If

                DevExpress.UserSkins.BonusSkins.Register()
                DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle(Param.Skin)

            Catch ex As Exception
                ' Any failure while parsing, validating or applying the skin is fatal: the message
                ' is shown and the process ends at once.
                Common.ShowMsgBox(ex.Message, vbCritical)
                End
            End Try

            ' The data file's existence was checked in ValidateParam, so failures here come from
            ' reading or parsing its XML, and they are also fatal.
            Try
                Common.TableFiles = New DataTable()
                Common.TableFiles.ReadXml(Param.DataFilesPath)
            Catch ex As Exception
                Common.ShowMsgBox("Erreur de lecture du fichier : " & Path.GetFileName(Param.DataFilesPath) & vbCrLf & ex.Message, vbCritical)
                End
            End Try

            Try
                ' The advanced FTP file is optional; without it the Passive and proxy values keep
                ' whatever they held before.
                If File.Exists(Common.GetAdvFTPConfigFile()) = True Then
                    Common.AdvFTPConfig = New DataTable()
                    Common.AdvFTPConfig.ReadXml(Common.GetAdvFTPConfigFile())
                    ' Settings are applied only when the table holds exactly one row; zero or
                    ' several rows are ignored.
                    If Common.AdvFTPConfig.Rows.Count = 1 Then
                        Param.Passive = CBool(Common.AdvFTPConfig.Rows(0).Item("Passive"))
                        ' Proxy server, port, user and password are copied only when the Proxy
                        ' column is true.
                        If Common.AdvFTPConfig.Rows(0).Item("Proxy") = True Then
                            Param.ProxyHostname = CStr(Common.AdvFTPConfig.Rows(0).Item("ProxyServer"))
                            Param.ProxyPort = CInt(Common.AdvFTPConfig.Rows(0).Item("ProxyPort"))
                            Param.ProxyUsername = CStr(Common.AdvFTPConfig.Rows(0).Item("ProxyUser"))
                            Param.ProxyPassword = CStr(Common.AdvFTPConfig.Rows(0).Item("ProxyPassWord"))
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Unlike the data file, an unreadable config file only warns, and startup
                ' continues with any values already assigned.
                Common.ShowMsgBox("Erreur de lecture du fichier : " & Path.GetFileName(Common.GetAdvFTPConfigFile()) & vbCrLf & ex.Message, vbCritical)
            End Try

            ' The log is opened only after every check has passed, and the Shutdown handler closes
            ' it.
            Common.OpenLogFile()

        End Sub

        ''' <summary>
        ''' Returns the first failing check as a quoted message, or an empty string when all pass.
        ''' </summary>
        Private Function ValidateParam() As String

            If String.IsNullOrEmpty(Param.Hostname) = True Then Return "'Aucune adresse de serveur FTP'"
            If String.IsNullOrEmpty(Param.Username) = True Then Return "'Aucun nom d'utilisateur FTP'"
            If String.IsNullOrEmpty(Param.Password) = True Then Return "'Aucun mot de passe FTP'"
            ' The local folder is required only in send mode, i.e. when GetFile is False.
            If Param.GetFile = False AndAlso Directory.Exists(Param.SendFolder) = False Then Return "'Le dossier local n'existe pas'"
            If File.Exists(Param.DataFilesPath) = False Then Return "'Le fichier de donnée est introuvable'"

            Return String.Empty

        End Function

        Private Sub SetParameter(ByVal Name As String, ByVal Value As String)

            ' Double quotes are stripped so that quoted paths with spaces arrive clean.
            Value = Value.Replace(Chr(34), "")

            ' Unknown names are ignored without error.
            Select Case Name

                Case "-AutoStart"
                    ' Only "1" switches the flag on; any other value leaves it at its prior value
                    ' rather than setting it to False.
                    If Value = "1" Then Param.AutoStart = True

                Case "-Hostname"
                    Param.Hostname = Value

                Case "-Username"
                    Param.Username = Value

                Case "-Password"
                    Param.Password = Value

                Case "-SendFolder"
                    If String.IsNullOrEmpty(Value) = False Then
                        ' Normalised to a Windows folder with a trailing backslash, e.g. "C:/data"
                        ' becomes "C:\data\".
                        Value = Value.Replace("/", "\")
                        If Not Value.EndsWith("\") Then Value &= "\"
                        Param.SendFolder = Value
                    End If

                Case "-Filter"
                    If String.IsNullOrEmpty(Value) = False Then Param.Filter = Value

                Case "-DataFilesPath"
                    Param.DataFilesPath = Value

                Case "-ServerFolder"
                    If String.IsNullOrEmpty(Value) = False Then
                        ' Normalised to a relative FTP path with no leading or trailing slash,
                        ' e.g. "\in\out\" becomes "in/out".
                        Value = Value.Replace("\", "/")
                        If Value.StartsWith("/") Then Value = Value.Substring(1)
                        If Value.EndsWith("/") Then Value = Value.Substring(0, Value.Length - 1)
                        Param.ServerFolder = Value
                    End If

                Case "-DeleteFiles"
                    If Value = "1" Then Param.DeleteFiles = True

                Case "-OpenUrl"
                    Param.OpenUrl = Value

                Case "-Skin"
                    Param.Skin = Value

                Case "-SendFile"
                    ' "-SendFile=0" switches the run to retrieving files instead of sending them.
                    If Value = "0" Then Param.GetFile = True

                Case "-BackupFolderPath"
                    Param.BackupFolderPath = Value

            End Select

        End Sub

        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            ' The second launch's arguments are not applied; the existing window is only brought
            ' forward.
            e.BringToForeground = True
        End Sub

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Common.ShowMsgBox("Erreur inattendu :" & vbCrLf & e.Exception.Message, vbCritical)
            ' After the message, the application always terminates instead of continuing in an
            ' unknown state.
            e.ExitApplication = True
        End Sub

    End Class

End Namespace
