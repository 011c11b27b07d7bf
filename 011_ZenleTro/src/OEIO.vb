''' <summary>
''' Wraps System.IO file, directory, path and stream calls so that callers get a status or a
''' fallback value instead of an exception. Most wrappers run one library call inside Try. On
''' success they return OESuccess.Yes or the library result. On failure they pass the exception, the
''' ShowError and LogError flags and a text naming the paths involved to OEBug.Capture, then return
''' OESuccess.Err, Nothing or -1. The nested FileInfo and DirectoryInfo classes each hold one IO
''' object per instance and hand out further wrapped objects such as copies, parents and listings,
''' several of them checking IsValide first. The Delete wrappers report a missing target as success.
''' </summary>
Friend NotInheritable Class OEIO

    ''' <summary>
    ''' Static wrappers over System.IO.File; each one returns an OESuccess value (Yes, No or Err) or
    ''' a fallback value instead of letting the library exception reach the caller.
    ''' </summary>
    Friend NotInheritable Class [File]
        Friend Shared Function Delete(ByVal Path As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                IO.File.Delete(Path)
                Return OESuccess.Yes
            Catch ex As System.IO.FileNotFoundException

                ' A FileNotFoundException means the goal is already met, so it returns Yes without
                ' calling OEBug.Capture.
                Return OESuccess.Yes
            Catch ex As Exception
                ' Any other failure, such as denied access or a file in use, is passed to
                ' OEBug.Capture with the path as context, and the caller sees Err.
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path)
                Return OESuccess.Err
            End Try

        End Function

        ''' <summary>
        ''' Overwrite defaults to False, so copying onto an existing file throws inside IO.File.Copy
        ''' and the caller gets Err unless it passes True.
        ''' </summary>
        Friend Shared Function Copy(ByVal SourcePath As String, ByVal DestPath As String, Optional ByVal Overwrite As Boolean = False, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                IO.File.Copy(SourcePath, DestPath, Overwrite)
                Return OESuccess.Yes
            Catch ex As Exception
                ' The context labels are joined with no separator, for example
                ' "SourcePath:a.txtDestPath:b.txt".
                OEBug.Capture(ex, ShowError, LogError, "SourcePath:" & SourcePath & "DestPath:" & DestPath)
                Return OESuccess.Err
            End Try

        End Function


        ''' <summary>
        ''' IO.File.SetAttributes replaces the whole attribute set with the given value rather than
        ''' adding flags to the current ones.
        ''' </summary>
        Friend Shared Function SetAttributes(ByVal Path As String, ByVal FileAttributes As System.IO.FileAttributes, Optional ByVal Overwrite As Boolean = False, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                IO.File.SetAttributes(Path, FileAttributes)
                Return OESuccess.Yes
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path)
                Return OESuccess.Err
            End Try

        End Function

        ''' <summary>
        ''' Returns three states: Yes, No, or Err only when the check itself throws; IO.File.Exists
        ''' gives False rather than throwing for an empty or malformed path, so such input yields
        ''' No.
        ''' </summary>
        Friend Shared Function Exists(ByVal Path As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                If IO.File.Exists(Path) Then
                    Return OESuccess.Yes
                Else
                    Return OESuccess.No
                End If
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path)
                Return OESuccess.Err
            End Try

        End Function

        Friend Shared Function Move(ByVal SourcePath As String, ByVal DestPath As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                ' With this overload an existing DestPath makes the move throw, so the caller gets
                ' Err and the source stays where it was.
                IO.File.Move(SourcePath, DestPath)
                Return OESuccess.Yes
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "SourcePath:" & SourcePath & "DestPath:" & DestPath)
                Return OESuccess.Err
            End Try

        End Function

        Friend Shared Function WriteAllText(ByVal Path As String, ByVal Contents As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                ' Creates the file or overwrites it completely with Contents.
                IO.File.WriteAllText(Path, Contents)
                Return OESuccess.Yes
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path)
                Return OESuccess.Err
            End Try

        End Function

        ''' <summary>
        ''' Unlike the other wrappers, this takes no ShowError or LogError flags and swallows every
        ''' exception, returning String.Empty, so a caller cannot tell an empty file from an
        ''' unreadable or missing one.
        ''' </summary>
        Friend Shared Function ReadAllText(ByVal Path As String) As String
            Try

                Return System.IO.File.ReadAllText(Path)

            Catch ex As Exception

                Return String.Empty
            End Try
        End Function

        Friend Shared Function GetLastWriteTime(ByVal Path As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As Date

            Try
                Return IO.File.GetLastWriteTime(Path)
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path)
                ' Nothing for a Date is Date.MinValue, which is the value callers can test for to
                ' detect failure.
                Return Nothing
            End Try

        End Function

        Friend Shared Function Replace(ByVal SourcePath As String, ByVal DestPath As String, ByVal BackupDestPath As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                ' IO.File.Replace puts SourcePath's content in place of DestPath, removes
                ' SourcePath, and keeps the old DestPath content as BackupDestPath; both
                ' SourcePath and DestPath must already exist.
                IO.File.Replace(SourcePath, DestPath, BackupDestPath)
                Return OESuccess.Yes
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "SourcePath:" & SourcePath & "DestPath:" & DestPath & "BackupDestPath:" & BackupDestPath)
                Return OESuccess.Err
            End Try

        End Function

    End Class

    ''' <summary>
    ''' Holds one IO.FileInfo per instance. Every method reads _FileInfo inside Try, so calling one
    ''' on an invalid instance ends in OEBug.Capture and the method's fallback value instead of an
    ''' exception.
    ''' </summary>
    Friend NotInheritable Class FileInfo


        ''' <summary>
        ''' Stays Nothing when the path constructor failed or when Nothing was passed to the other
        ''' constructor.
        ''' </summary>
        Private _FileInfo As IO.FileInfo

        Public Sub New(ByVal FileInfo As IO.FileInfo)


            ' The object is stored as given, Nothing included, with no check here; IsValide
            ' reports it later.
            _FileInfo = FileInfo

        End Sub

        Public Sub New(ByVal Path As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True)


            ' A malformed path makes IO.FileInfo throw. The error is captured and the instance
            ' stays invalid, so the constructor itself never throws.
            Try
                _FileInfo = New IO.FileInfo(Path)
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path)
            End Try

        End Sub


        ''' <summary>
        ''' Checks only that an IO.FileInfo is held, not that the file exists on disk; use Exists
        ''' for that.
        ''' </summary>
        Friend Function IsValide() As OESuccess

            If _FileInfo Is Nothing Then
                Return OESuccess.No
            Else
                Return OESuccess.Yes
            End If

        End Function

        ''' <summary>
        ''' Follows the same missing-file rule as the shared File.Delete: a FileNotFoundException
        ''' counts as success.
        ''' </summary>
        Friend Function Delete(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                _FileInfo.Delete()
                Return OESuccess.Yes
            Catch ex As System.IO.FileNotFoundException

                Return OESuccess.Yes
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "")
                Return OESuccess.Err
            End Try

        End Function


        Friend Function Name(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As String

            Try
                Return _FileInfo.Name
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "")
                Return Nothing
            End Try

        End Function

        Friend Function FullName(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As String

            Try
                Return _FileInfo.FullName
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "")
                Return Nothing
            End Try

        End Function


        ''' <summary>
        ''' Returns -1 on failure so it differs from a real zero-byte file; for example, a file that
        ''' no longer exists makes IO.FileInfo.Length throw and yields -1.
        ''' </summary>
        Friend Function Length(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As Long

            Try
                Return _FileInfo.Length
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "")
                Return -1
            End Try

        End Function


        Friend Function CopyTo(ByVal DestPath As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As FileInfo

            Try
                ' The library returns an IO.FileInfo for the new copy, which is wrapped here. The
                ' IsValide check turns a Nothing from the library into Nothing for the caller.
                Dim O As New FileInfo(_FileInfo.CopyTo(DestPath))
                If O.IsValide <> OESuccess.Yes Then
                    Return Nothing
                Else
                    Return O
                End If
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "DestPath:" & DestPath)
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' OverWrite comes before DestPath in this overload, so callers write CopyTo(True, dest);
        ''' its context text reads like "OverWrite:TrueDestPath:dest".
        ''' </summary>
        Friend Function CopyTo(ByVal OverWrite As Boolean, ByVal DestPath As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As FileInfo

            Try
                Dim O As New FileInfo(_FileInfo.CopyTo(DestPath, OverWrite))
                If O.IsValide <> OESuccess.Yes Then
                    Return Nothing
                Else
                    Return O
                End If
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "OverWrite:" & OverWrite & "DestPath:" & DestPath)
                Return Nothing
            End Try

        End Function

        Friend Function Extension(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As String

            Try
                Return _FileInfo.Extension
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "")
                Return Nothing
            End Try

        End Function

        Friend Function [Directory](Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As DirectoryInfo

            Try
                ' Returns the containing folder as an OEIO.DirectoryInfo; if IO.FileInfo.Directory
                ' gives Nothing, IsValide fails and the caller gets Nothing.
                Dim O As New DirectoryInfo(_FileInfo.Directory)
                If O.IsValide <> OESuccess.Yes Then
                    Return Nothing
                Else
                    Return O
                End If
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "")
                Return Nothing
            End Try

        End Function

        Friend Function SetLastWriteTime(ByVal NewDate As Date, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                ' Setting the property writes the timestamp to the file on disk at once; NewDate
                ' is taken as local time.
                _FileInfo.LastWriteTime = NewDate
                Return OESuccess.Yes
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "NewDate:" & NewDate.ToString)
                Return OESuccess.Err
            End Try

        End Function

        ''' <summary>
        ''' IO.FileInfo caches its data once it is first read, and this wrapper does not call
        ''' Refresh, so after a change on disk this may return the earlier value. Failure returns
        ''' Date.MinValue.
        ''' </summary>
        Friend Function LastWriteTime(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As Date
            Try
                Return _FileInfo.LastWriteTime
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "")
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Same caching and Date.MinValue failure value as LastWriteTime.
        ''' </summary>
        Friend Function CreationTime(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As Date
            Try
                Return _FileInfo.CreationTime
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "")
                Return Nothing
            End Try
        End Function
        Friend Function MoveTo(ByVal DestPath As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                ' After a successful move the wrapped IO.FileInfo refers to DestPath, so later
                ' Name and FullName calls on this instance report the new location.
                _FileInfo.MoveTo(DestPath)
                Return OESuccess.Yes
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "DestPath:" & DestPath)
                Return OESuccess.Err
            End Try

        End Function

        Friend Function Exists(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                ' IO.FileInfo.Exists is also cached, so a file created or removed after the first
                ' query may keep its earlier answer.
                If _FileInfo.Exists Then
                    Return OESuccess.Yes
                Else
                    Return OESuccess.No
                End If
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "")
                Return OESuccess.Err
            End Try

        End Function

    End Class

    ''' <summary>
    ''' Static wrappers over System.IO.Directory with the same OESuccess and fallback conventions as
    ''' File.
    ''' </summary>
    Friend NotInheritable Class [Directory]
        Friend Shared Function Delete(ByVal Path As String, Optional ByVal Recursive As Boolean = False, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                ' With Recursive False, a non-empty directory makes the delete throw and the
                ' caller gets Err; pass True to remove its contents as well.
                IO.Directory.Delete(Path, Recursive)
                Return OESuccess.Yes
            Catch ex As IO.DirectoryNotFoundException

                ' A directory that is already gone counts as deleted, so no error is captured.
                Return OESuccess.Yes

            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path)
                Return OESuccess.Err
            End Try

        End Function

        Friend Shared Function Move(ByVal SourcePath As String, ByVal DestPath As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                ' Also works as a rename within one volume; it fails if DestPath already exists.
                IO.Directory.Move(SourcePath, DestPath)
                Return OESuccess.Yes
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "SourcePath:" & SourcePath & "DestPath:" & DestPath)
                Return OESuccess.Err
            End Try

        End Function

        Friend Shared Function Exists(ByVal Path As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                If IO.Directory.Exists(Path) Then
                    Return OESuccess.Yes
                Else
                    Return OESuccess.No
                End If
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path)
                Return OESuccess.Err
            End Try

        End Function
        ''' <summary>
        ''' Returns full paths of the matching files in the top level only. A folder with no matches
        ''' gives an empty array, while Nothing means the listing failed.
        ''' </summary>
        Friend Shared Function GetFiles(ByVal Path As String, Optional ByVal SearchPattern As String = "*", Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As String()
            Try
                Return IO.Directory.GetFiles(Path, SearchPattern)
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path & "SearchPattern:" & SearchPattern)
                Return Nothing
            End Try
        End Function
        Friend Shared Function GetLastWriteTime(ByVal Path As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As Date

            Try
                Return IO.Directory.GetLastWriteTime(Path)
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path)
                Return Nothing
            End Try

        End Function

        Friend Shared Function GetCreationTime(ByVal Path As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As Date

            Try
                Return IO.Directory.GetCreationTime(Path)
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path)
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Returns the raw IO.DirectoryInfo, unlike the wrapped results elsewhere. For a root path
        ''' the library returns Nothing without an error.
        ''' </summary>
        Friend Shared Function GetParent(ByVal Path As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As IO.DirectoryInfo
            Try
                Return IO.Directory.GetParent(Path)
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path)
                Return Nothing
            End Try

        End Function
        Friend Shared Function CreateDirectory(ByVal Path As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OEIO.DirectoryInfo
            Try
                ' Creates every missing level of Path and succeeds without change if the folder
                ' already exists; the result is wrapped for the caller.
                Dim O As IO.DirectoryInfo = IO.Directory.CreateDirectory(Path)
                Return New OEIO.DirectoryInfo(O)
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path)
                Return Nothing
            End Try

        End Function
    End Class

    ''' <summary>
    ''' Counterpart of FileInfo for folders. It holds one IO.DirectoryInfo and uses the same
    ''' IsValide and Try conventions.
    ''' </summary>
    Friend NotInheritable Class [DirectoryInfo]

        Private _DirectoryInfo As IO.DirectoryInfo
        ''' <summary>
        ''' This property has no Try, so an invalid instance or a missing folder raises the
        ''' exception straight to the caller.
        ''' </summary>
        Public ReadOnly Property Attributes() As IO.FileAttributes
            Get

                Return _DirectoryInfo.Attributes

            End Get

        End Property

        Public Sub New(ByVal DirectoryInfo As IO.DirectoryInfo)

            _DirectoryInfo = DirectoryInfo

        End Sub

        Public Sub New(ByVal Path As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True)

            Try
                ' As in FileInfo, a bad path is captured and leaves _DirectoryInfo Nothing instead
                ' of throwing out of the constructor.
                _DirectoryInfo = New IO.DirectoryInfo(Path)

            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path)
            End Try

        End Sub
        Friend Function Parent(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OEIO.DirectoryInfo

            Try
                ' For a root folder, IO.DirectoryInfo.Parent is Nothing, and this still returns a
                ' wrapper around it; callers must check IsValide on the result.
                Return New DirectoryInfo(_DirectoryInfo.Parent)

            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError)
                Return Nothing
            End Try

        End Function


        ''' <summary>
        ''' True only when an IO.DirectoryInfo is held; the folder itself may still be missing.
        ''' </summary>
        Friend Function IsValide() As OESuccess

            If _DirectoryInfo Is Nothing Then
                Return OESuccess.No
            Else
                Return OESuccess.Yes
            End If

        End Function

        Friend Function Delete(Optional ByVal Recursive As Boolean = False, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                ' Recursive has the same meaning as in Directory.Delete: False makes a non-empty
                ' folder fail with Err.
                _DirectoryInfo.Delete(Recursive)
                Return OESuccess.Yes
            Catch ex As IO.DirectoryNotFoundException

                ' A folder that is already gone counts as deleted.
                Return OESuccess.Yes

            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "")
                Return OESuccess.Err
            End Try

        End Function

        Friend Function Exists(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                If _DirectoryInfo.Exists Then
                    Return OESuccess.Yes
                Else
                    Return OESuccess.No
                End If
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "")
                Return OESuccess.Err
            End Try

        End Function

        Friend Function Create(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                ' Creates missing parent levels too and does nothing if the folder already exists.
                _DirectoryInfo.Create()
                Return OESuccess.Yes
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "")
                Return OESuccess.Err
            End Try

        End Function

        Friend Function FullName(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As String

            Try
                Return _DirectoryInfo.FullName
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "")
                Return Nothing
            End Try

        End Function

        Friend Function Name(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As String

            Try
                Return _DirectoryInfo.Name
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "")
                Return Nothing
            End Try

        End Function


        Friend Function GetFiles(Optional ByVal SearchPattern As String = "*", Optional ByVal SearchOption As IO.SearchOption = IO.SearchOption.TopDirectoryOnly, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True, Optional ByVal SensitivCase As Boolean = True) As FileInfo()

            Try
                ' SearchOption.AllDirectories walks the whole subtree; the default lists only this
                ' folder.
                Dim O As IO.FileInfo() = _DirectoryInfo.GetFiles(SearchPattern, SearchOption)
                ' R gets the same bounds as O. For an empty listing GetUpperBound(0) is -1, so R
                ' is empty and the loop does not run; with three files the bound is 2 and R holds
                ' slots 0 to 2.
                Dim R(O.GetUpperBound(0)) As FileInfo
                For I As Integer = 0 To O.GetUpperBound(0)
                    R(I) = New FileInfo(O(I))
                    ' If any entry fails to wrap, the whole result is discarded rather than
                    ' returning a partly filled array.
                    If R(I).IsValide <> OESuccess.Yes Then
                        Return Nothing
                    End If
                Next
                Return R
            Catch ex As UnauthorizedAccessException

                ' Denied access returns Nothing without OEBug.Capture, so a scan that meets an
                ' unreadable folder skips it quietly.
                Return Nothing
            Catch ex As Security.SecurityException

                Return Nothing
            Catch ex As Exception
                ' The context reads like "Path:C:\dataSearchPattern:*.txt", built from the wrapped
                ' folder's full name.
                OEBug.Capture(ex, ShowError, LogError, "Path:" & _DirectoryInfo.FullName & "SearchPattern:" & SearchPattern)
                Return Nothing
            End Try

        End Function

        Friend Function GetDirectories(Optional ByVal SearchPattern As String = "*", Optional ByVal SearchOption As IO.SearchOption = IO.SearchOption.TopDirectoryOnly, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As DirectoryInfo()

            Try
                ' With AllDirectories, one unreadable subfolder makes this whole call throw, so
                ' the result is Nothing rather than a partial list.
                Dim O() As IO.DirectoryInfo = _DirectoryInfo.GetDirectories(SearchPattern, SearchOption)
                Dim R(O.GetUpperBound(0)) As DirectoryInfo
                For I As Integer = 0 To O.GetUpperBound(0)
                    ' Each entry is wrapped in place, keeping the order the library returned.
                    R(I) = New DirectoryInfo(O(I))
                    If R(I).IsValide <> OESuccess.Yes Then
                        Return Nothing
                    End If
                Next
                Return R
            Catch ex As UnauthorizedAccessException
                Return Nothing
            Catch ex As Security.SecurityException
                Return Nothing
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "SearchPattern:" & SearchPattern)
                Return Nothing
            End Try


        End Function

        Friend Function LastWriteTime(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As Date
            Try
                ' Cached like the FileInfo times, and returns Date.MinValue on failure.
                Return _DirectoryInfo.LastWriteTime
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError)
                Return Nothing
            End Try
        End Function
        Friend Function CreateSubdirectory(ByVal Path As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OEIO.DirectoryInfo
            Try
                ' Path is resolved relative to this folder, and any missing levels are created.
                Dim O As IO.DirectoryInfo = _DirectoryInfo.CreateSubdirectory(Path)
                Return New OEIO.DirectoryInfo(O)
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path)
                Return Nothing
            End Try

        End Function

        Friend Function CreationTime(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As Date
            Try
                Return _DirectoryInfo.CreationTime
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError)
                Return Nothing
            End Try
        End Function

        Friend Function MoveTo(ByVal DestPath As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                ' After success the wrapped object refers to DestPath; moving onto an existing
                ' folder throws and gives Err.
                _DirectoryInfo.MoveTo(DestPath)
                Return OESuccess.Yes
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "DestPath:" & DestPath)
                Return OESuccess.Err
            End Try

        End Function

    End Class

    ''' <summary>
    ''' Static wrappers over System.IO.Path. They work on strings only, except GetTempFileName,
    ''' which touches the disk.
    ''' </summary>
    Friend NotInheritable Class [Path]
        Friend Shared Function GetDirectoryName(ByVal Path As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As String

            Try
                ' For a root such as "C:\" the library returns Nothing rather than throwing.
                Return IO.Path.GetDirectoryName(Path)
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path)
                Return Nothing
            End Try

        End Function

        Friend Shared Function GetFileNameWithoutExtension(ByVal Path As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As String

            Try
                ' Only the last extension is removed: "C:\a\report.tar.gz" gives "report.tar".
                Return IO.Path.GetFileNameWithoutExtension(Path)
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path)
                Return Nothing
            End Try

        End Function

        Friend Shared Function GetTempPath(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As String

            Try
                Return IO.Path.GetTempPath()
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError)
                Return Nothing
            End Try

        End Function

        Friend Shared Function GetTempFileName(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As String

            Try
                ' Creates a zero-byte file on disk and returns its path; the caller is left to
                ' delete it.
                Return IO.Path.GetTempFileName()
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError)
                Return Nothing
            End Try

        End Function

        Friend Shared Function GetInvalidFileNameChars(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As Char()

            Try
                ' The library hands back a new array on each call, so the caller may change it.
                Return IO.Path.GetInvalidFileNameChars
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError)
                Return Nothing
            End Try

        End Function

        Friend Shared Function GetInvalidPathChars(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As Char()

            Try
                Return IO.Path.GetInvalidPathChars
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError)
                Return Nothing
            End Try

        End Function

        Friend Shared Function GetFileName(ByVal Path As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As String
            Try
                Return IO.Path.GetFileName(Path)
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path)
                Return Nothing
            End Try
        End Function


        Friend Shared Function GetExtension(ByVal Path As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As String

            Try
                ' The result includes the dot: "report.txt" gives ".txt", and a name with no
                ' extension gives an empty string.
                Return IO.Path.GetExtension(Path)
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path:" & Path)
                Return Nothing
            End Try

        End Function
        Friend Shared Function GetRandomFileName(Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As String

            Try
                ' Only produces a name; unlike GetTempFileName it creates no file.
                Return IO.Path.GetRandomFileName()
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError)
                Return Nothing
            End Try

        End Function
        Friend Shared Function Combine(ByVal Path1 As String, ByVal Path2 As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As String

            Try
                ' If Path2 is rooted, Path1 is dropped: "C:\a" with "b.txt" gives "C:\a\b.txt",
                ' while "C:\a" with "D:\b" gives "D:\b".
                Return IO.Path.Combine(Path1, Path2)
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError, "Path1:" & Path1 & " Path2:" & Path2)
                Return Nothing
            End Try

        End Function

    End Class

    ''' <summary>
    ''' Read helpers that open a file, read it fully and close it within one call.
    ''' </summary>
    Friend NotInheritable Class [StreamReader]

        Public Shared Function ReadLines(ByVal Path As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As Generic.List(Of String)

            Try
                Dim Output As New Generic.List(Of String)
                ' Using disposes the reader even when a read throws partway, so the file is not
                ' left open.
                Using SR As New System.IO.StreamReader(Path)
                    Dim L As String = SR.ReadLine
                    ' ReadLine returns Nothing only at the end of the stream, so blank lines are
                    ' kept as empty strings; an empty file gives an empty list.
                    While L IsNot Nothing
                        Output.Add(L)
                        L = SR.ReadLine
                    End While
                    SR.Close()
                End Using
                Return Output
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError)
                Return Nothing
            End Try

        End Function
        Public Shared Function ReadText(ByVal Path As String, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As String

            Try
                Dim Output As String
                ' StreamReader detects the encoding from a byte-order mark and otherwise reads as
                ' UTF-8.
                Using SR As New System.IO.StreamReader(Path)
                    Output = SR.ReadToEnd
                    SR.Close()
                End Using
                Return Output
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError)
                Return Nothing
            End Try

        End Function


    End Class

    ''' <summary>
    ''' Write helpers that open, write, flush and close within one call.
    ''' </summary>
    Friend NotInheritable Class [StreamWriter]

        Public Shared Function WriteText(ByVal Path As String, ByVal Content As String, Optional ByVal Append As Boolean = False, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                ' Append False truncates or creates the file; True adds to its end. The writer
                ' uses UTF-8.
                Using SW As New System.IO.StreamWriter(Path, Append)
                    SW.Write(Content)
                    SW.Flush()
                    SW.Close()
                End Using
                Return OESuccess.Yes
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError)
                Return OESuccess.Err
            End Try

        End Function
        Public Shared Function WriteBytes(ByVal Path As String, ByVal Bin() As Byte, Optional ByVal Append As Boolean = False, Optional ByVal ShowError As Boolean = True, Optional ByVal LogError As Boolean = True) As OESuccess

            Try
                ' FileMode.Create truncates an existing file or creates a new one; FileMode.Append
                ' creates a missing file and writes after the current end.
                Using FS As New System.IO.FileStream(Path, If(Append, IO.FileMode.Append, IO.FileMode.Create))
                    ' A Bin of Nothing throws here, which is captured and returned as Err.
                    FS.Write(Bin, 0, Bin.Length)
                    FS.Flush()
                    FS.Close()
                End Using
                Return OESuccess.Yes
            Catch ex As Exception
                OEBug.Capture(ex, ShowError, LogError)
                Return OESuccess.Err
            End Try

        End Function

    End Class

End Class
