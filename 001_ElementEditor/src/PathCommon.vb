' Shared helpers for the editor's temporary folders under the system temp path, DLL naming and
' file-name checks. All temp folders live under one "ElementEditor" directory, so ClearTempPath
' removes everything MakeTempPathOpen and MakeTempPathBuild created.
Imports System.IO
Imports ElementGeneric

Friend Class PathCommon
    Friend Shared InitialDirectory As String
    Friend Shared ForceInitialDirectory As Boolean

    Friend Shared DllPath As String
    Friend Shared BuildDllPath As String

    Friend Shared Sub ClearTempPath()
        Try
            Dim p As String = Path.Combine(Path.GetTempPath(), "ElementEditor")
            ' Deletes recursively, and any failure (for example, a file still in use) is silently
            ' ignored.
            If Directory.Exists(p) Then Directory.Delete(p, True)
        Catch ex As Exception

        End Try
    End Sub

    Private Shared Function MakeTempPath(ByVal baseName As String) As String
        Try
            ' Folder names look like "Open_3f2a9c1e": the base name plus the first GUID group, so
            ' repeated calls give distinct folders.
            Dim p As String = Path.Combine(Path.Combine(Path.GetTempPath(), "ElementEditor"), baseName & "_" & Guid.NewGuid().ToString.Split("-")(0))
            Directory.CreateDirectory(p)
            Return p
        Catch ex As Exception
            ' Callers must handle Nothing when the folder cannot be created.
            Return Nothing
        End Try
    End Function

    Friend Shared Function MakeTempPathOpen() As String
        Return MakeTempPath("Open")
    End Function

    Friend Shared Function MakeTempPathBuild() As String
        Return MakeTempPath("Build")
    End Function

    Friend Shared Function DllName(data As GData) As String
        ' A FileName of "site" gives "site.dll".
        Return data.FileName & ".dll"
    End Function

    Friend Shared Function IsValidFileNameOrPath(ByVal fileName As String) As Boolean
        If String.IsNullOrEmpty(fileName) Then Return False
        ' Only path-invalid characters are rejected; InStr is 1-based and returns 0 when the
        ' character is absent.
        For Each c As Char In Path.GetInvalidPathChars
            If InStr(fileName, c) > 0 Then Return False
        Next
        Return True
    End Function
End Class
