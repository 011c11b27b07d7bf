' Holds one stored result item, a row of the results_items SQLite table, and moves it between a
' data reader, its own fields and parameterised INSERT, UPDATE and SELECT commands. The
' constructor taking a reader fills every field, and AddCommonParam turns the same fields back
' into command parameters, so both must change together with the table's columns. RealStatus
' derives a display status from State and Score, which RealIcon and Sort_PutOkToEnd use. Run-tool
' data is kept twice: as a dictionary in RunTool and as HTML-encoded JSON in RunToolJSON, which is
' the form written to the database.
Namespace PririRio

Public Class TResultItem

    Public Const DBTableName = "results_items"
    ''' <summary>
    ''' Stays -1 until SQLInsert stores the row id returned by the database, or the reader
    ''' constructor loads it; SQLUpdate matches rows on this value.
    ''' </summary>
    Private _ID As Int32 = -1
    Private _IDResult As Int32
    Private _Serial As String
    Private _Token As String
    Private _Score As Int32
    Private _Weight As Int32
    Private _Hidden As Boolean
    Private _State As Int32
    Private _Description As String
    Private _Solution As String
    Private _IDElement As String
    ''' <summary>
    ''' Decoded form of _RunToolJSON; keys are Button, Tool and Params for the first entry and
    ''' Button[n], Tool[n] and Params[n] for later ones.
    ''' </summary>
    Private _RunTool As Dictionary(Of String, Object)
    Private _RunToolJSON As String
    Private _Xtra As String
    Private _Version As Int32
    Private _SrcModule As String
    ''' <summary>
    ''' Neither read from the reader nor written by AddCommonParam, so it does not survive a save
    ''' and reload.
    ''' </summary>
    Public Flags As Int32

    Enum EnuResultStatus
        AsParent = 0
        SkipCompletely = -1
        Ok = 100
        Ignored = 200
    End Enum

    ''' <summary>
    ''' Values of the State column (see RealStatus): NA_Auto for a new item, whose status follows its
    ''' score; OK_User for an item the user set OK, which counts as ignored and is left out of the
    ''' result queries (State!=3).
    ''' </summary>
    Enum enuState
        NA_Auto = 1
        OK_User = 3
    End Enum

    ''' <summary>
    ''' When the unqualified ID column reads as Nothing or DBNull, every column is read by its
    ''' table-qualified name "results_items.X" instead. RunTool is decoded from the stored text by
    ''' HTML-decoding and then deserialising the JSON; IDElement and SrcModule become Nothing for
    ''' DBNull.
    ''' </summary>
    Public Sub New(ByVal objReader As Data.SQLite.SQLiteDataReader)
        Dim sNull As String = ""
        If objReader("ID") Is Nothing OrElse TypeOf objReader("ID") Is DBNull Then sNull = "results_items."

        _ID = objReader(sNull & "ID")
        _IDResult = objReader(sNull & "IDResult")
        _Serial = objReader(sNull & "Serial")
        _Token = objReader(sNull & "Token")
        _Score = objReader(sNull & "Score")
        Weight = objReader(sNull & "Weight")
        _Hidden = objReader(sNull & "Hidden")
        State = objReader(sNull & "State")
        _Description = objReader(sNull & "Description")
        Solution = objReader(sNull & "Solution")
        If TypeOf objReader(sNull & "IDElement") IsNot DBNull Then
            IDElement = objReader(sNull & "IDElement")
        Else
            IDElement = Nothing
        End If
        RunTool = Nothing
        RunToolJSON = objReader(sNull & "RunTool")
        If Not String.IsNullOrEmpty(RunToolJSON) Then
            RunTool = WebElement.Utils.JsonDeSerializer(Web.HttpUtility.HtmlDecode(RunToolJSON), Nothing)
        End If
        _Xtra = objReader(sNull & "Xtra")

        _Version = objReader(sNull & "Version")
        If TypeOf objReader(sNull & "SrcModule") IsNot DBNull Then
            _SrcModule = objReader(sNull & "SrcModule")
        Else
            _SrcModule = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Creates an unsaved item: ID stays -1 and the other fields keep their type defaults until
    ''' set.
    ''' </summary>
    Public Sub New(ByVal idResult As Integer, ByVal serial As String)
        _IDResult = idResult
        _Serial = serial
    End Sub

    ReadOnly Property RealIcon As String
        Get
            ' Passes the numeric enum value as text, for example Ok gives "100" and Ignored gives
            ' "200".
            Return DBResults.IconCode(CInt(RealStatus).ToString)
        End Get
    End Property

    ReadOnly Property RealStatus As EnuResultStatus
        Get
            ' State 0 maps to AsParent and State 3 (OK_User) to Ignored. Any other State gives Ok
            ' when Score is 0 or less or 100 or more, so State 1 with Score 100 gives Ok.
            Select Case _State
                Case 0
                    Return EnuResultStatus.AsParent
                Case 3
                    Return EnuResultStatus.Ignored
                Case Else
                    If _Score <= 0 Or _Score >= 100 Then Return EnuResultStatus.Ok
            End Select
        End Get
    End Property

    ReadOnly Property ID As Int32
        Get
            Return _ID
        End Get
    End Property

    ReadOnly Property IDResult As String
        Get
            Return _IDResult
        End Get
    End Property
    ReadOnly Property IDResultInt As Int32
        Get
            Return _IDResult
        End Get
    End Property

    ReadOnly Property Serial As String
        Get
            Return _Serial
        End Get
    End Property

    Property Token As String
        Get
            Return _Token
        End Get
        Set(value As String)
            _Token = value
        End Set
    End Property


    Property Score As Int32
        Get
            Return _Score
        End Get
        Set(value As Int32)
            _Score = value
        End Set
    End Property

    Property Weight As Int32
        Get
            Return _Weight
        End Get
        Set(value As Int32)
            _Weight = value
        End Set
    End Property

    Property Hidden As Boolean
        Get
            Return _Hidden
        End Get
        Set(value As Boolean)
            _Hidden = value
        End Set
    End Property

    Property Xtra As String
        Get
            Return _Xtra
        End Get
        Set(value As String)
            _Xtra = value
        End Set
    End Property

    Property State As Int32
        Get
            Return _State
        End Get
        Set(value As Int32)
            _State = value
        End Set
    End Property

    Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property


    Property Solution As String
        Get
            Return _Solution
        End Get
        Set(value As String)
            _Solution = value
        End Set
    End Property


    Property IDElement As String
        Get
            Return _IDElement
        End Get
        Set(value As String)
            _IDElement = value
        End Set
    End Property

    Property RunToolJSON As String
        Get
            Return _RunToolJSON
        End Get
        Set(value As String)
            _RunToolJSON = value
            ' Clearing the JSON also clears the decoded dictionary. A non-empty value does not
            ' rebuild RunTool here; only the reader constructor decodes it.
            If String.IsNullOrEmpty(value) Then RunTool = Nothing
        End Set
    End Property
    Friend Property RunTool As Dictionary(Of String, Object)
        Get
            Return _RunTool
        End Get
        Set(value As Dictionary(Of String, Object))
            _RunTool = value
        End Set
    End Property

    Property Version As Int32
        Get
            Return _Version
        End Get
        Set(value As Int32)
            _Version = value
        End Set
    End Property

    Property SrcModule As String
        Get
            Return _SrcModule
        End Get
        Set(value As String)
            _SrcModule = value
        End Set
    End Property


    ''' <summary>
    ''' With numIndex 0, or when no dictionary exists yet, a new dictionary replaces all earlier
    ''' entries. Otherwise the entry is added to the existing one under suffixed keys. For example,
    ''' numIndex 2 writes Button[2], Tool[2] and Params[2].
    ''' </summary>
    Public Sub SetRunTool(ByVal buttonName As String, ByVal toolName As String, ByVal toolParams As String(), Optional ByVal numIndex As Integer = 0)
        Dim aTRunTool As Dictionary(Of String, Object)
        If numIndex = 0 OrElse _RunTool Is Nothing Then
            aTRunTool = New Dictionary(Of String, Object)
        Else
            aTRunTool = _RunTool
        End If
        Dim sNum As String = ""
        If numIndex > 0 Then sNum = String.Format("[{0}]", numIndex)
        aTRunTool("Button" & sNum) = buttonName
        aTRunTool("Tool" & sNum) = toolName
        If toolParams IsNot Nothing Then
            Dim aReservedParams As New Dictionary(Of String, String)
            ' toolParams is read as name/value pairs: {"a","1","b","2"} gives a→1 and b→2. A
            ' trailing odd element is skipped, because for length 3 the loop runs only for i=0.
            For i = 0 To toolParams.Length - 2 Step 2
                aReservedParams(toolParams(i)) = toolParams(i + 1)
            Next
            aTRunTool("Params" & sNum) = aReservedParams
        End If
        Dim sJSON = WebElement.Utils.JsonSerializer(aTRunTool)
        _RunTool = aTRunTool
        ' The dictionary and the HTML-encoded JSON are updated together so both forms match what
        ' AddCommonParam will write.
        _RunToolJSON = Web.HttpUtility.HtmlEncode(sJSON)
    End Sub

    Public Sub AddRunTool(ByVal buttonName As String, ByVal toolName As String, ByVal toolParams As String())
        ' Finds the first free slot by probing Tool, Tool[1], Tool[2], and so on. If Tool and
        ' Tool[1] exist, iNumIndex ends at 2; with no dictionary it stays 0 and SetRunTool starts
        ' a new one.
        Dim iNumIndex As Int32 = 0
        If _RunTool IsNot Nothing Then
            Do While True
                Dim sNum = ""
                If iNumIndex > 0 Then sNum = String.Format("[{0}]", iNumIndex)
                If Not _RunTool.ContainsKey("Tool" & sNum) Then Exit Do
                iNumIndex += 1
            Loop
        End If
        SetRunTool(buttonName, toolName, toolParams, iNumIndex)
    End Sub


    Private Sub AddCommonParam(ByVal sqlCommand As Data.SQLite.SQLiteCommand, Optional ByVal withForeignKeys As Boolean = True)

        If withForeignKeys Then
            sqlCommand.Parameters.AddWithValue("@IDResult", IDResult)
        End If
        sqlCommand.Parameters.AddWithValue("@Serial", Serial)
        sqlCommand.Parameters.AddWithValue("@Token", Token)
        sqlCommand.Parameters.AddWithValue("@Score", Score)
        sqlCommand.Parameters.AddWithValue("@Weight", Weight)
        sqlCommand.Parameters.AddWithValue("@Hidden", Hidden)
        sqlCommand.Parameters.AddWithValue("@State", State)
        sqlCommand.Parameters.AddWithValue("@Solution", Solution)
        sqlCommand.Parameters.AddWithValue("@Description", Description)
        sqlCommand.Parameters.AddWithValue("@IDElement", IDElement)
        sqlCommand.Parameters.AddWithValue("@RunTool", RunToolJSON)
        sqlCommand.Parameters.AddWithValue("@Xtra", Xtra)
        sqlCommand.Parameters.AddWithValue("@Version", Version)
        sqlCommand.Parameters.AddWithValue("@SrcModule", SrcModule)
    End Sub

    Public Sub SQLInsert(ByVal sqlCommand As Data.SQLite.SQLiteCommand)
        ' The command object is reused between calls, so old parameters are cleared before binding
        ' new ones.
        sqlCommand.Parameters.Clear()
        AddCommonParam(sqlCommand)
        ' Both statements run in one ExecuteScalar call, which returns the new row's id from
        ' last_insert_rowid().
        sqlCommand.CommandText = "INSERT INTO results_items (IDResult,Serial,Token,Score,Weight,Hidden,State,Solution,Description,IDElement,RunTool,Xtra,SrcModule,Version) VALUES (@IDResult,@Serial,@Token,@Score,@Weight,@Hidden,@State,@Solution,@Description,@IDElement,@RunTool,@Xtra,@SrcModule,@Version);SELECT last_insert_rowid();"
        _ID = sqlCommand.ExecuteScalar
    End Sub

    Public Sub SQLUpdate(ByVal sqlCommand As Data.SQLite.SQLiteCommand)
        sqlCommand.Parameters.Clear()
        AddCommonParam(sqlCommand)
        sqlCommand.Parameters.AddWithValue("@ID", ID)
        sqlCommand.CommandText = "UPDATE results_items SET IDResult=@IDResult,Serial=@Serial,Token=@Token,Score=@Score,Weight=@Weight,Hidden=@Hidden,State=@State,Solution=@Solution,Description=@Description,IDElement=@IDElement,RunTool=@RunTool,Xtra=@Xtra,SrcModule=@SrcModule,Version=@Version WHERE ID=@ID;"
        sqlCommand.ExecuteNonQuery()
    End Sub

    Public Shared Function SQLSelectBySerial(ByVal sqlCommand As Data.SQLite.SQLiteCommand, ByVal serial As String) As TResultItem
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@Serial", serial)
        sqlCommand.CommandText = "SELECT * FROM results_items WHERE Serial=@Serial;"
        Dim dataReader As Data.SQLite.SQLiteDataReader = sqlCommand.ExecuteReader()
        Dim item As TResultItem = Nothing
        If dataReader.Read Then
            item = New TResultItem(dataReader)
        End If
        dataReader.Close()
        Return item
    End Function

    Public Shared Function SQLSelectByID(ByVal sqlCommand As Data.SQLite.SQLiteCommand, ByVal id As String) As TResultItem
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@ID", id)
        sqlCommand.CommandText = "SELECT * FROM results_items WHERE ID=@ID;"
        Dim dataReader As Data.SQLite.SQLiteDataReader = sqlCommand.ExecuteReader()
        Dim item As TResultItem = Nothing
        If dataReader.Read Then
            item = New TResultItem(dataReader)
        End If
        dataReader.Close()
        Return item
    End Function

    Public Shared Function SQLSelectMultiple(ByVal sqlCommand As Data.SQLite.SQLiteCommand, ByVal commandText As String, Optional ByVal keepParams As Boolean = False) As List(Of TResultItem)
        ' keepParams lets a caller bind its own parameters on the command before passing in a
        ' query that uses them.
        If Not keepParams Then sqlCommand.Parameters.Clear()
        sqlCommand.CommandText = commandText
        If Not commandText.EndsWith(";") Then commandText = commandText & ";"

        Dim dataReader As Data.SQLite.SQLiteDataReader = sqlCommand.ExecuteReader()
        Dim list As New List(Of TResultItem)
        Do While dataReader.Read
            Dim item As New TResultItem(dataReader)
            If item IsNot Nothing Then list.Add(item)
        Loop
        dataReader.Close()
        Return list
    End Function

    ''' <summary>
    ''' Splits the items into two groups while keeping their input order inside each group, then
    ''' returns the non-Ok items followed by the Ok items.
    ''' </summary>
    Friend Shared Function Sort_PutOkToEnd(ByVal tResultItems As List(Of TResultItem)) As List(Of TResultItem)
        Dim aRet As New List(Of TResultItem)
        Dim aKo As New List(Of TResultItem)
        For Each t As TResultItem In tResultItems
            If t.RealStatus = TResultItem.EnuResultStatus.Ok Then
                aKo.Add(t)
            Else
                aRet.Add(t)
            End If
        Next
        aRet.AddRange(aKo)
        Return aRet
    End Function


End Class
End Namespace
