' Shared helpers for the uninstaller. They read the installed product's code and version from the
' registry, launch msiexec or this program elevated, and delete leftover entries from the Windows
' Uninstall list. The lookups try the native HKLM path first, then the Wow6432Node path, and
' return an empty string when neither holds the value. CleanUninstallRegister ends the whole
' process in its Finally block, so it must be the last call made.
Imports Microsoft.Win32
Imports System.IO
Imports System.Windows.Forms
Imports System.Security.Principal

Public Class Tools

    Public Shared Function HasAdminPrivileges() As Boolean

        ' Under UAC a non-elevated administrator tests False here, which is what sends startup
        ' down the runas relaunch.
        If My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
            Return True
        End If

        Return False
    End Function

    Public Shared Sub CleanUninstallRegister()
        Try
            ' The 32-bit view is opened first, and the native key is tried only when that view is
            ' absent. On 64-bit Windows this means only the Wow6432Node list is scanned.
            Dim uninstallKey As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall\", True)
            If uninstallKey Is Nothing Then
                uninstallKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Uninstall\", True)
            End If

            If Not uninstallKey Is Nothing Then
                For Each nomKey As String In uninstallKey.GetSubKeyNames()

                    Dim subKey As RegistryKey = uninstallKey.OpenSubKey(nomKey, True)
                    If Not subKey Is Nothing Then
                        Dim displayNameObject As Object = subKey.GetValue("DisplayName")
                        If displayNameObject Is Nothing Then
                            displayNameObject = String.Empty
                        End If
                        ' A missing DisplayName becomes an empty string and so never matches. The
                        ' test is lowercased, so any casing of the prefix the folders use is
                        ' removed.
                        If displayNameObject.ToString.ToLower.StartsWith("zenletro") Then
                            uninstallKey.DeleteSubKeyTree(nomKey)
                        End If
                        subKey.Close()
                    End If

                Next
                uninstallKey.Close()

            End If

            Return
        Catch ex As Exception
            Return
        Finally
            End
        End Try
    End Sub

    Public Shared Sub RunWithAdminRight(ByVal arguments As String)
        Try
            Dim startInfo As New ProcessStartInfo(Application.ExecutablePath)
            startInfo.Arguments = arguments
            startInfo.WorkingDirectory = Application.StartupPath
            startInfo.UseShellExecute = True
            ' The runas verb requests elevation and needs UseShellExecute. A declined prompt
            ' throws, and the exception is silently ignored.
            startInfo.Verb = "runas"

            Diagnostics.Process.Start(startInfo)
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub OpenUninstall()
        Try
            Dim productCode As String = GetProductCode()
            If Not String.IsNullOrEmpty(productCode) Then
                Dim msiPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.System), "msiexec.exe")
                Dim startInfo As New ProcessStartInfo(msiPath)
                ' /x tells msiexec to remove the product with this code. Nothing is started when
                ' no code is registered.
                startInfo.Arguments = "/x " & productCode
                startInfo.WorkingDirectory = Environment.GetFolderPath(Environment.SpecialFolder.System)
                startInfo.UseShellExecute = True
                startInfo.Verb = "runas"

                Diagnostics.Process.Start(startInfo)
            End If
        Catch ex As Exception

        End Try
    End Sub


    Public Shared Function GetProductCode() As String

        ' GetValue yields Nothing both for a missing key and, with this default, for a missing
        ' value, and either case triggers the Wow6432Node fallback.
        Dim productCodeObject As Object = Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ValdaNix\zenleTro", "ProductCode", Nothing)
        If productCodeObject Is Nothing Then
            productCodeObject = Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\ValdaNix\zenleTro", "ProductCode", Nothing)
        End If

        If productCodeObject Is Nothing Then
            Return String.Empty
        End If

        Return CType(productCodeObject, String)
    End Function

    Public Shared Function GetCurrentVersion() As String

        Dim versionObject As Object = Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ValdaNix\zenleTro", "Version", Nothing)
        If versionObject Is Nothing Then
            versionObject = Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\ValdaNix\zenleTro", "Version", Nothing)
        End If

        If versionObject Is Nothing Then
            Return String.Empty
        End If

        Return CType(versionObject, String)
    End Function

End Class
