' Stores pages, results and result items in a local SQLite file under the given root, and creates
' or upgrades its schema from a text script. DBResults owns one connection and one command, and
' OpenConn must run before CreateOrUpdate or any row method because every call reuses that single
' command. TPage, TResult and TResultItem each map one table. Their SQL methods clear the
' command's parameters, bind their own fields, set the command text and run it. Their reader
' constructors rebuild an object from a result row. Objects not yet inserted keep ID -1 until
' SQLInsert stores the new rowid.
Imports System.IO
Imports System.Data.Common
Imports System.Data.SQLite
Imports System.Text.RegularExpressions
Imports System.ComponentModel


Namespace PririRio
Public Class DBResults
    Implements IDisposable


    ''' <summary>
    ''' The one connection and the command that every query here reuses; OpenConn replaces both and
    ''' Dispose releases them.
    ''' </summary>
    Dim _SqlConn As SQLiteConnection
    Dim _SqlCommand As SQLiteCommand
    Dim _LocalRootPath As String
    ''' <summary>
    ''' True when the database file was absent at construction, which makes CreateOrUpdate run the
    ''' script without querying the version table; it is cleared once the script has run.
    ''' </summary>
    Dim _NewDB As Boolean
    Const Version As Integer = 1
    ''' <summary>
    ''' Both relative paths are combined with the root passed to the constructor, so the update
    ''' script sits next to the database file.
    ''' </summary>
    Const DBPath = "Common/GL/Results.db"
    Const DBUpdatePath = "Common/GL/Results.update"
    Dim _FullDBPath As String
    Dim _FullDBUpdatePath As String

    Public Sub New(localRootPath As String)
        _LocalRootPath = localRootPath
        _FullDBPath = Path.Combine(localRootPath, DBPath)
        _FullDBUpdatePath = Path.Combine(localRootPath, DBUpdatePath)

        ' Checked here, before OpenConn can create an empty file, so a missing database is still
        ' treated as new.
        If Not File.Exists(_FullDBPath) Then _NewDB = True

    End Sub

    ''' <summary>
    ''' Closes, then disposes the connection and command, and clears the paths. Reusing the instance
    ''' afterwards would pass a Nothing root to Path.Combine in OpenConn, which throws, so a new
    ''' instance is needed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseConn()
        If _SqlConn IsNot Nothing Then _SqlConn.Dispose()
        If _SqlCommand IsNot Nothing Then _SqlCommand.Dispose()
        _SqlConn = Nothing
        _SqlCommand = Nothing
        _LocalRootPath = Nothing
        _NewDB = False
        _FullDBPath = Nothing
        _FullDBUpdatePath = Nothing
    End Sub

    Sub OpenConn()
        ' Any earlier connection is closed first so reopening never leaves two open; the old
        ' command object is simply replaced below.
        CloseConn()
        Dim FullSQLPath = Path.Combine(_LocalRootPath, DBPath)
        Dim ConnBuilder As New SQLiteConnectionStringBuilder
        ' With FailIfMissing off, SQLite creates an empty database file when none exists, which
        ' CreateOrUpdate then fills from the update script.
        ConnBuilder.FailIfMissing = False
        ConnBuilder.DataSource = FullSQLPath
        ConnBuilder.Version = 3
        _SqlConn = New SQLiteConnection(ConnBuilder.ConnectionString)
        _SqlConn.Open()
        ' Every later query runs through this single command, so operations must not interleave
        ' and no reader may stay open across calls.
        _SqlCommand = _SqlConn.CreateCommand()
    End Sub

    Sub CloseConn()
        If _SqlConn IsNot Nothing Then _SqlConn.Close()
    End Sub

    ''' <summary>
    ''' Reads every row of the version table and keeps the value from the last row read; only 1
    ''' counts as current. A missing table or any other error is passed to OEBug.Capture and treated
    ''' as out of date, so the update script runs.
    ''' </summary>
    Private Function IsLastVersion() As Boolean
        Try
            Dim version = 0
            _SqlCommand.CommandText = "SELECT version FROM version;"
            Dim objReader As SQLiteDataReader = _SqlCommand.ExecuteReader()
            While objReader.Read()
                version = CInt(objReader("version"))
            End While
            objReader.Close()
            ' Example: rows 0 then 1 leave version 1 and return True; an empty table leaves 0 and
            ' returns False.
            If version = 1 Then Return True

        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try
        Return False
    End Function

    'mise a jour de la base de donnees
    Friend Sub CreateOrUpdate()

        ' Returns at once when the database existed and its version is 1. Otherwise the command
        ' from OpenConn must already exist, and a missing script throws before any statement runs.
        If Not _NewDB AndAlso IsLastVersion() Then Exit Sub
        If Not File.Exists(_FullDBUpdatePath) Then Throw New Exception("FullSQLPath the file does not exist.")
        Dim sqlRequest As String = String.Empty
        Dim lookingRquest As Boolean


        ' Script format: lines starting with ## are skipped anywhere; #STARTQ opens a statement
        ' whose following lines are gathered until #ENDQ; lines outside such a block are ignored;
        ' a second #STARTQ before #ENDQ discards the text gathered so far.
        For Each line As String In File.ReadAllLines(_FullDBUpdatePath)

            Dim s = line.StartsWith("##")
            If s Then Continue For
            If line.StartsWith("#STARTQ") Then
                lookingRquest = True
                sqlRequest = String.Empty
            ElseIf lookingRquest Then
                If line.StartsWith("#ENDQ") Then
                    lookingRquest = False
                    ' An empty block, #STARTQ directly followed by #ENDQ, is skipped rather than
                    ' run as an empty command.
                    If Not String.IsNullOrEmpty(sqlRequest) Then
                        'on encapsule les couper de ligne par un espace, gros bug sinon
                        sqlRequest = Regex.Replace(sqlRequest, "\s+", " ")
                        _SqlCommand.CommandText = sqlRequest
                        ' Statements run one by one with no transaction here, so those already
                        ' executed stay applied if a later one throws, and the exception leaves
                        ' this method.
                        _SqlCommand.ExecuteNonQuery()
                    End If
                Else
                    ' Lines are appended with no separator, so a statement split over lines needs
                    ' whitespace or punctuation at each join; e.g. "CREATE TABLE t (" and "  ID
                    ' INTEGER)" give "CREATE TABLE t (  ID INTEGER)", then one space after
                    ' collapsing.
                    sqlRequest &= line
                End If
            End If
        Next
        ' Reached only when every statement succeeded, so later calls go back to the version
        ' check.
        _NewDB = False

    End Sub

    ''' <summary>
    ''' The total score is read from the page row with ID 0; with no such row the result is 0.
    ''' </summary>
    Public Function GetTotalScore() As Integer
        Dim score As Integer = 0
        Dim tPage = TPageFindByID(0)
        If tPage IsNot Nothing Then score = tPage.Score
        Return score
    End Function

    Public Sub DebugTest()
        Dim tPage As New TPage("rowTest")
        TPageAdd(tPage)
        tPage.Culture = "Updated1"
        TPageUpdate(tPage)
        Dim twNew = TPageFindByID(tPage.ID)
        If twNew IsNot Nothing Then

        End If
    End Sub
    '-------------------------------------------------------
    'ROW GESTION
    Public Function TPageAdd(ByVal tPage As TPage) As TPage

        tPage.SQLInsert(_SqlCommand)
        Return tPage
    End Function

    ''' <summary>
    ''' Writes every bound field back to the row whose ID matches the object; an object that was
    ''' never inserted still has ID -1.
    ''' </summary>
    Public Function TPageUpdate(ByVal tPage As TPage) As TPage

        tPage.SQLUpdate(_SqlCommand)
        Return tPage
    End Function

    ''' <summary>
    ''' Returns Nothing when no row has this ID.
    ''' </summary>
    Public Function TPageFindByID(ByVal id As String) As TPage

        Return TPage.SQLSelectByID(_SqlCommand, id)
    End Function

    ''' <summary>
    ''' Unlike the result and item lookups, returns every page with this serial, as an empty list
    ''' when none match.
    ''' </summary>
    Public Function TPageFindBySerial(ByVal serial As String) As List(Of TPage)

        Return TPage.SQLSelectBySerial(_SqlCommand, serial)
    End Function


    '-------------------------------------------------------
    'ROW GESTION
    Public Function TResultAdd(ByVal tResult As TResult) As TResult

        tResult.SQLInsert(_SqlCommand)
        Return tResult
    End Function

    Public Function TResultUpdate(ByVal tResult As TResult) As TResult

        tResult.SQLUpdate(_SqlCommand)
        Return tResult
    End Function

    Public Function TResultFindByID(ByVal id As String) As TResult

        Return TResult.SQLSelectByID(_SqlCommand, id)
    End Function

    ''' <summary>
    ''' Returns only the first matching row, or Nothing; further rows with the same serial are not
    ''' read.
    ''' </summary>
    Public Function TResultFindBySerial(ByVal serial As String) As TResult

        Return TResult.SQLSelectBySerial(_SqlCommand, serial)
    End Function

    '-------------------------------------------------------
    'ROW GESTION
    Public Function TResultItemAdd(ByVal tResultItem As TResultItem) As TResultItem

        tResultItem.SQLInsert(_SqlCommand)
        Return tResultItem
    End Function

    Public Function TResultItemUpdate(ByVal tResultItem As TResultItem) As TResultItem

        tResultItem.SQLUpdate(_SqlCommand)
        Return tResultItem
    End Function

    Public Function TResultItemFindByID(ByVal id As String) As TResultItem

        Return TResultItem.SQLSelectByID(_SqlCommand, id)
    End Function

    Public Function TResultItemFindBySerial(ByVal serial As String) As TResultItem

        Return TResultItem.SQLSelectBySerial(_SqlCommand, serial)
    End Function



End Class

''' <summary>
''' One row of the pages table. An instance built from a serial has ID -1 and culture DEFAULT until
''' SQLInsert stores it.
''' </summary>
Public Class TPage

    Private _ID As Integer = -1
    Private _Serial As String
    Private _Culture As String = "DEFAULT"
    Private _Score As Integer
    Private _Disabled As Boolean


    ''' <summary>
    ''' Reads columns by name from the reader's current row, so Read must already have returned
    ''' True; a NULL in any of these columns makes its conversion throw.
    ''' </summary>
    Public Sub New(ByVal objReader As SQLiteDataReader)
        _ID = CInt(objReader("ID"))
        _Serial = CStr(objReader("Serial"))
        _Culture = CStr(objReader("Culture"))
        _Score = CInt(objReader("Score"))
        _Disabled = CBool(objReader("Disabled"))
    End Sub

    Public Sub New(ByVal serial As String)
        _Serial = serial
    End Sub


    Public ReadOnly Property ID() As Integer
        Get
            Return _ID
        End Get
    End Property
    Public ReadOnly Property Serial As String
        Get
            Return _Serial
        End Get
    End Property
    Public Property Culture As String
        Get
            Return _Culture
        End Get
        Set(value As String)
            _Culture = value
        End Set
    End Property
    Public Property Score As Integer
        Get
            Return _Score
        End Get
        Set(value As Integer)
            _Score = value
        End Set
    End Property

    Public Property Disabled As Boolean
        Get
            Return _Disabled
        End Get
        Set(value As Boolean)
            _Disabled = value
        End Set
    End Property


#Region "SQL"


    ''' <summary>
    ''' Binds the fields shared by insert and update; callers clear the parameters first so values
    ''' from an earlier call on the shared command are not left attached.
    ''' </summary>
    Private Sub AddCommonParam(ByVal sqlCommand As SQLiteCommand)

        sqlCommand.Parameters.AddWithValue("@Serial", Serial)
        sqlCommand.Parameters.AddWithValue("@Culture", Culture)
        sqlCommand.Parameters.AddWithValue("@Score", Score)
        sqlCommand.Parameters.AddWithValue("@Disabled", Disabled)

    End Sub

    Public Sub SQLInsert(ByVal sqlCommand As SQLiteCommand)

        sqlCommand.Parameters.Clear()
        AddCommonParam(sqlCommand)
        ' The batch inserts, then selects last_insert_rowid(), and ExecuteScalar returns that
        ' value: e.g. if the new row gets rowid 7, this object's ID becomes 7.
        sqlCommand.CommandText = "INSERT INTO pages (Serial,Culture,Score,Disabled) VALUES (@Serial,@Culture,@Score,@Disabled);SELECT last_insert_rowid();"
        _ID = CInt(sqlCommand.ExecuteScalar())

    End Sub
    Public Sub SQLUpdate(ByVal sqlCommand As SQLiteCommand)
        sqlCommand.Parameters.Clear()
        AddCommonParam(sqlCommand)
        ' Added after the common values; it selects which row the UPDATE changes.
        sqlCommand.Parameters.AddWithValue("@ID", ID)
        sqlCommand.CommandText = "UPDATE pages SET Serial=@Serial,Culture=@Culture,Score=@Score,Disabled=@Disabled WHERE ID=@ID;"
        sqlCommand.ExecuteNonQuery()
    End Sub

    Public Shared Function SQLSelectBySerial(ByVal sqlCommand As SQLiteCommand, _
                                      ByVal serial As String) As List(Of TPage)

        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@Serial", serial)
        sqlCommand.CommandText = "SELECT * FROM pages WHERE Serial=@Serial;"
        Dim objReader As SQLiteDataReader = sqlCommand.ExecuteReader()
        Dim l = New List(Of TPage)
        While objReader.Read()
            l.Add(New TPage(objReader))
        End While
        ' The reader is closed before returning so the shared command can run the next query.
        objReader.Close()
        Return l
    End Function

    Public Shared Function SQLSelectByID(ByVal sqlCommand As SQLiteCommand, _
                                  ByVal id As String) As TPage

        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@ID", id)
        sqlCommand.CommandText = "SELECT * FROM pages WHERE ID=@ID;"
        Dim objReader As SQLiteDataReader = sqlCommand.ExecuteReader()
        Dim sel As TPage = Nothing
        ' Only the first row is read, and Nothing is returned when the query yields none.
        If objReader.Read() Then sel = New TPage(objReader)
        objReader.Close()
        Return sel

    End Function


#End Region


End Class


''' <summary>
''' One row of the results table, with IDPage linking it to a page; it uses the same ID -1
''' convention as TPage.
''' </summary>
Public Class TResult

    Private _ID As Integer = -1
    Private _IDPage As Integer
    Private _Serial As String
    Private _Token As String
    Private _Score As Integer
    Private _Difficulty As Integer
    Private _Icone As Integer
    Private _Hidden As Boolean
    Private _Disabled As Boolean
    Private _Title As String
    Private _Description As String
    Private _Version As Integer
    Private _Xtra As String


    ''' <summary>
    ''' All thirteen columns must be present and non-NULL in the current row, or a conversion
    ''' throws.
    ''' </summary>
    Public Sub New(ByVal objReader As SQLiteDataReader)
        _ID = CInt(objReader("ID"))
        _IDPage = CInt(objReader("IDPage"))
        _Serial = CStr(objReader("Serial"))
        _Token = CStr(objReader("Token"))
        _Score = CInt(objReader("Score"))
        _Difficulty = CInt(objReader("Difficulty"))
        _Icone = CInt(objReader("Icone"))
        _Hidden = CBool(objReader("Hidden"))
        _Disabled = CBool(objReader("Disabled"))
        _Title = CStr(objReader("Title"))
        _Description = CStr(objReader("Description"))
        _Version = CInt(objReader("Version"))
        _Xtra = CStr(objReader("Xtra"))
    End Sub

    Public Sub New(ByVal idPage As Integer, ByVal serial As String)
        _IDPage = idPage
        _Serial = serial
    End Sub


    Public ReadOnly Property ID() As Integer
        Get
            Return _ID
        End Get
    End Property
    ''' <summary>
    ''' Stored as an Integer but exposed as text, e.g. 3 is returned as "3".
    ''' </summary>
    Public ReadOnly Property IDPage As String
        Get
            Return CStr(_IDPage)
        End Get
    End Property
    Public ReadOnly Property Serial As String
        Get
            Return _Serial
        End Get
    End Property
    Public Property Token As String
        Get
            Return _Token
        End Get
        Set(value As String)
            _Token = value
        End Set
    End Property
    Public Property Score As Integer
        Get
            Return _Score
        End Get
        Set(value As Integer)
            _Score = value
        End Set
    End Property
    Public Property Difficulty As Integer
        Get
            Return _Difficulty
        End Get
        Set(value As Integer)
            _Difficulty = value
        End Set
    End Property
    Public Property Icone As Integer
        Get
            Return _Icone
        End Get
        Set(value As Integer)
            _Icone = value
        End Set
    End Property


    Public Property Hidden As Boolean
        Get
            Return _Hidden
        End Get
        Set(value As Boolean)
            _Hidden = value
        End Set
    End Property

    Public Property Disabled As Boolean
        Get
            Return _Disabled
        End Get
        Set(value As Boolean)
            _Disabled = value
        End Set
    End Property

    Public Property Title As String
        Get
            Return _Title
        End Get
        Set(value As String)
            _Title = value
        End Set
    End Property
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property
    Public Property Version As Integer
        Get
            Return _Version
        End Get
        Set(value As Integer)
            _Version = value
        End Set
    End Property
    Public Property Xtra As String
        Get
            Return _Xtra
        End Get
        Set(value As String)
            _Xtra = value
        End Set
    End Property

#Region "SQL"


    ''' <summary>
    ''' Binds the eleven values named in both the INSERT and UPDATE text; each parameter name must
    ''' match the one used in the SQL.
    ''' </summary>
    Private Sub AddCommonParam(ByVal sqlCommand As SQLiteCommand)

        sqlCommand.Parameters.AddWithValue("@Serial", Serial)
        sqlCommand.Parameters.AddWithValue("@Token", Token)
        sqlCommand.Parameters.AddWithValue("@Score", Score)
        sqlCommand.Parameters.AddWithValue("@Difficulty", Difficulty)
        sqlCommand.Parameters.AddWithValue("@Icone", Icone)
        sqlCommand.Parameters.AddWithValue("@Hidden", Hidden)
        sqlCommand.Parameters.AddWithValue("@Disabled", Disabled)
        sqlCommand.Parameters.AddWithValue("@Title", Title)
        sqlCommand.Parameters.AddWithValue("@Description", Description)
        sqlCommand.Parameters.AddWithValue("@Version", Version)
        sqlCommand.Parameters.AddWithValue("@Xtra", Xtra)

    End Sub

    Public Sub SQLInsert(ByVal sqlCommand As SQLiteCommand)

        sqlCommand.Parameters.Clear()
        AddCommonParam(sqlCommand)
        sqlCommand.CommandText = "INSERT INTO results (Serial,Token,Score,Difficulty,Icone,Hidden,Disabled,Title,Description,Version,Xtra) VALUES (@Serial,@Token,@Score,@Difficulty,@Icone,@Hidden,@Disabled,@Title,@Description,@Version,@Xtra);SELECT last_insert_rowid();"
        ' Same insert-then-rowid batch as TPage.SQLInsert, so ID is set only once the row exists.
        _ID = CInt(sqlCommand.ExecuteScalar())

    End Sub
    Public Sub SQLUpdate(ByVal sqlCommand As SQLiteCommand)
        sqlCommand.Parameters.Clear()
        AddCommonParam(sqlCommand)
        sqlCommand.Parameters.AddWithValue("@ID", ID)
        sqlCommand.CommandText = "UPDATE results SET Serial=@Serial,Token=@Token,Score=@Score,Difficulty=@Difficulty,Icone=@Icone,Hidden=@Hidden,Disabled=@Disabled,Title=@Title,Description=@Description,Version=@Version,Xtra=@Xtra WHERE ID=@ID;"
        sqlCommand.ExecuteNonQuery()
    End Sub

    Public Shared Function SQLSelectBySerial(ByVal sqlCommand As SQLiteCommand, _
                                  ByVal serial As String) As TResult

        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@Serial", serial)
        sqlCommand.CommandText = "SELECT * FROM results WHERE Serial=@Serial;"
        Dim objReader As SQLiteDataReader = sqlCommand.ExecuteReader()
        Dim sel As TResult = Nothing
        If objReader.Read() Then sel = New TResult(objReader)
        ' Closed before returning so the shared command is free for the next call.
        objReader.Close()
        Return sel

    End Function

    Public Shared Function SQLSelectByID(ByVal sqlCommand As SQLiteCommand, _
                                  ByVal id As String) As TResult

        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@ID", id)
        sqlCommand.CommandText = "SELECT * FROM results WHERE ID=@ID;"
        Dim objReader As SQLiteDataReader = sqlCommand.ExecuteReader()
        Dim sel As TResult = Nothing
        If objReader.Read() Then sel = New TResult(objReader)
        objReader.Close()
        Return sel

    End Function


#End Region  'SQL


End Class


''' <summary>
''' One row of the results_items table, with IDResult linking it to a result; it uses the same ID -1
''' convention as TPage.
''' </summary>
Public Class TResultItem

    Private _ID As Integer = -1
    Private _IDResult As Integer
    Private _Serial As String
    Private _Token As String
    Private _Score As Integer
    Private _Weight As Integer
    Private _Hidden As Boolean
    Private _State As Integer
    Private _Solution As String
    Private _IDElement As String
    Private _RunTool As String
    Private _Xtra As String

    ''' <summary>
    ''' Reads all twelve columns from the current row. Some go through property setters, which only
    ''' store the value, so the effect matches assigning the fields.
    ''' </summary>
    Public Sub New(ByVal objReader As SQLiteDataReader)
        _ID = CInt(objReader("ID"))
        _IDResult = CInt(objReader("IDResult"))
        _Serial = CStr(objReader("Serial"))
        _Token = CStr(objReader("Token"))
        _Score = CInt(objReader("Score"))
        Weight = CInt(objReader("Weight"))
        _Hidden = CBool(objReader("Hidden"))
        State = CInt(objReader("State"))
        Solution = CStr(objReader("Solution"))
        IDElement = CStr(objReader("IDElement"))
        RunTool = CStr(objReader("RunTool"))
        _Xtra = CStr(objReader("Xtra"))
    End Sub

    Public Sub New(ByVal idResult As Integer, ByVal serial As String)
        _IDResult = idResult
        _Serial = serial
    End Sub

    Public ReadOnly Property ID() As Integer
        Get
            Return _ID
        End Get
    End Property
    ''' <summary>
    ''' Exposed as text like TResult.IDPage, e.g. 12 becomes "12".
    ''' </summary>
    Public ReadOnly Property IDResult As String
        Get
            Return CStr(_IDResult)
        End Get
    End Property
    Public ReadOnly Property Serial As String
        Get
            Return _Serial
        End Get
    End Property

    Public Property Token As String
        Get
            Return _Token
        End Get
        Set(value As String)
            _Token = value
        End Set
    End Property
    Public Property Score As Integer
        Get
            Return _Score
        End Get
        Set(value As Integer)
            _Score = value
        End Set
    End Property

    Public Property Hidden As Boolean
        Get
            Return _Hidden
        End Get
        Set(value As Boolean)
            _Hidden = value
        End Set
    End Property

    Public Property Xtra As String
        Get
            Return _Xtra
        End Get
        Set(value As String)
            _Xtra = value
        End Set
    End Property

    Public Property Weight As Integer
        Get
            Return _Weight
        End Get
        Set(value As Integer)
            _Weight = value
        End Set
    End Property

    Public Property State As Integer
        Get
            Return _State
        End Get
        Set(value As Integer)
            _State = value
        End Set
    End Property

    Public Property Solution As String
        Get
            Return _Solution
        End Get
        Set(value As String)
            _Solution = value
        End Set
    End Property

    Public Property IDElement As String
        Get
            Return _IDElement
        End Get
        Set(value As String)
            _IDElement = value
        End Set
    End Property

    Public Property RunTool As String
        Get
            Return _RunTool
        End Get
        Set(value As String)
            _RunTool = value
        End Set
    End Property


#Region "SQL"


    ''' <summary>
    ''' Binds the ten values named in both the INSERT and UPDATE text for results_items.
    ''' </summary>
    Private Sub AddCommonParam(ByVal sqlCommand As SQLiteCommand)

        sqlCommand.Parameters.AddWithValue("@Serial", Serial)
        sqlCommand.Parameters.AddWithValue("@Token", Token)
        sqlCommand.Parameters.AddWithValue("@Score", Score)
        sqlCommand.Parameters.AddWithValue("@Weight", Weight)
        sqlCommand.Parameters.AddWithValue("@Hidden", Hidden)
        sqlCommand.Parameters.AddWithValue("@State", State)
        sqlCommand.Parameters.AddWithValue("@Solution", Solution)
        sqlCommand.Parameters.AddWithValue("@IDElement", IDElement)
        sqlCommand.Parameters.AddWithValue("@RunTool", RunTool)
        sqlCommand.Parameters.AddWithValue("@Xtra", Xtra)

    End Sub

    Public Sub SQLInsert(ByVal sqlCommand As SQLiteCommand)

        sqlCommand.Parameters.Clear()
        AddCommonParam(sqlCommand)
        sqlCommand.CommandText = "INSERT INTO results_items (Serial,Token,Score,Weight,Hidden,State,Solution,IDElement,RunTool,Xtra) VALUES (@Serial,@Token,@Score,@Weight,@Hidden,@State,@Solution,@IDElement,@RunTool,@Xtra);SELECT last_insert_rowid();"
        ' The rowid returned by the batch becomes this item's ID.
        _ID = CInt(sqlCommand.ExecuteScalar())

    End Sub
    Public Sub SQLUpdate(ByVal sqlCommand As SQLiteCommand)
        sqlCommand.Parameters.Clear()
        AddCommonParam(sqlCommand)
        sqlCommand.Parameters.AddWithValue("@ID", ID)
        sqlCommand.CommandText = "UPDATE results_items SET Serial=@Serial,Token=@Token,Score=@Score,Weight=@Weight,Hidden=@Hidden,State=@State,Solution=@Solution,IDElement=@IDElement,RunTool=@RunTool,Xtra=@Xtra WHERE ID=@ID;"
        sqlCommand.ExecuteNonQuery()
    End Sub

    Public Shared Function SQLSelectBySerial(ByVal sqlCommand As SQLiteCommand, _
                                  ByVal serial As String) As TResultItem

        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@Serial", serial)
        sqlCommand.CommandText = "SELECT * FROM results_items WHERE Serial=@Serial;"
        Dim objReader As SQLiteDataReader = sqlCommand.ExecuteReader()
        Dim sel As TResultItem = Nothing
        If objReader.Read() Then sel = New TResultItem(objReader)
        objReader.Close()
        Return sel

    End Function

    Public Shared Function SQLSelectByID(ByVal sqlCommand As SQLiteCommand, _
                                  ByVal id As String) As TResultItem

        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@ID", id)
        sqlCommand.CommandText = "SELECT * FROM results_items WHERE ID=@ID;"
        Dim objReader As SQLiteDataReader = sqlCommand.ExecuteReader()
        Dim sel As TResultItem = Nothing
        If objReader.Read() Then sel = New TResultItem(objReader)
        ' Closed before returning so the shared command can be reused.
        objReader.Close()
        Return sel

    End Function


#End Region  'SQL

End Class


End Namespace
