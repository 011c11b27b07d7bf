' Runs the optional cleanup picked on the form, then closes it. CheckBox1 removes the local and
' the common application data folders, and CheckBox2 removes the documents folder after a Yes/No
' warning. Every removal goes through DeleteFolder, which clears file attributes before the
' recursive delete and offers another attempt if it fails.
Imports System.IO
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.Security.Principal

Public Class FrmMain


    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click

        ' The config removal runs first, so declining the web site warning does not undo it.
        If CheckBox1.CheckState = CheckState.Checked Then
            UninstallConfig()
        End If

        If CheckBox2.CheckState = CheckState.Checked Then
            UninstallWebSite()
        End If

        Me.Close()
    End Sub

    Private Sub UninstallConfig()

        'Delete directory for zenleTro Configuration 
        Dim directoryForConfig As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "zenleTro")
        DeleteFolder(directoryForConfig)

        'Delete directory for Logs/Audit
        Dim directoryForLogs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "zenleTro")
        DeleteFolder(directoryForLogs)

    End Sub

    Private Sub UninstallWebSite()
        Dim ch As MsgBoxResult = MsgBox(My.Resources._001 + vbCrLf + My.Resources._002, MsgBoxStyle.YesNo + MsgBoxStyle.Critical)
        If ch = MsgBoxResult.Yes Then

            'Delete directory for html web site
            Dim DirectoryForHTML As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "zenleTro")
            DeleteFolder(DirectoryForHTML)

        End If
    End Sub

    Private Sub DeleteFolder(dPath As String)
        Try
            If Directory.Exists(dPath) Then
                Dim di As New DirectoryInfo(dPath)
                For Each fi As FileInfo In di.GetFiles("*.*", SearchOption.AllDirectories)
                    ' Read-only files would make the recursive delete throw, so every file in the
                    ' tree is set to Normal first. Folder attributes are left unchanged.
                    fi.Attributes = FileAttributes.Normal
                Next
                Directory.Delete(dPath, True)
            End If
        Catch ex As Exception
            Dim ch As MsgBoxResult = MsgBox(My.Resources._003 + vbCrLf + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.YesNo)
            ' Only a Retry answer starts another full attempt by recursion. Any other answer gives
            ' up on this folder and lets the caller go on.
            If ch = MsgBoxResult.Retry Then
                DeleteFolder(dPath)
            End If
        End Try
    End Sub

End Class
