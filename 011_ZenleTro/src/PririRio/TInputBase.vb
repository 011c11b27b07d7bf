' Provides the base for transformation inputs: cached text data or a list of project-relative
' files, optionally stored as a row of the SQLite "data" table keyed by Serial. A subclass fills
' in UpdateDataOrFiles with SetData or AddFileByAbsPath, and callers read the results through
' GetUpdatedData or GetUpdatedFiles_*. Those readers call UpdateIfTime, which first links the
' object to its stored row through InitFromDBOnce and IsAlreadyInDB. It refreshes when the
' interval has passed or a refresh was forced, then writes the new timestamp back. The age of the
' data comes from _Time or from file write times. The static helpers edit the Time column directly
' by serial, outside any instance.
Namespace PririRio

    ''' <summary>
    '''  This is the base class of all in-memory inputs for OE-Guideline
    ''' </summary>
    ''' <remarks>
    ''' <para>See TInputLocalDB for inputs that are stored on HDD using SQLite</para>
    ''' <para>TInput stands for "Transformation Input" : any input used at the beginning of an OE-Guideline transformation</para>
    ''' <para></para>
    ''' </remarks>
    <Serializable()>
    Public MustInherit Class TInputBase

#Region "Update management"
        ''' <summary>
        ''' Implemented by each subclass to rebuild Data or Files. Returning False leaves the force
        ''' flag and the stored time unchanged, so the next call tries again.
        ''' </summary>
        Protected MustOverride Function UpdateDataOrFiles() As Boolean

        ''' <summary>
        ''' A forced refresh or an interval below one minute always needs an update. Otherwise
        ''' seconds since the last update are compared with the interval in seconds. For example, an
        ''' interval of 60 gives 3600, so an age of 4000 seconds needs an update.
        ''' </summary>
        Public Function IsNeedUpdate() As Boolean
            If (_ForceUpdateNextTime = True) Then
                Return True
            ElseIf UpdateInterval_Minutes < 1 Then
                Return True
            Else
                Return (Tools.Various.TimestampFromDate(Date.Now) - TimeLastUpdate_TS()) > UpdateInterval_Minutes * 60
            End If
        End Function

        Public Function IsDataOrFilesPresent() As Boolean
            Return Not String.IsNullOrEmpty(Data) OrElse
                IsFiles
        End Function

        Public Function IsLastUpdateOk() As Boolean
            Return _LastUpdateOk
        End Function

        ''' <summary>
        ''' Order matters: the stored row is loaded before the age check, so the check uses the
        ''' persisted time. After a successful refresh, an input stored in the database gets the
        ''' current time and is written back. Otherwise _Time becomes 0, so file dates decide the
        ''' age. Returns False only when the refresh itself failed.
        ''' </summary>
        Public Function UpdateIfTime(sqlCommand As SQLite.SQLiteCommand) As Boolean
            InitFromDBOnce(sqlCommand)
            If IsNeedUpdate() Then
                _LastUpdateOk = UpdateDataOrFiles()
                If (Not _LastUpdateOk) Then
                    Return False
                End If
                _ForceUpdateNextTime = False
                If (Me.IsDB AndAlso sqlCommand IsNot Nothing) Then
                    SetTimeToNow()
                    WriteToDB(sqlCommand)
                Else
                    _Time = 0
                End If
            End If
            Return True
        End Function

        Public Function GetUpdatedData(sqlCommand As SQLite.SQLiteCommand) As String
            UpdateIfTime(sqlCommand)
            Return Data
        End Function

        ''' <summary>
        ''' Get a list of reliative paths of updated files
        ''' </summary>
        ''' <param name="sqlCommand"></param>
        ''' <returns></returns>
        Public Function GetUpdatedFiles_RelPaths(sqlCommand As SQLite.SQLiteCommand) As List(Of String)
            ' Files(False) is the live internal list, so clearing it empties the input's own file
            ' list, not a copy.
            If (Not UpdateIfTime(sqlCommand)) Then
                'if update failed, clear file list to avoid obsolescence or wrong path (if project files were updated)
                Files(False).Clear()
            End If
            Return Files(False)
        End Function

        ''' <summary>
        ''' Get a list of absolute paths of updated files
        ''' </summary>
        ''' <param name="sqlCommand"></param>
        ''' <returns></returns>
        Public Function GetUpdatedFiles_AbsPaths(sqlCommand As SQLite.SQLiteCommand) As List(Of String)
            ' When there are no files, the empty internal list itself is returned. Otherwise a new
            ' list of absolute paths is built.
            If (GetUpdatedFiles_RelPaths(sqlCommand).Count < 1) Then
                Return Files(False) 'or empty if failed
            Else
                Return Files(True)
            End If
        End Function

        ''' <summary>
        ''' Update the project physical path for generating absolute file path, after creation of inputs
        ''' </summary>
        ''' <param name="projPath"></param>
        Sub UpdatePath(projPath As String)
            _ProjectPath = projPath
        End Sub

        ''' <summary>
        ''' Zeroes the in-memory time and forces the next UpdateIfTime to refresh. With a command,
        ''' it also writes the Time column to the database. That write inserts a full row if the
        ''' serial is not stored yet.
        ''' </summary>
        Public Sub SetNeedUpdate(Optional sqlCommand_ResetTimeInDB As SQLite.SQLiteCommand = Nothing)
            _Time = 0
            _ForceUpdateNextTime = True
            If (sqlCommand_ResetTimeInDB IsNot Nothing) Then
                WriteToDB(sqlCommand_ResetTimeInDB, True, EnuWriteMode.TimeOnly)
            End If
        End Sub

#Region "UpdateInterval Property"
        Public Property UpdateInterval_Minutes As Integer
            Get
                Return _UpdateIntervalMn
            End Get
            Set(value As Integer)
                _UpdateIntervalMn = value
            End Set
        End Property

        ''' <summary>
        ''' Converts to minutes. For example, 3 hours becomes 180.
        ''' </summary>
        Public WriteOnly Property UpdateInterval_Hours As Integer
            Set(value As Integer)
                UpdateInterval_Minutes = value * 60
            End Set
        End Property

        Public WriteOnly Property UpdateInterval_Days As Integer
            Set(value As Integer)
                UpdateInterval_Minutes = value * 24 * 60
            End Set
        End Property

        Public WriteOnly Property UpdateInterval_Weeks As Integer
            Set(value As Integer)
                ' Goes through days. For example, 2 weeks gives 14 days, which gives 20160
                ' minutes.
                UpdateInterval_Days = value * 7
            End Set
        End Property
#End Region

#End Region

        ' * * * UPDATE ATTRIBUTES * * * 
        Public Const DBTableName As String = "data"

        ''' <summary>
        ''' Root used to make and resolve project-relative file paths. It may be empty, for example
        ''' in TInputDB.
        ''' </summary>
        Dim _ProjectPath As String = ""

        ''' <summary>
        ''' Set by SetIsDB, by a successful write, or by loading a row. IsDB also reports True
        ''' whenever Data is not empty.
        ''' </summary>
        Dim _UseDB As Boolean

        Dim _UpdateIntervalMn As Integer

        Dim _LastUpdateOk As Boolean

        ''' <summary>
        ''' Set by SetNeedUpdate and cleared only after a successful refresh.
        ''' </summary>
        Dim _ForceUpdateNextTime As Boolean

#Region "DB String"

#Region "Variables"
        ''' <summary>
        ''' The row ID is not serialized. A deserialized input starts with ID 0 and looks its row up
        ''' again by Serial.
        ''' </summary>
        <NonSerialized>
        Dim _ID As Integer

        Dim _Serial As String

        Dim _Data As String

        ''' <summary>
        ''' A Unix-style timestamp of the last update. Zero means no stored time. The value 1 is
        ''' written by ResetTimeInDB.
        ''' </summary>
        Dim _Time As Long

        Dim _Version As Integer

        Dim _Xtra As String
#End Region

        ''' <summary>
        ''' Subclasses store refreshed text here. By default the update time is stamped as well.
        ''' </summary>
        Protected Sub SetData(data As String, Optional setTime As Boolean = True)
            _Data = data
            If (setTime) Then
                SetTimeToNow()
            End If
        End Sub

        ''' <summary>
        ''' Add file relative path to update files list
        ''' </summary>
        ''' <param name="absPath"></param>
        Protected Sub AddFileByAbsPath(absPath As String)
            ' Only the project root has its backslashes turned into forward slashes before its
            ' length is measured. absPath is expected to start with that root already written with
            ' forward slashes. For example, root "C:\p" becomes "C:/p/", and "C:/p/img/a.png" is
            ' added as "img/a.png".
            If (Not String.IsNullOrEmpty(_ProjectPath)) Then
                Dim proj As String = _ProjectPath.Replace("\", "/")
                If (Not proj.EndsWith("/")) Then
                    proj &= "/"
                End If

                ' A path no longer than the root has no relative part, so it is skipped.
                If (absPath.Length > proj.Length) Then
                    Files(False).Add(absPath.Substring(proj.Length))
                End If
            End If
        End Sub

        Protected Sub New(projPath As String, serial As String)
            UpdatePath(projPath)
            _Serial = serial
        End Sub

        ''' <summary>
        ''' Builds an input straight from a data reader positioned on a row, which also marks it as
        ''' stored in the database.
        ''' </summary>
        Protected Sub New(projPath As String, objReader As SQLite.SQLiteDataReader)
            UpdatePath(projPath)
            InitFromObjReader(objReader)
        End Sub

#Region "With Typed Proterties"
        Public ReadOnly Property Serial As String
            Get
                Return _Serial
            End Get
        End Property

        ''' <summary>
        ''' Return date based on Files updates or _Time. It take the most recent one.
        ''' </summary>
        ''' <returns></returns>
        Public Function TimeLastUpdate() As Date
            ' Starts from Date.MinValue, so an input with no files and no time reports the
            ' earliest possible date.
            Dim filesUpdate As Date = Date.MinValue
            If (Files(False).Count > 0) Then
                filesUpdate = TimeFromFiles()
            End If

            ' A nonzero Long converts to True, so this block runs only when a time is set. The
            ' stored time wins when it is newer than the file date. When it equals 1, the reset
            ' marker wins over any file date.
            If (_Time) Then
                Dim DBUpdate As Date = Tools.Various.TimestampToDate(_Time)
                If (DBUpdate > filesUpdate Or _Time = 1) Then
                    filesUpdate = DBUpdate
                End If
            End If
            Return filesUpdate
        End Function

        Public Function TimeLastUpdate_TS() As Long
            Return Tools.Various.TimestampFromDate(TimeLastUpdate)
        End Function

        ''' <summary>
        ''' Any difference counts as an update, including a time that went backwards after a reset.
        ''' </summary>
        Public Function IsUpdatedSince(oldTime As Date) As Boolean
            Return TimeLastUpdate() <> oldTime
        End Function

        ''' <summary>
        ''' if DB is used or Data is initialized
        ''' </summary>
        ''' <returns></returns>
        Public ReadOnly Property IsDB As Boolean
            Get
                Return _UseDB Or Not String.IsNullOrEmpty(Data)
            End Get
        End Property

        ''' <summary>
        ''' Set if DB is used
        ''' </summary>
        Protected Sub SetIsDB(Optional isDB As Boolean = True)
            _UseDB = isDB
        End Sub

        Public ReadOnly Property IsFiles As Boolean
            Get
                Return (Files(False).Count > 0)
            End Get
        End Property
#End Region

        Private Function TimeFromFiles() As Date
            Dim absPath As String
            ' Returns the write time of the first listed file that exists, in list order, not the
            ' newest one. If none exist it returns Nothing, which is Date.MinValue.
            For Each file In Files(False)
                absPath = Tools.Path.CombinePath(_ProjectPath, file, "/"c)
                Dim fiHtm As New OEIO.FileInfo(absPath, True, True)
                If (fiHtm.Exists(True, True) = OESuccess.Yes) Then
                    Return fiHtm.LastWriteTime(True, True)
                End If
            Next
            Return Nothing
        End Function

        Protected Sub SetTimeToNow()
            TimestampOfUpdate = Tools.Various.TimestampFromDate(Date.Now)
        End Sub

#Region "Containt default implementation"
        Protected ReadOnly Property ID As Integer
            Get
                Return _ID
            End Get
        End Property

        ''' <summary>
        ''' getter only
        ''' </summary>
        ''' <returns></returns>
        Public ReadOnly Property Data As String
            Get
                Return _Data
            End Get
        End Property

        Protected Property TimestampOfUpdate As Long
            Get
                Return _Time
            End Get
            Set(value As Long)
                _Time = value
            End Set
        End Property

        Protected Property Version As Integer
            Get
                Return _Version
            End Get
            Set(value As Integer)
                _Version = value
            End Set
        End Property

        Protected Property Xtra As String
            Get
                Return _Xtra
            End Get
            Set(value As String)
                _Xtra = value
            End Set
        End Property


        Dim _Files As List(Of String)

        ''' <summary>
        ''' Access to list of updateable files, relative path okay, project path added if addProjectPath=True
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Files(Optional addProjectPath As Boolean = False) As List(Of String)
            Get
                If (_Files Is Nothing) Then
                    _Files = New List(Of String)
                End If
                If (Not addProjectPath) Then
                    Return _Files
                Else
                    Dim filesFullPath As New List(Of String)
                    For Each file As String In _Files
                        filesFullPath.Add(Tools.Path.CombinePath(_ProjectPath, file, "/"c))
                    Next
                    Return filesFullPath
                End If
            End Get
            Set(value As List(Of String))
                _Files = value
            End Set
        End Property

        ''' <summary>
        ''' Return potential Input.ID from DB
        ''' </summary>
        ''' <param name="sqlCommand"></param>
        ''' <returns></returns>
        Public Function InitFromDBOnce(sqlCommand As SQLite.SQLiteCommand) As Integer
            Return IsAlreadyInDB(sqlCommand)
        End Function

        ''' <summary>
        ''' Return input.ID if input.Serial is already stored in Input.DB (or correct early stored ID)
        ''' </summary>
        ''' <param name="sqlCommand"></param>
        ''' <returns></returns>
        Public Function IsAlreadyInDB(sqlCommand As SQLite.SQLiteCommand) As Integer
            ' A cached ID is returned without a query. Otherwise the row is found by serial, and a
            ' missing row resets _ID to 0.
            If (ID > 0) Then
                Return ID
            ElseIf (String.IsNullOrEmpty(Serial) OrElse sqlCommand Is Nothing) Then
                Return 0
            Else
                If (Not ReadFromDB(sqlCommand)) Then
                    _ID = 0
                    Return 0
                Else
                    Return _ID
                End If
            End If
        End Function

        ''' <summary>
        ''' Init data/files from DB
        ''' </summary>
        ''' <param name="sqlCommand"></param>
        ''' <param name="useID"></param>
        ''' <returns></returns>
        Public Function ReadFromDB(sqlCommand As SQLite.SQLiteCommand, Optional useID As Boolean = True) As Boolean
            ' Returns False without a query for an input not marked as stored and with empty Data.
            ' A match overwrites every field from the row, including Data and Time.
            If (String.IsNullOrEmpty(Serial) OrElse sqlCommand Is Nothing) Then
                Return False
            ElseIf (Not IsDB) Then
                Return False
            Else
                'Query
                sqlCommand.Parameters.Clear()
                sqlCommand.Parameters.AddWithValue("@Serial", Serial)
                sqlCommand.Parameters.AddWithValue("@ID", _ID)
                ' Queries by ID only when one is known and useID is True. Otherwise it queries by
                ' Serial.
                If (_ID > 0 And useID) Then
                    sqlCommand.CommandText = $"SELECT * FROM {DBTableName} WHERE ID=@ID;"
                Else
                    sqlCommand.CommandText = $"SELECT * FROM {DBTableName} WHERE Serial=@Serial;"
                End If
                Dim ObjReader As SQLite.SQLiteDataReader = sqlCommand.ExecuteReader()

                Dim ReaderHasData As Boolean = ObjReader.Read()
                If (ReaderHasData) Then
                    InitFromObjReader(ObjReader)
                End If

                'Close
                ObjReader.Close()

                Return ReaderHasData
            End If
        End Function

        ''' <summary>
        ''' Normal is an alias of All. TimeOnly writes just the Time column of an existing row.
        ''' </summary>
        Enum EnuWriteMode
            All = 0
            ''' <summary>The usual write: the same as All.</summary>
            Normal = All
            TimeOnly = 1
        End Enum

        ''' <summary>
        ''' Add or update Input in DB, return False if failed
        ''' </summary>
        ''' <param name="sqlCommand"></param>
        ''' <param name="trustStoredID">act as input.ID is stored in DB (else check if exist in DB)</param>
        ''' <returns></returns>
        Public Function WriteToDB(sqlCommand As SQLite.SQLiteCommand, Optional trustStoredID As Boolean = True, Optional mode As EnuWriteMode = EnuWriteMode.All) As Boolean
            ' A missing serial or command returns False without writing. Nothing in Data is stored
            ' as an empty string.
            If (String.IsNullOrEmpty(Serial) OrElse sqlCommand Is Nothing) Then
                Return False
            Else
                If (Data Is Nothing) Then
                    _Data = ""
                End If
                ' The stored row is looked up first, so an existing serial gets an UPDATE instead
                ' of a second INSERT row.
                If (Not trustStoredID OrElse _ID = 0) Then
                    _ID = InitFromDBOnce(sqlCommand)
                End If

                Try
                    If (ID > 0) Then
                        SQLUpdate(sqlCommand, mode)
                    Else
                        SQLInsert(sqlCommand)
                    End If
                    _UseDB = True
                Catch ex As Exception
                    Return False
                End Try
                Return True
            End If
        End Function

        Private Sub AddCommonParam(sqlCommand As SQLite.SQLiteCommand)
            sqlCommand.Parameters.AddWithValue("@Serial", Serial)
            sqlCommand.Parameters.AddWithValue("@Data", Data)
            sqlCommand.Parameters.AddWithValue("@Time", TimestampOfUpdate)
            sqlCommand.Parameters.AddWithValue("@Version", Version)
            sqlCommand.Parameters.AddWithValue("@Xtra", Xtra)
        End Sub

        Protected Sub SQLInsert(sqlCommand As SQLite.SQLiteCommand)
            sqlCommand.Parameters.Clear()
            AddCommonParam(sqlCommand)
            ' The second statement returns the new row's ID in the same call, so the input can use
            ' it for later updates.
            sqlCommand.CommandText = $"INSERT INTO {DBTableName} (Serial,Data,Time,Version,Xtra) VALUES (" &
                                        "@Serial,@Data,@Time,@Version,@Xtra);SELECT last_insert_rowid();"
            _ID = CInt(sqlCommand.ExecuteScalar)
        End Sub

        Protected Sub SQLUpdate(sqlCommand As SQLite.SQLiteCommand, Optional mode As EnuWriteMode = EnuWriteMode.All)
            sqlCommand.Parameters.Clear()
            AddCommonParam(sqlCommand)
            sqlCommand.Parameters.AddWithValue("@ID", ID)

            ' In TimeOnly mode the other bound parameters stay unused, and only Time changes.
            If (mode = EnuWriteMode.TimeOnly) Then
                sqlCommand.CommandText = $"UPDATE {DBTableName} SET Time=@Time WHERE ID=@ID;"
            Else
                sqlCommand.CommandText = $"UPDATE {DBTableName} SET Serial=@Serial, Data=@Data, Time=@Time, Version=@Version, Xtra=@Xtra WHERE ID=@ID;"
            End If
            sqlCommand.ExecuteNonQuery()
        End Sub

        ''' <summary>
        ''' Sets Time to 1 for every row with this serial, which marks it as reset for
        ''' TimeLastUpdate. On a first failure it waits two seconds and retries once. A second
        ''' failure is reported through OEBug.Capture.
        ''' </summary>
        Public Shared Sub ResetTimeInDB(serial As String, sqlCommand As SQLite.SQLiteCommand, Optional repeatAfterWait As Boolean = False)
            Try
                If (sqlCommand Is Nothing OrElse String.IsNullOrEmpty(serial)) Then
                    Exit Sub
                Else
                    sqlCommand.Parameters.Clear()
                    sqlCommand.Parameters.AddWithValue("@Serial", serial)
                    sqlCommand.CommandText = "UPDATE data SET Time=1 WHERE Serial=@Serial;"
                    sqlCommand.ExecuteNonQuery()
                End If
            Catch ex As Exception
                If (Not repeatAfterWait) Then
                    Threading.Thread.Sleep(2000)
                    ResetTimeInDB(serial, sqlCommand, True)
                Else
                    OEBug.Capture(ex, True, True, "")
                End If
            End Try
        End Sub

        Public Shared Sub SetTimeInDB(serial As String, time As Long, sqlCommand As SQLite.SQLiteCommand)
            If (Not sqlCommand Is Nothing AndAlso Not String.IsNullOrEmpty(serial)) Then
                sqlCommand.Parameters.Clear()
                sqlCommand.Parameters.AddWithValue("@Serial", serial)
                ' The time is placed into the SQL text as its number string. Errors here are
                ' passed on to the caller.
                sqlCommand.CommandText = "UPDATE data SET Time=" & time.ToString & " WHERE Serial=@Serial;"
                sqlCommand.ExecuteNonQuery()
            End If
        End Sub

        ''' <summary>
        ''' Returns 0 when the command or serial is missing, when no row matches, or when the query
        ''' fails.
        ''' </summary>
        Public Shared Function GetTimeInDB(serial As String, sqlCommand As SQLite.SQLiteCommand) As Long
            Try
                If (sqlCommand Is Nothing OrElse String.IsNullOrEmpty(serial)) Then
                    Exit Function
                Else
                    sqlCommand.Parameters.Clear()
                    sqlCommand.Parameters.AddWithValue("@Serial", serial)
                    sqlCommand.CommandText = "SELECT Time FROM data WHERE Serial=@Serial;"
                    Return CLng(sqlCommand.ExecuteScalar)
                End If
            Catch ex As Exception
                Return 0
            End Try
        End Function

#End Region
#End Region

#Region "FromDB"
        Private Sub InitFromObjReader(objReader As SQLite.SQLiteDataReader)
            ' Loading any row marks the input as stored, whatever its Data holds.
            _UseDB = True
            _ID = CInt(objReader("ID"))
            _Serial = CStr(objReader("Serial"))
            _Data = CStr(objReader("Data"))
            _Time = CLng(objReader("Time"))
            _Version = CInt(objReader("Version"))
            ' Xtra is the only column checked for DBNull. The other columns are converted
            ' directly.
            If (TypeOf objReader("Xtra") Is DBNull) Then
                _Xtra = Nothing
            Else
                _Xtra = CStr(objReader("Xtra"))
            End If
        End Sub
#End Region


    End Class

    <Serializable()>
    Public MustInherit Class TInputDB
        Inherits TInputBase

        ''' <summary>
        ''' Creates an input that is always stored in the database and has no project root. When a
        ''' command is given and the serial has no row yet, a row with empty data and the current
        ''' time is inserted at once.
        ''' </summary>
        Sub New(serial As String, Optional sqlCommandToInitImmediately As SQLite.SQLiteCommand = Nothing)
            MyBase.New("", serial)
            SetIsDB()
            If (sqlCommandToInitImmediately IsNot Nothing) Then
                If (InitFromDBOnce(sqlCommandToInitImmediately) < 1) Then
                    SetData("")
                    WriteToDB(sqlCommandToInitImmediately)
                End If
            End If
        End Sub

    End Class

End Namespace
