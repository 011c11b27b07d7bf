Imports System.Text
Imports zenleTro.Tools
Imports zenleTro.Tools.Common

Namespace DB.DBSrc
    ''' <summary>
    ''' Database Connection
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Friend Class DBConn
        ' connection-Types enumeration
        Enum EnuType
            Local
            Server
        End Enum

        ' Private Fields
        Private _DBConnItems As Dictionary(Of EnuType, DBConnItem)
        Private _UploadedAfterModif As Boolean
        Private _GenerateAndPublish As Boolean

        ' Public Methods
        ''' <summary>
        ''' Write connections to PHP file and upload it if not already uploaded!
        ''' </summary>
        ''' <param name="targetPath">Target path to compare / sync changes</param>
        ''' <param name="fRelName">File relative path to root</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function OnUploadStart(Optional targetPath As String = Nothing, Optional fRelName As String = "WEFiles/Server/DB/sqllogin.php") As Boolean
            ' Publishes the connection file once per change. Returns False when there is no
            ' default connection, no file name or no local root.
            Dim conn = GlobalConfiguration.DBConnProject("Default")
            If conn Is Nothing Then
                Return False
            End If

            ' if again called, dont do it again
            If conn.UploadedAfterModif Then
                ' UploadedAfterModif stays True until UpdateConnectionsToPHP clears it, so
                ' repeated upload starts return True without rewriting the file.
                Return True
            End If

            ' check that a relative file name for the php file is set
            If String.IsNullOrEmpty(fRelName) Then
                Return False
            End If

            ' combine file-name with local root path and update php file local and server
            Dim lRootP As String = GlobalConfiguration.LocalRootPath
            If String.IsNullOrEmpty(lRootP) Then
                Return False
            End If
            ' _GenerateAndPublish, set below, lets WriteConnectionsToPHP create the file in a
            ' target path that lacks it. UploadedAfterModif is set only when CreateUpdateFile
            ' succeeds, so a failed attempt is repeated on the next call.
            Dim fPath As String = Path.CombinePath(lRootP, fRelName, "/"c)

            ' define values for PHP creation/update
            conn._GenerateAndPublish = True

            ' generate php code for local and server part and update file
            If File.CreateUpdateFile(fPath) Then
                ' set flag for uploading php file once
                conn.UploadedAfterModif = True
            End If
        End Function

        ''' <summary>
        ''' Rewrites the local file from the default connection, then clears UploadedAfterModif so
        ''' the next OnUploadStart publishes again. The flag is cleared whether or not the write
        ''' succeeded.
        ''' </summary>
        Public Shared Function UpdateConnectionsToPHP() As Boolean
            WriteConnectionsToPHP()
            Dim conn = GlobalConfiguration.DBConnProject("Default")
            If conn Is Nothing Then
                Return False
            End If
            conn.UploadedAfterModif = False
        End Function

        ''' <summary>
        ''' Returns True only after the file was written. The file must exist under the local root
        ''' even when a target path is given, because it serves as the template.
        ''' </summary>
        Public Shared Function WriteConnectionsToPHP(Optional targetPath As String = Nothing, Optional connection As DBConn = Nothing, Optional fRelName As String = "WEFiles/Server/DB/sqllogin.php")
            ' check input params
            If String.IsNullOrEmpty(fRelName) Then
                Return False
            End If
            ' Paths are joined by plain concatenation, so all separators become backslashes. For
            ' example, root "C:/Site" gives "C:\Site\WEFiles\Server\DB\sqllogin.php".
            fRelName = fRelName.Replace("/", "\")

            ' validate root path
            Dim rDir As String = GlobalConfiguration.LocalRootPath
            If String.IsNullOrEmpty(rDir) Then
                Return False
            End If
            rDir = rDir.Replace("/", "\")
            If Not rDir.EndsWith("\") Then
                rDir = rDir & "\"
            End If

            ' validate file existence
            Dim fName As String
            ' fName is the file read and fNameX the file written. Both are the local file unless a
            ' target path is given.
            fName = rDir & fRelName
            Dim fNameX As String = fName
            If OEIO.File.Exists(fName, True, True) <> OESuccess.Yes Then
                Return False
            End If

            ' administrate default parameters
            If connection Is Nothing Then
                connection = GlobalConfiguration.DBConnProject("Default")
            End If
            If connection Is Nothing Then
                Return False
            End If
            If Not String.IsNullOrEmpty(targetPath) Then
                ' combine path
                targetPath = targetPath.Replace("/", "\")
                If Not targetPath.EndsWith("\") Then
                    targetPath = targetPath & "\"
                End If
                fNameX = targetPath & fRelName

                ' check if it exists, if not copy and generate!
                If OEIO.File.Exists(fNameX, True, True) = OESuccess.Yes Then
                    ' If the target already has the file, it is read and rewritten there.
                    ' Otherwise the local file is read and the result goes to the target, which is
                    ' allowed only while _GenerateAndPublish is set.
                    fName = fNameX
                Else
                    If Not connection._GenerateAndPublish Then
                        Return False
                    End If
                End If
            End If

            ' ----------------------------
            ' GENERATE PHP FILE CODE
            ' ----------------------------
            ' validate connection information
            Dim connL As DBConnItem = connection.GetItem(EnuType.Local)
            Dim connS As DBConnItem = connection.GetItem(EnuType.Server)
            ' GetItem creates and stores a default item for a missing type. Nothing appears here
            ' only when SetItem stored Nothing.
            If connL Is Nothing And connS Is Nothing Then
                Return False
            End If

            ' get app config part in php file
            Dim lines() As String = _ReadCodeLines(fName)
            If lines Is Nothing Then
                Return False
            End If

            ' replace code part for server configuration part
            ' replace code part for local configuration part
            ' --------------------------------------------------
            If connS IsNot Nothing Then
                ' The online part is replaced first, then the local one. If either marker pair is
                ' missing or out of order, the method returns before writing, so the file is never
                ' partly updated.
                lines = _ReplacePHPCodePart(lines, "CONNECTION_ONLINE", connS.GeneratePHPCode)
                If lines Is Nothing Then
                    Return False
                End If
            End If
            If connL IsNot Nothing Then
                lines = _ReplacePHPCodePart(lines, "CONNECTION_LOCAL", connL.GeneratePHPCode)
                If lines Is Nothing Then
                    Return False
                End If
            End If

            ' write file
            If Not _WriteCodeLines(fNameX, lines) Then
                ' On failure _GenerateAndPublish stays set, so a later call may still create the
                ' file at the target path.
                Return False
            End If

            ' set flag, that publishing was successfull
            connection._GenerateAndPublish = False

            ' return success-state
            Return True
        End Function

        ' Private Methods
        Private Shared Function _ReadCodeLines(fnameSrc As String) As String()
            ' ---------------------------------
            ' Read Lines from php File
            ' ---------------------------------
            Try
                ' safety checks
                If String.IsNullOrEmpty(fnameSrc) Then
                    Return Nothing
                End If
                If OEIO.File.Exists(fnameSrc, True, True) <> OESuccess.Yes Then
                    Return Nothing
                End If

                ' read lines
                Dim uft8 As New UTF8Encoding(False)
                ' Any exception is captured and yields Nothing, the same result as a missing file.
                Dim lines() As String = OEIO.File.ReadAllLines(fnameSrc, uft8)
                Return lines
            Catch ex As Exception
                OEBug.Capture(ex, False, False, "")
            End Try
            Return Nothing
        End Function

        Private Shared Function _WriteCodeLines(fnameDest As String, lines() As String) As Boolean
            ' ---------------------------------
            ' Write Lines to php File
            ' ---------------------------------
            Try
                ' safety checks
                If String.IsNullOrEmpty(fnameDest) Then
                    Return False
                End If

                ' check parent dir
                Dim parentDir = Path.GetParentDirectory(fnameDest)

                ' create if it doesnt exists
                If OEIO.Directory.Exists(parentDir, True, True) <> OESuccess.Yes Then
                    ' The destination may be a target path whose folders do not exist yet.
                    OEIO.Directory.CreateDirectory(parentDir, True, True)
                End If

                ' write lines
                Dim uft8 As New UTF8Encoding(False)
                ' UTF-8 without a byte order mark, so no bytes precede the opening PHP tag.
                Dim res As Boolean = (OEIO.File.WriteAllLines(fnameDest, lines, uft8, True, True) = OESuccess.Yes)
                Return res
            Catch ex As Exception
                OEBug.Capture(ex, False, False, "")
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Keeps both marker lines and collapses all lines between them into one element holding
        ''' code. For example, [a, START, x, y, END, b] becomes [a, START, code, END, b]. Only the
        ''' first block is replaced, and later lines are copied unchanged.
        ''' </summary>
        Private Shared Function _ReplacePHPCodePart(lines() As String, tagName As String, code As String) As String()
            Try
                ' safety checks
                If lines Is Nothing OrElse lines.Length < 1 OrElse String.IsNullOrEmpty(tagName) Then
                    Return Nothing
                End If

                ' create target lines
                Dim outLines(lines.Length - 1 + 1) As String           ' array adds 1 line
                ' At most one element is written per input line, so the output never outgrows the
                ' array. ReDim below trims it to ccDest+1 entries.
                Dim ccDest As Integer = -1                          ' current line index in target array

                ' update conn-auth part of file
                Dim isConnPart As Boolean = False
                Dim idxStart As Integer = -1
                Dim idxEnd As Integer = -1

                ' enumerate through source lines and replace this part
                For i As Integer = 0 To lines.Length - 1
                    ' Contains is used, so a marker may share its line with other text. That line
                    ' is copied whole.
                    If lines(i).Contains("/*__" & tagName & "_START*/") Then
                        idxStart = i
                    ElseIf lines(i).Contains("/*__" & tagName & "_END*/") Then
                        idxEnd = i
                    ElseIf idxStart >= 0 And idxEnd < 0 Then
                        ' lines behind start tag until before end tag have to be removed "from now on"
                        If isConnPart Then
                            ' Only the first line inside the block is replaced by code. The
                            ' remaining lines up to the end marker are dropped.
                            Continue For
                        End If

                        ' we initially update that part with given code
                        ccDest += 1
                        ' When the end marker directly follows the start marker, no line lies
                        ' between them and this branch is not reached.
                        outLines(ccDest) = code
                        isConnPart = True

                        ' continue with NEXT one ( might be end-token!)
                        Continue For
                    End If

                    ' continue with next line of code content
                    ccDest += 1
                    outLines(ccDest) = lines(i)
                Next i

                ' safety checks again
                If idxStart < 0 Or idxEnd <= idxStart Or ccDest < 0 Then
                    ' A missing start, a missing end, an end before the start, or an empty result
                    ' all give Nothing, and callers then abort.
                    Return Nothing
                End If

                ' cut array
                ReDim Preserve outLines(ccDest)

                ' return new array
                Return outLines
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try
            Return Nothing
        End Function

        ' Internal Methods
        Friend Function GetItem(type As EnuType) As DBConnItem
            ' check params
            Dim res As DBConnItem = Nothing
            ' Reading an absent type adds a new default item, so GetItem changes the dictionary.
            If Not DBConnItems.TryGetValue(type, res) Then
                res = New DBConnItem
                DBConnItems.Add(type, res)
            End If
            Return res
        End Function

        Friend Sub SetItem(type As EnuType, connItem As DBConnItem)
            ' check params
            If DBConnItems.ContainsKey(type) Then
                ' A Nothing connItem is stored as given, and GetItem then returns Nothing for that
                ' type.
                DBConnItems(type) = connItem
            Else
                DBConnItems.Add(type, connItem)
            End If
        End Sub

        ' Public Properties
        Public Property UploadedAfterModif As Boolean
            Get
                Return _UploadedAfterModif
            End Get
            Set(value As Boolean)
                _UploadedAfterModif = value
            End Set
        End Property

        ' Private Properties
        ''' <summary>
        ''' Access to the different items
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private ReadOnly Property DBConnItems As Dictionary(Of EnuType, DBConnItem)
            Get
                ' Created on first access, so the field may be Nothing before any item is used.
                If _DBConnItems Is Nothing Then
                    _DBConnItems = New Dictionary(Of EnuType, DBConnItem)
                End If
                Return _DBConnItems
            End Get
        End Property

    End Class

End Namespace
