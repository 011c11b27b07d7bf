' Wraps the System.IO file, directory and path calls so that a failure comes back as an OESuccess
' value (Yes, No or Err), Nothing or a default, instead of an exception, and is passed to
' OEBug.Capture together with the caller's showError and logError flags and a short path context.
' Calls that change the file system take the shared _LockThis monitor, so they run one at a time
' across every nested class. When the first attempt fails, the static write, move, replace and
' delete helpers ask WaitForRetryFileLocked to wait out another process holding the file, then
' retry, and as a last step reset the attributes to Normal and try once more. The FileInfo and
' DirectoryInfo wrappers hold an inner System.IO object that may be Nothing after a failed
' constructor, which callers test through IsValide. The Path and stream classes are thinner
' wrappers that only log and return Nothing.
Option Strict On
Imports System.IO
Friend NotInheritable Class OEIO
    ''' <summary>
    ''' One monitor shared by the static helpers and the instance wrappers. Each guarded call holds
    ''' it only for its first attempt, because leaving the SyncLock through an exception releases
    ''' it, so every wait and retry in the Catch blocks runs without it.
    ''' </summary>
    Private Shared _LockThis As New Object
    ''' <summary>
    ''' Returns True only when the file exists and can be opened exclusively with the given access
    ''' before the time budget runs out. It does not sleep: it calls itself again each time the open
    ''' fails with the same error code. With the default of 2000 ms and a first open that fails
    ''' after 15 ms, the next call gets 1985. The budget only shrinks by the time measured inside
    ''' each call.
    ''' </summary>
    Private Shared Function WaitForRetryFileLocked(ByVal file As String, ByVal fileAccess As IO.FileAccess, Optional ByVal waitTimeout As Integer = 2000) As Boolean
        ' The decision rests on the Win32 error code left on this thread by the caller's failed
        ' call. Only error code 32 starts a wait, so any other failure, such as a missing
        ' directory, returns False at once and the caller goes on to its attribute-reset fallback.
        If System.Runtime.InteropServices.Marshal.GetLastWin32Error <> 32 Then Return False
        ' A new stopwatch is started on every recursive call. The only thing carried from one
        ' attempt to the next is the shrinking waitTimeout.
        Dim sw As New Stopwatch
        sw.Start()
        Try
            ' A missing file gives False before any open is tried. Callers that pass a destination
            ' which does not exist yet, as Copy and Move do, therefore never get True from that
            ' wait.
            If Not IO.File.Exists(file) Then Return False

            ' The stream is opened with FileShare.None and closed straight away. It is only a
            ' probe that nobody else holds the file; nothing is read or written.
            Using fs As New FileStream(file, FileMode.Open, fileAccess, FileShare.None)
            End Using
            Return True
        Catch ex As Exception
            ' If the timeout has reached zero or below, or the error is now something other than
            ' 32, the loop ends and the function returns False.
            If System.Runtime.InteropServices.Marshal.GetLastWin32Error = 32 And waitTimeout > 0 Then
                ' The remaining budget can end up negative after a slow attempt. The next call
                ' still makes one more open attempt before the waitTimeout > 0 test stops the
                ' recursion.
                Return WaitForRetryFileLocked(file, fileAccess, CInt(waitTimeout - sw.ElapsedMilliseconds))
            Else
                Exit Try
            End If
        Finally
            sw.Stop()
        End Try
        ' Reached when the file opened by exception for another reason or the time budget ran out.
        ' The Finally block has already stopped the stopwatch.
        Return False
    End Function

    Friend NotInheritable Class File

        ''' <summary>
        ''' Deletes in two steps: first it renames the file to path &amp; ".del", then it deletes
        ''' that name, so that the original name is freed at once. For "C:\a\b.txt" the intermediate
        ''' file is "C:\a\b.txt.del". Every failure that is not handled here propagates to the
        ''' caller.
        ''' </summary>
        Friend Shared Sub _InternalDeleteIOSafe(ByVal path As String)
            Dim _InterfileBackuppath As String = path & ".del" ' create _InterfileBackuppath due to file is locked 
            Try
                IO.File.Move(path, _InterfileBackuppath) ' requires one time rename
            Catch ex As IO.IOException  ' if a filehandle exists, rename isn't possible
                ' An IOException from the rename is taken to mean that a leftover .del file from
                ' an earlier delete is in the way. That file is removed and the rename is tried
                ' once more.
                If IO.File.Exists(_InterfileBackuppath) Then ' if file exists delete it, the file has not unlocked yet 
                    Try
                        IO.File.Delete(_InterfileBackuppath)
                    Catch
                        '  Might have add Exception. Hopefully DeleteOnClose has not release the lock in this halftime
                        IO.File.SetAttributes(_InterfileBackuppath, FileAttributes.Normal) 'Reset attributes
                        ' The second delete runs after the read-only and other attributes are
                        ' cleared. If it fails again, the exception leaves the method.
                        IO.File.Delete(_InterfileBackuppath) 'failesave DeleteOnClose set in filehandle
                    End Try
                    ' the file deleted maybe by AntiVirus, retry rename
                    IO.File.Move(path, _InterfileBackuppath)
                Else
                    ' With no leftover .del file the exception is rethrown unchanged.
                    ' FileNotFoundException and DirectoryNotFoundException derive from
                    ' IOException, so a missing source reaches Delete through this path and is
                    ' reported there as success.
                    Throw
                End If
            End Try
            ' The renamed file is deleted with the same fallback: on failure, reset the attributes
            ' to Normal and delete once more. A second failure reaches the caller while the file
            ' stays under its .del name.
            Try
                IO.File.Delete(_InterfileBackuppath)
            Catch ex As Exception
                IO.File.SetAttributes(_InterfileBackuppath, FileAttributes.Normal) 'Reset attributes
                IO.File.Delete(_InterfileBackuppath) 'failesave DeleteOnClose set in filehandle
            End Try
        End Sub

        ''' <summary>
        ''' Returns Yes when the file is gone, including when it or its directory never existed. Err
        ''' is returned only after the locked attempt and one unlocked retry have both failed.
        ''' </summary>
        Friend Shared Function Delete(ByVal path As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                SyncLock _LockThis
                    _InternalDeleteIOSafe(path)
                    Return OESuccess.Yes
                End SyncLock
            Catch ex As System.IO.FileNotFoundException ' Ignore FileNotFoundException
                Return OESuccess.Yes
            Catch ex As System.IO.DirectoryNotFoundException ' Ignore DirectoryNotFoundException
                Return OESuccess.Yes
            Catch ex As Exception
                'WaitForRetryFileLocked will check file exists else exit immediately
                If WaitForRetryFileLocked(path, FileAccess.Write) Then 'FileAccess.Write mean wait for lock release by Antivirus e.g
                    ' This branch and the Else branch make the same attempt: reset the attributes
                    ' and run the two-step delete again. The only difference is that here the file
                    ' was first found free within the wait period.
                    Try
                        IO.File.SetAttributes(path, FileAttributes.Normal)
                        _InternalDeleteIOSafe(path)
                        Return OESuccess.Yes
                    Catch ex2 As Exception
                        'Ignore Ex2
                    End Try
                Else
                    Try
                        IO.File.SetAttributes(path, FileAttributes.Normal)
                        _InternalDeleteIOSafe(path)
                        Return OESuccess.Yes
                    Catch ex2 As Exception
                        'Ignore Ex2
                    End Try
                End If
                ' The exception passed on is the first one. Failures of the retries are dropped,
                ' so the logged message describes the locked attempt.
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return OESuccess.Err
            End Try
        End Function

        ''' <summary>
        ''' Copies under the lock. If that fails, it may create the missing destination directory
        ''' and try again, and after that it waits on both files before one last unlocked copy.
        ''' overwrite keeps its File.Copy meaning: when it is False, an existing destination makes
        ''' every attempt fail.
        ''' </summary>
        Friend Shared Function Copy(ByVal sourcePath As String, ByVal destPath As String, Optional ByVal overwrite As Boolean = False, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                SyncLock _LockThis
                    IO.File.Copy(sourcePath, destPath, overwrite)
                    Return OESuccess.Yes
                End SyncLock
            Catch ex As Exception
                'DestPath-DirectoryNotFoundException
                If Not String.IsNullOrEmpty(destPath) AndAlso TypeOf (ex) Is DirectoryNotFoundException Then
                    ' OEIO.Directory.CreateDirectory logs its own failure and returns Nothing,
                    ' which skips this retry. GetDirectoryName returns Nothing for a root path,
                    ' and CreateDirectory then fails.
                    Try
                        'DestPath directory not exits create and retry this
                        If OEIO.Directory.CreateDirectory(OEIO.Path.GetDirectoryName(destPath)) IsNot Nothing Then
                            SyncLock _LockThis
                                IO.File.Copy(sourcePath, destPath, overwrite)
                                ' When the copy succeeds after the directory was created, the
                                ' first exception is still passed to OEBug.Capture with both flags
                                ' set to True, no matter what the caller passed, before Yes is
                                ' returned.
                                OEBug.Capture(ex, True, True, "")
                                Return OESuccess.Yes
                            End SyncLock
                        End If
                    Catch ex2 As Exception

                    End Try
                End If

                'SourcePath is locked
                If WaitForRetryFileLocked(sourcePath, FileAccess.Read) And WaitForRetryFileLocked(destPath, FileAccess.Write) Then 'FileAccess.Write mean wait for lock release by Antivirus e.g
                    ' The two waits are combined with And, not AndAlso, so both are evaluated even
                    ' when the first returns False. Because a missing destination makes its wait
                    ' return False, this retry only runs when the destination already exists and
                    ' overwrite lets it be replaced.
                    Try
                        IO.File.Copy(sourcePath, destPath, overwrite)
                        Return OESuccess.Yes
                    Catch ex2 As Exception
                        'Ignore Ex2
                    End Try
                End If

                ' When the copy fails, the paths in the context are joined without a separator,
                ' for example "SourcePath:a.txtDestPath:b.txt".
                OEBug.Capture(ex, showError, logError, "SourcePath:" & sourcePath & "DestPath:" & destPath)
                Return OESuccess.Err
            End Try

        End Function

        ''' <summary>
        ''' overwrite is accepted to match the other signatures, but the code does not read it. The
        ''' attributes replace the file's current set as a whole; they are not added to it.
        ''' </summary>
        Friend Shared Function SetAttributes(ByVal path As String, ByVal fileAttributes As FileAttributes, Optional ByVal overwrite As Boolean = False, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                SyncLock _LockThis
                    IO.File.SetAttributes(path, fileAttributes)
                    Return OESuccess.Yes
                End SyncLock
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return OESuccess.Err
            End Try
        End Function

        ''' <summary>
        ''' On failure, Nothing is turned into a FileAttributes value of 0, with no flags set, so a
        ''' caller cannot tell it apart from a real attribute value without the log.
        ''' </summary>
        Friend Shared Function GetAttributes(ByVal path As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As FileAttributes
            Try
                Return IO.File.GetAttributes(path)
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' File.Exists returns False instead of throwing for invalid or inaccessible paths. In
        ''' practice this gives No for those cases, and Err only if something unexpected throws.
        ''' </summary>
        Friend Shared Function Exists(ByVal path As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                If IO.File.Exists(path) Then
                    Return OESuccess.Yes
                Else
                    Return OESuccess.No
                End If
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return OESuccess.Err
            End Try
        End Function

        ''' <summary>
        ''' Same retry chain as the write helpers. If the wait on both paths succeeds, the move is
        ''' retried as is and then once more after the source attributes are cleared. Otherwise only
        ''' the cleared-attribute retry is made.
        ''' </summary>
        Friend Shared Function Move(ByVal sourcePath As String, ByVal destPath As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                SyncLock _LockThis
                    IO.File.Move(sourcePath, destPath)
                    Return OESuccess.Yes
                End SyncLock
            Catch ex As Exception
                ' A destination that does not exist yet makes its wait return False. The usual
                ' path after a failed move is therefore the Else branch, with no waiting.
                If WaitForRetryFileLocked(sourcePath, FileAccess.Read) And WaitForRetryFileLocked(destPath, FileAccess.Write) Then 'FileAccess.Write mean wait for lock release by Antivirus e.g
                    Try
                        IO.File.Move(sourcePath, destPath)
                        Return OESuccess.Yes
                    Catch ex3 As Exception
                        ' The source attributes are reset before this second retry, in case a
                        ' read-only flag is what blocks the move.
                        Try
                            IO.File.SetAttributes(sourcePath, FileAttributes.Normal)
                            IO.File.Move(sourcePath, destPath)
                            Return OESuccess.Yes
                        Catch ex4 As Exception
                            'Ignore Ex4
                        End Try
                    End Try
                Else
                    Try
                        IO.File.SetAttributes(sourcePath, FileAttributes.Normal)
                        IO.File.Move(sourcePath, destPath)
                        Return OESuccess.Yes
                    Catch ex3 As Exception
                        'Ignore Ex3
                    End Try
                End If
                OEBug.Capture(ex, showError, logError, "SourcePath:" & sourcePath & "DestPath:" & destPath)
                Return OESuccess.Err
            End Try
        End Function

        ''' <summary>
        ''' Overwrites the whole file, or creates it, through File.WriteAllText. On failure the
        ''' steps are the same as in Move: wait and retry as is, then reset the attributes and
        ''' retry.
        ''' </summary>
        Friend Shared Function WriteAllText(ByVal path As String, ByVal contents As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                SyncLock _LockThis
                    IO.File.WriteAllText(path, contents)
                    Return OESuccess.Yes
                End SyncLock
            Catch ex As Exception
                ' A file that does not exist yet fails this wait, and only the attribute-reset
                ' branch runs. In that case SetAttributes throws on the missing file, so the write
                ' is not retried.
                If WaitForRetryFileLocked(path, FileAccess.Write) Then 'FileAccess.Write mean wait for lock release by Antivirus e.g
                    Try
                        IO.File.WriteAllText(path, contents)
                        Return OESuccess.Yes
                    Catch ex3 As Exception
                        ' Resetting the attributes clears a read-only flag, which would make every
                        ' further write fail with an access error.
                        Try
                            IO.File.SetAttributes(path, FileAttributes.Normal)
                            IO.File.WriteAllText(path, contents)
                            Return OESuccess.Yes
                        Catch ex4 As Exception
                            'Ignore Ex4
                        End Try
                    End Try
                Else
                    Try
                        IO.File.SetAttributes(path, FileAttributes.Normal)
                        IO.File.WriteAllText(path, contents)
                        Return OESuccess.Yes
                    Catch ex3 As Exception
                        'Ignore Ex3
                    End Try
                End If
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return OESuccess.Err
            End Try
        End Function

        ''' <summary>
        ''' Unlike the other helpers, it does not log. Any failure that survives the wait gives
        ''' String.Empty, so a caller cannot tell an unreadable file from an empty one.
        ''' </summary>
        Friend Shared Function ReadAllText(ByVal path As String) As String
            Try
                SyncLock _LockThis
                    Return IO.File.ReadAllText(path)
                End SyncLock
            Catch ex As Exception
                ' There is no attribute-reset fallback for reads. The only retry is the one after
                ' the file is found free within the time budget.
                If WaitForRetryFileLocked(path, FileAccess.Read) Then
                    Try
                        Return IO.File.ReadAllText(path)
                    Catch ex2 As Exception
                        'Ignore Ex2
                    End Try
                End If
                Return String.Empty
            End Try
        End Function

        ''' <summary>
        ''' Writes each string as one line. When encoding is Nothing, the text is written as UTF-8.
        ''' </summary>
        Friend Shared Function WriteAllLines(ByVal path As String, ByVal contents As String(), Optional ByVal encoding As Text.Encoding = Nothing, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                SyncLock _LockThis
                    ' The default is assigned inside the locked block, before the first write. A
                    ' retry after a failed write therefore also uses UTF-8 and not Nothing.
                    If encoding Is Nothing Then encoding = Text.Encoding.UTF8
                    IO.File.WriteAllLines(path, contents, encoding)
                    Return OESuccess.Yes
                End SyncLock
            Catch ex As Exception
                ' Same retry chain as WriteAllText. Only the write call and the encoding argument
                ' differ.
                If WaitForRetryFileLocked(path, FileAccess.Write) Then 'FileAccess.Write mean wait for lock release by Antivirus e.g
                    Try
                        IO.File.WriteAllLines(path, contents, encoding)
                        Return OESuccess.Yes
                    Catch ex3 As Exception
                        Try
                            IO.File.SetAttributes(path, FileAttributes.Normal)
                            IO.File.WriteAllLines(path, contents, encoding)
                            Return OESuccess.Yes
                        Catch ex4 As Exception
                            'Ignore Ex4
                        End Try
                    End Try
                Else
                    Try
                        IO.File.SetAttributes(path, FileAttributes.Normal)
                        IO.File.WriteAllLines(path, contents, encoding)
                        Return OESuccess.Yes
                    Catch ex3 As Exception
                        'Ignore Ex3
                    End Try
                End If
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return OESuccess.Err
            End Try
        End Function

        ''' <summary>
        ''' Returns Nothing when the file cannot be read even after the wait, and the failure is not
        ''' logged. An empty file gives an empty array, not Nothing.
        ''' </summary>
        Friend Shared Function ReadAllLines(ByVal path As String, Optional ByVal encoding As Text.Encoding = Nothing) As String()
            Try
                SyncLock _LockThis
                    If encoding Is Nothing Then encoding = Text.Encoding.UTF8
                    Return IO.File.ReadAllLines(path, encoding)
                End SyncLock
            Catch ex As Exception
                If WaitForRetryFileLocked(path, FileAccess.Read) Then
                    Try
                        Return IO.File.ReadAllLines(path, encoding)
                    Catch ex2 As Exception
                        'Ignore Ex2
                    End Try
                End If
                ' Nothing tells failure apart from a file with no lines. Callers must check for it
                ' before they index the array.
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Writes the whole byte array, replacing any existing content, with the same wait, retry
        ''' and attribute-reset order as WriteAllText.
        ''' </summary>
        Friend Shared Function WriteAllBytes(ByVal path As String, ByVal contents As Byte(), Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                SyncLock _LockThis
                    IO.File.WriteAllBytes(path, contents)
                    Return OESuccess.Yes
                End SyncLock
            Catch ex As Exception
                If WaitForRetryFileLocked(path, FileAccess.Write) Then 'FileAccess.Write mean wait for lock release by Antivirus e.g
                    Try
                        IO.File.WriteAllBytes(path, contents)
                        Return OESuccess.Yes
                    Catch ex3 As Exception
                        Try
                            IO.File.SetAttributes(path, FileAttributes.Normal)
                            IO.File.WriteAllBytes(path, contents)
                            Return OESuccess.Yes
                        Catch ex4 As Exception
                            'Ignore Ex4
                        End Try
                    End Try
                Else
                    Try
                        IO.File.SetAttributes(path, FileAttributes.Normal)
                        IO.File.WriteAllBytes(path, contents)
                        Return OESuccess.Yes
                    Catch ex3 As Exception
                        'Ignore Ex3
                    End Try
                End If
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return OESuccess.Err
            End Try
        End Function

        ''' <summary>
        ''' On failure it returns Nothing, that is DateTime.MinValue. File.GetLastWriteTime does not
        ''' throw for a missing file; it returns its own fixed placeholder date.
        ''' </summary>
        Friend Shared Function GetLastWriteTime(ByVal path As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As DateTime
            Try
                Return IO.File.GetLastWriteTime(path)
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' File.Replace moves sourcePath over destPath and keeps the old destPath content at
        ''' backupDestPath. The source and the destination must both exist for it to succeed.
        ''' </summary>
        Friend Shared Function Replace(ByVal sourcePath As String, ByVal destPath As String, ByVal backupDestPath As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                SyncLock _LockThis
                    IO.File.Replace(sourcePath, destPath, backupDestPath)
                    Return OESuccess.Yes
                End SyncLock
            Catch ex As Exception
                ' All three waits run, because And is used. A backup file that does not exist yet
                ' makes its wait return False, so the plain retry here needs an existing backup
                ' file too.
                If WaitForRetryFileLocked(sourcePath, FileAccess.Read) And WaitForRetryFileLocked(destPath, FileAccess.Write) And WaitForRetryFileLocked(backupDestPath, FileAccess.Write) Then 'FileAccess.Write mean wait for lock release by Antivirus e.g
                    Try
                        IO.File.Replace(sourcePath, destPath, backupDestPath)
                        Return OESuccess.Yes
                    Catch ex3 As Exception
                        ' The attributes are reset on the destination, not the source, because the
                        ' destination is the file that gets overwritten.
                        Try
                            IO.File.SetAttributes(destPath, FileAttributes.Normal)
                            IO.File.Replace(sourcePath, destPath, backupDestPath)
                            Return OESuccess.Yes
                        Catch ex4 As Exception
                            'Ignore Ex4
                        End Try
                    End Try
                Else
                    Try
                        IO.File.SetAttributes(destPath, FileAttributes.Normal)
                        IO.File.Replace(sourcePath, destPath, backupDestPath)
                        Return OESuccess.Yes
                    Catch ex3 As Exception
                        'Ignore Ex3
                    End Try
                End If
                OEBug.Capture(ex, showError, logError, "SourcePath:" & sourcePath & "DestPath:" & destPath & "BackupDestPath:" & backupDestPath)
                Return OESuccess.Err
            End Try
        End Function

        ''' <summary>
        ''' Copies by reading the whole source into memory and writing it out, and only when the
        ''' source exists and the destination does not. It takes no lock and does not log anything.
        ''' </summary>
        Public Shared Function CopyByReadWrite(ByVal sourcePath As String, ByVal destPath As String) As Boolean
            Try
                ' File here is this nested class, so these are the OESuccess-returning Exists
                ' calls, which log with default flags. An Err result for the destination also
                ' counts as "not present", and the copy goes ahead.
                If File.Exists(sourcePath) = OESuccess.Yes AndAlso File.Exists(destPath) <> OESuccess.Yes Then
                    Dim data As Byte() = IO.File.ReadAllBytes(sourcePath)
                    If data IsNot Nothing Then
                        IO.File.WriteAllBytes(destPath, data)
                        Return True
                    End If
                End If
            Catch ex As Exception
                'CopyByReadWrite only try solution ignore exception
            End Try
            Return False
        End Function

    End Class

    ''' <summary>
    ''' Holds an optional System.IO.FileInfo. Each member catches the NullReferenceException raised
    ''' when construction left it Nothing, so failures come back as Nothing, -1 or Err.
    ''' </summary>
    Friend NotInheritable Class FileInfo
        Private _FileInfo As System.IO.FileInfo
        Public Sub New(ByVal fileInfo As System.IO.FileInfo)
            _FileInfo = fileInfo
        End Sub

        ''' <summary>
        ''' If the path is rejected, the failure is logged and _FileInfo stays Nothing. The object
        ''' is still created, so callers must check IsValide before they rely on it.
        ''' </summary>
        Public Sub New(ByVal path As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True)
            Try
                _FileInfo = New System.IO.FileInfo(path)
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path:" & path)
            End Try
        End Sub

        ''' <summary>
        ''' Gives access to the inner object, which may be Nothing.
        ''' </summary>
        Friend Function GetIOFileInfo() As System.IO.FileInfo
            Return _FileInfo
        End Function

        ''' <summary>
        ''' Only checks that an inner object exists, not that the file does; Exists checks the file.
        ''' </summary>
        Friend Function IsValide() As OESuccess
            If _FileInfo IsNot Nothing Then
                Return OESuccess.Yes
            Else
                Return OESuccess.No
            End If
        End Function

        ''' <summary>
        ''' Unlike OEIO.File.Delete, there is no wait, no rename and no attribute-reset retry. A
        ''' read-only or locked file gives Err at once.
        ''' </summary>
        Friend Function Delete(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                SyncLock _LockThis
                    _FileInfo.Delete()
                    Return OESuccess.Yes
                End SyncLock
            Catch ex As System.IO.FileNotFoundException ' Ignore FileNotFoundException
                Return OESuccess.Yes
            Catch ex As System.IO.DirectoryNotFoundException ' Ignore DirectoryNotFoundException
                Return OESuccess.Yes
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return OESuccess.Err
            End Try
        End Function

        Friend Function Name(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As String
            Try
                Return _FileInfo.Name
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return Nothing
            End Try
        End Function

        Friend Function FullName(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As String
            Try
                Return _FileInfo.FullName
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' The value -1 marks failure, because a real length is never negative. A missing file
        ''' throws inside FileInfo.Length and also gives -1.
        ''' </summary>
        Friend Function Length(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As Long
            Try
                Return _FileInfo.Length
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return -1
            End Try
        End Function

        ''' <summary>
        ''' The copy fails if destPath already exists. Use the overload with overWrite to replace
        ''' it. The returned wrapper points at the new file.
        ''' </summary>
        Friend Function CopyTo(ByVal destPath As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As FileInfo
            Try
                SyncLock _LockThis
                    Dim fileInfo As New FileInfo(_FileInfo.CopyTo(destPath))
                    ' This guard returns Nothing if the wrapped result is Nothing.
                    If fileInfo.IsValide() <> OESuccess.Yes Then Return Nothing
                    Return fileInfo
                End SyncLock
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "DestPath:" & destPath)
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' The Boolean comes first so that this overload does not clash with the one above, whose
        ''' optional flags are also Booleans. Only the overWrite flag is passed on to CopyTo.
        ''' </summary>
        Friend Function CopyTo(ByVal overWrite As Boolean, ByVal destPath As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As FileInfo
            Try
                SyncLock _LockThis
                    Dim fileInfo As New FileInfo(_FileInfo.CopyTo(destPath, overWrite))
                    If fileInfo.IsValide() <> OESuccess.Yes Then Return Nothing
                    Return fileInfo
                End SyncLock
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "OverWrite:" & overWrite & "DestPath:" & destPath)
                Return Nothing
            End Try

        End Function

        Friend Function Extension(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As String
            Try
                Return _FileInfo.Extension
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Wraps the containing directory. The result is Nothing on failure, so the caller gets
        ''' either a valid wrapper or Nothing.
        ''' </summary>
        Friend Function Directory(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As DirectoryInfo
            Try
                Dim directoryInfo As New DirectoryInfo(_FileInfo.Directory)
                If directoryInfo.IsValide() <> OESuccess.Yes Then Return Nothing
                Return directoryInfo
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Changes the timestamp on disk under the shared lock. The context logged on failure holds
        ''' the requested date.
        ''' </summary>
        Friend Function SetLastWriteTime(ByVal newDate As DateTime, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                SyncLock _LockThis
                    _FileInfo.LastWriteTime = newDate
                    Return OESuccess.Yes
                End SyncLock
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "NewDate:" & newDate.ToString)
                Return OESuccess.Err
            End Try
        End Function

        ''' <summary>
        ''' System.IO.FileInfo reads the file's state on first access and keeps it, so this can show
        ''' an old value after another process writes to the file.
        ''' </summary>
        Friend Function LastWriteTime(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As DateTime
            Try
                Return _FileInfo.LastWriteTime
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return Nothing
            End Try
        End Function

        Friend Function CreationTime(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As DateTime
            Try
                Return _FileInfo.CreationTime
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return Nothing
            End Try
        End Function

        Friend Function SetCreationTime(ByVal newDate As DateTime, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                SyncLock _LockThis
                    _FileInfo.CreationTime = newDate
                    Return OESuccess.Yes
                End SyncLock
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "NewDate:" & newDate.ToString)
                Return OESuccess.Err
            End Try
        End Function

        ''' <summary>
        ''' System.IO.FileInfo.MoveTo points the wrapped object at destPath when it succeeds, so
        ''' later calls on this wrapper act on the moved file.
        ''' </summary>
        Friend Function MoveTo(ByVal destPath As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                SyncLock _LockThis
                    _FileInfo.MoveTo(destPath)
                    Return OESuccess.Yes
                End SyncLock
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "DestPath:" & destPath)
                Return OESuccess.Err
            End Try
        End Function
        ''' <summary>
        ''' Reads the Exists value of System.IO.FileInfo, which the framework caches and does not
        ''' refresh by itself. A wrapper created before the file appeared can still report No.
        ''' </summary>
        Friend Function Exists(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                If _FileInfo.Exists Then
                    Return OESuccess.Yes
                Else
                    Return OESuccess.No
                End If
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return OESuccess.Err
            End Try
        End Function

    End Class

    ''' <summary>
    ''' Static directory helpers. Only Delete and Move take the shared lock; the others are plain
    ''' wrappers that log and return Nothing or a default.
    ''' </summary>
    Friend NotInheritable Class Directory

        ''' <summary>
        ''' Returns Yes when the directory is removed or was already missing. Any other failure gets
        ''' exactly one retry, after an optional recursive clearing of the read-only attributes and
        ''' a 10 ms pause.
        ''' </summary>
        Friend Shared Function Delete(ByVal path As String, Optional ByVal recursive As Boolean = False, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                SyncLock _LockThis
                    IO.Directory.Delete(path, recursive)
                    Return OESuccess.Yes
                End SyncLock
            Catch ex As System.IO.DirectoryNotFoundException ' Ignore DirectoryNotFoundException
                Return OESuccess.Yes
            Catch ex As Exception
                Try
                    ' For a recursive delete refused by UnauthorizedAccessException,
                    ' zenleTro.Tools.File.RemoveReadOnlyAttributesRecursive is called on path
                    ' before retrying.
                    If recursive = True AndAlso TypeOf (ex) Is UnauthorizedAccessException Then
                        zenleTro.Tools.File.RemoveReadOnlyAttributesRecursive(path)
                    End If
                    ' The pause and the single retry also apply to failures other than access
                    ' errors, for example a non-empty directory when recursive is False, which
                    ' fails again and is logged.
                    Threading.Thread.Sleep(10)
                    IO.Directory.Delete(path, recursive)
                    Return OESuccess.Yes
                Catch ex2 As Exception
                    ' Unlike the file helpers, the retry's exception is the one logged, not the
                    ' first.
                    OEBug.Capture(ex2, showError, logError, "Path:" & path)
                    Return OESuccess.Err
                End Try
            End Try
        End Function

        ''' <summary>
        ''' Runs a single locked attempt with no retry. IO.Directory.Move fails if destPath already
        ''' exists.
        ''' </summary>
        Friend Shared Function Move(ByVal sourcePath As String, ByVal destPath As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                SyncLock _LockThis
                    IO.Directory.Move(sourcePath, destPath)
                    Return OESuccess.Yes
                End SyncLock
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "SourcePath:" & sourcePath & "DestPath:" & destPath)
                Return OESuccess.Err
            End Try
        End Function

        Friend Shared Function Exists(ByVal path As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                If IO.Directory.Exists(path) Then
                    Return OESuccess.Yes
                Else
                    Return OESuccess.No
                End If
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return OESuccess.Err
            End Try
        End Function

        ''' <summary>
        ''' Returns full paths of files that match searchPattern, from the top directory only. On
        ''' failure it returns Nothing, never an empty array.
        ''' </summary>
        Friend Shared Function GetFiles(ByVal path As String, Optional ByVal searchPattern As String = "*", Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As String()
            Try
                Return IO.Directory.GetFiles(path, searchPattern)
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path:" & path & "SearchPattern:" & searchPattern)
                Return Nothing
            End Try
        End Function


        ''' <summary>
        ''' A missing directory does not throw here. The framework returns its own fixed placeholder
        ''' date, so only invalid paths lead to the Nothing fallback.
        ''' </summary>
        Friend Shared Function GetLastWriteTime(ByVal path As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As Date
            Try
                Return IO.Directory.GetLastWriteTime(path)
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return Nothing
            End Try
        End Function

        Friend Shared Function GetCreationTime(ByVal path As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As Date
            Try
                Return IO.Directory.GetCreationTime(path)
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' For a root such as "C:\" there is no parent, and Nothing is returned without logging.
        ''' Only exceptions are logged.
        ''' </summary>
        Friend Shared Function GetParent(ByVal path As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As DirectoryInfo
            Try
                Dim ioDirectoryInfo As IO.DirectoryInfo = IO.Directory.GetParent(path)
                If ioDirectoryInfo Is Nothing Then Return Nothing
                Return New DirectoryInfo(ioDirectoryInfo)
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' IO.Directory.CreateDirectory creates every missing level and returns the existing
        ''' directory if it is already there. An existing directory therefore still gives a valid
        ''' wrapper.
        ''' </summary>
        Friend Shared Function CreateDirectory(ByVal path As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As DirectoryInfo
            Try
                Dim ioDirectoryInfo As IO.DirectoryInfo = IO.Directory.CreateDirectory(path)
                Return New DirectoryInfo(ioDirectoryInfo)
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return Nothing
            End Try
        End Function

    End Class

    ''' <summary>
    ''' Directory counterpart of the FileInfo wrapper. The inner object may be Nothing, and most
    ''' members turn the resulting exception into Nothing or Err.
    ''' </summary>
    Friend NotInheritable Class DirectoryInfo
        Private _DirectoryInfo As System.IO.DirectoryInfo
        ''' <summary>
        ''' This property has no Try block. Reading it with a Nothing inner object, or for a missing
        ''' directory, throws to the caller.
        ''' </summary>
        Public ReadOnly Property Attributes() As IO.FileAttributes
            Get
                Return _DirectoryInfo.Attributes
            End Get
        End Property


        Public Sub New(ByVal directoryInfo As System.IO.DirectoryInfo)
            _DirectoryInfo = directoryInfo
        End Sub

        ''' <summary>
        ''' If path is rejected, the error is logged and the wrapper stays invalid; IsValide then
        ''' returns No.
        ''' </summary>
        Public Sub New(ByVal path As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True)
            Try
                _DirectoryInfo = New System.IO.DirectoryInfo(path)
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path:" & path)
            End Try
        End Sub

        ''' <summary>
        ''' At a root, Parent is Nothing, so this returns a wrapper whose IsValide is No rather than
        ''' Nothing.
        ''' </summary>
        Friend Function Parent(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As DirectoryInfo
            Try
                Return New DirectoryInfo(_DirectoryInfo.Parent)
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return Nothing
            End Try
        End Function

        Friend Function IsValide() As OESuccess
            If _DirectoryInfo IsNot Nothing Then
                Return OESuccess.Yes
            Else
                Return OESuccess.No
            End If
        End Function

        ''' <summary>
        ''' Unlike OEIO.Directory.Delete, this makes no retry and does not clear read-only
        ''' attributes. A failure other than not-found gives Err at once.
        ''' </summary>
        Friend Function Delete(Optional ByVal recursive As Boolean = False, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                SyncLock _LockThis
                    _DirectoryInfo.Delete(recursive)
                    Return OESuccess.Yes
                End SyncLock
            Catch ex As System.IO.DirectoryNotFoundException ' Ignore DirectoryNotFoundException
                Return OESuccess.Yes
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return OESuccess.Err
            End Try
        End Function

        ''' <summary>
        ''' Deletes each file that matches the pattern through FileInfo.Delete, which logs each
        ''' failure itself with the default flags. A failed delete does not stop the loop.
        ''' </summary>
        Friend Function DeleteFiles(ByVal searchPattern As String, Optional ByVal searchOption As IO.SearchOption = IO.SearchOption.TopDirectoryOnly, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                ' If GetFiles returns Nothing, for example on an access error, the For Each throws
                ' a NullReferenceException, which the Catch below logs as Err.
                For Each file As FileInfo In Me.GetFiles(searchPattern, searchOption)
                    file.Delete()
                Next
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return OESuccess.Err
            End Try
        End Function

        Friend Function Exists(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                If _DirectoryInfo.Exists Then
                    Return OESuccess.Yes
                Else
                    Return OESuccess.No
                End If
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return OESuccess.Err
            End Try
        End Function


        ''' <summary>
        ''' Creating a directory that already exists succeeds, so Yes does not mean that a new
        ''' directory was made.
        ''' </summary>
        Friend Function Create(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                _DirectoryInfo.Create()
                Return OESuccess.Yes
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return OESuccess.Err
            End Try
        End Function

        Friend Function FullName(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As String
            Try
                Return _DirectoryInfo.FullName
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return Nothing
            End Try
        End Function

        Friend Function Name(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As String
            Try
                Return _DirectoryInfo.Name
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Wraps each System.IO.FileInfo that matches. Access and security failures give Nothing
        ''' without logging; other failures are logged.
        ''' </summary>
        Friend Function GetFiles(Optional ByVal searchPattern As String = "*", Optional ByVal searchOption As IO.SearchOption = IO.SearchOption.TopDirectoryOnly, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As FileInfo()
            Try
                Dim ioFileInfo As IO.FileInfo() = _DirectoryInfo.GetFiles(searchPattern, searchOption)
                ' For no matches the upper bound is -1, so Dim fileInfo(-1) makes a zero-length
                ' array and the loop is skipped: an empty result is an empty array, not Nothing.
                Dim fileInfo(ioFileInfo.GetUpperBound(0)) As FileInfo
                For i As Integer = 0 To ioFileInfo.GetUpperBound(0)
                    fileInfo(i) = New FileInfo(ioFileInfo(i))
                    ' A wrapper built around a non-Nothing FileInfo is always valid, so this guard
                    ' is only a safety check.
                    If fileInfo(i).IsValide() <> OESuccess.Yes Then
                        Return Nothing
                    End If
                Next
                Return fileInfo
            Catch ex As UnauthorizedAccessException
                Return Nothing
            Catch ex As Security.SecurityException
                Return Nothing
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path:" & _DirectoryInfo.FullName & " SearchPattern:" & searchPattern)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Same shape as GetFiles, but for subdirectories: Nothing on access or security errors,
        ''' and the other exceptions are logged with only the pattern as context.
        ''' </summary>
        Friend Function GetDirectories(Optional ByVal searchPattern As String = "*", Optional ByVal searchOption As IO.SearchOption = IO.SearchOption.TopDirectoryOnly, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As DirectoryInfo()
            Try
                Dim ioDirectoryInfo As IO.DirectoryInfo() = _DirectoryInfo.GetDirectories(searchPattern, searchOption)
                ' As in GetFiles, an upper bound of -1 for no matches gives an empty array.
                Dim directoryInfo(ioDirectoryInfo.GetUpperBound(0)) As DirectoryInfo
                For i As Integer = 0 To ioDirectoryInfo.GetUpperBound(0)
                    directoryInfo(i) = New DirectoryInfo(ioDirectoryInfo(i))
                    If directoryInfo(i).IsValide() <> OESuccess.Yes Then
                        Return Nothing
                    End If
                Next
                Return directoryInfo
            Catch ex As UnauthorizedAccessException
                Return Nothing
            Catch ex As Security.SecurityException
                Return Nothing
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "SearchPattern:" & searchPattern)
                Return Nothing
            End Try
        End Function

        Friend Function LastWriteTime(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As Date
            Try
                Return _DirectoryInfo.LastWriteTime
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' path is relative to this directory. Intermediate levels are created as needed, and an
        ''' existing subdirectory gives a valid wrapper.
        ''' </summary>
        Friend Function CreateSubdirectory(ByVal path As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As DirectoryInfo
            Try
                Dim ioDirectoryInfo As IO.DirectoryInfo = _DirectoryInfo.CreateSubdirectory(path)
                Return New DirectoryInfo(ioDirectoryInfo)
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return Nothing
            End Try
        End Function

        Friend Function CreationTime(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As DateTime
            Try
                Return _DirectoryInfo.CreationTime
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' On success the wrapped DirectoryInfo points at destPath, as in FileInfo.MoveTo.
        ''' </summary>
        Friend Function MoveTo(ByVal destPath As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                SyncLock _LockThis
                    _DirectoryInfo.MoveTo(destPath)
                    Return OESuccess.Yes
                End SyncLock
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "DestPath:" & destPath)
                Return OESuccess.Err
            End Try
        End Function

    End Class

    ''' <summary>
    ''' Thin wrappers over System.IO.Path. They take no lock, and an invalid argument gives a logged
    ''' failure and Nothing.
    ''' </summary>
    Friend NotInheritable Class Path

        ''' <summary>
        ''' Returns Nothing for a root such as "C:\", which Copy passes on to CreateDirectory when
        ''' it builds a missing destination directory.
        ''' </summary>
        Friend Shared Function GetDirectoryName(ByVal path As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As String
            Try
                Return IO.Path.GetDirectoryName(path)
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return Nothing
            End Try
        End Function

        Friend Shared Function GetFileNameWithoutExtension(ByVal path As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As String
            Try
                Return IO.Path.GetFileNameWithoutExtension(path)
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return Nothing
            End Try
        End Function

        Friend Shared Function GetTempPath(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As String
            Try
                Return IO.Path.GetTempPath()
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' IO.Path.GetTempFileName creates a zero-byte file on disk and returns its name, so the
        ''' caller owns that file and should delete it.
        ''' </summary>
        Friend Shared Function GetTempFileName(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As String
            Try
                Return IO.Path.GetTempFileName()
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return Nothing
            End Try
        End Function

        Friend Shared Function GetInvalidFileNameChars(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As Char()
            Try
                Return IO.Path.GetInvalidFileNameChars()
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return Nothing
            End Try
        End Function

        Friend Shared Function GetInvalidPathChars(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As Char()
            Try
                Return IO.Path.GetInvalidPathChars()
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return Nothing
            End Try
        End Function

        Friend Shared Function GetFileName(ByVal path As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As String
            Try
                Return IO.Path.GetFileName(path)
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return Nothing
            End Try
        End Function

        Friend Shared Function GetExtension(ByVal path As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As String
            Try
                Return IO.Path.GetExtension(path)
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns only a random name; unlike GetTempFileName, it creates no file.
        ''' </summary>
        Friend Shared Function GetRandomFileName(Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As String
            Try
                Return IO.Path.GetRandomFileName()
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' If path2 is rooted, IO.Path.Combine returns path2 and ignores path1.
        ''' </summary>
        Friend Shared Function Combine(ByVal path1 As String, ByVal path2 As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As String
            Try
                Return IO.Path.Combine(path1, path2)
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "Path1:" & path1 & " Path2:" & path2)
                Return Nothing
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Locked read helpers that log failures with no path context and return Nothing.
    ''' </summary>
    Friend NotInheritable Class StreamReader
        Public Shared Function ReadLines(ByVal path As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As List(Of String)
            Try
                SyncLock _LockThis
                    Dim myList As New List(Of String)
                    ' Copies the array into a List so that callers can add or remove lines. An
                    ' empty file gives an empty list, not Nothing.
                    myList.AddRange(IO.File.ReadAllLines(path))
                    Return myList
                End SyncLock
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                Return Nothing
            End Try
        End Function

        Public Shared Function ReadText(ByVal path As String, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As String
            Try
                SyncLock _LockThis
                    Return IO.File.ReadAllText(path)
                End SyncLock
            Catch ex As Exception
                OEBug.Capture(ex, showError, logError, "")
                ' Nothing marks failure, while an empty file gives String.Empty. This is the
                ' reverse of OEIO.File.ReadAllText, which returns String.Empty on failure.
                Return Nothing
            End Try
        End Function
    End Class

    Friend NotInheritable Class StreamWriter
        ''' <summary>
        ''' Writes or appends text through _WriteText. After a failure, both branches reset the
        ''' attributes and try again; the branch with the wait first waits until the file can be
        ''' opened.
        ''' </summary>
        Public Shared Function WriteText(ByVal path As String, ByVal content As String, Optional ByVal append As Boolean = False, Optional ByVal showError As Boolean = True, Optional ByVal logError As Boolean = True) As OESuccess
            Try
                SyncLock _LockThis
                    _WriteText(path, content, append)
                    Return OESuccess.Yes
                End SyncLock
            Catch ex As Exception
                ' A file that cannot be created at all, for example because its folder is missing,
                ' fails the wait. The Else retry then fails too, because SetAttributes throws on
                ' the missing file.
                If WaitForRetryFileLocked(path, FileAccess.Write) Then 'FileAccess.Write mean wait for lock release by Antivirus e.g
                    Try
                        IO.File.SetAttributes(path, FileAttributes.Normal)
                        _WriteText(path, content, append)
                        Return OESuccess.Yes
                    Catch ex3 As Exception
                        'Ignore Ex3
                    End Try
                Else
                    Try
                        IO.File.SetAttributes(path, FileAttributes.Normal)
                        _WriteText(path, content, append)
                        Return OESuccess.Yes
                    Catch ex4 As Exception
                        'Ignore Ex4
                    End Try
                End If
                ' Only the first exception is logged. Whichever retry failed, its exception is
                ' dropped.
                OEBug.Capture(ex, showError, logError, "Path:" & path)
                Return OESuccess.Err
            End Try
        End Function

        ''' <summary>
        ''' Opens the file to create it or check that it can be opened, then writes content with a
        ''' second stream. The order matters: a failure to open for read-write stops the method
        ''' before anything is written.
        ''' </summary>
        Private Shared Sub _WriteText(ByVal path As String, ByVal content As String, Optional ByVal append As Boolean = False)
            ' OpenOrCreate with ReadWrite creates a missing file and throws for a read-only one.
            ' That error sends WriteText into its attribute-reset retry.
            Using fs As New FileStream(path, System.IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite)
                fs.Close()
            End Using
            ' With append True the content goes at the end of the existing text. With False the
            ' file is truncated first. System.IO.StreamWriter writes UTF-8 without a byte order
            ' mark by default.
            Using sw As New System.IO.StreamWriter(path, append)
                sw.Write(content)
                sw.Close()
            End Using
        End Sub
    End Class

End Class
