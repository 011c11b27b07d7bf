' Holds one value slot of a generated SQL statement: a DBValue, optionally marked as primary key
' or hashed, or overridden by a literal special string. InsertAsSQLPlaceholder is the main entry
' point. Depending on the generate mode, it either links the DBValue itself into the DBRequest or
' renders it to text with ToStr and registers that text as a placeholder. SetValue clears the
' primary-key flag and the special string, so a newly assigned value is written as a plain value.
Imports zenleTro.DB.Exchange
Imports zenleTro.DB.DBSrc

Namespace DB.DBValues
<Serializable()> Public Class DBSQLValueItem

    Private _Value As DBValue

    Private _Row As Integer

    Private _UsePKey As Boolean

    Private _SpecialValueStr As String

    Private _Hashed As Boolean

    Public Function Clone() As DBSQLValueItem
        Dim ret As New DBSQLValueItem(Nothing)
        ' The value is deep-copied with DBValue.Clone, and the other fields are copied as they
        ' are.
        If _Value IsNot Nothing Then ret._Value = _Value.Clone
        ret._Row = _Row
        ret._UsePKey = _UsePKey
        ret._SpecialValueStr = _SpecialValueStr
        ret._Hashed = _Hashed
        Return ret
    End Function

    ''' <summary>
    ''' The getter ignores nRow and returns the single stored value.
    ''' </summary>
    Public Property Value(Optional ByVal nRow As Integer = -1) As DBValue
        Get
            Return _Value
        End Get
        Set(ByVal val As DBValue)
            _Value = val
            If nRow >= 0 Then nRow = nRow
        End Set
    End Property

    Public Property Hashed As Boolean
        Get
            Return _Hashed
        End Get
        Set(ByVal value As Boolean)
            _Hashed = value
        End Set
    End Property

    Public Sub SetValue(ByVal val As DBValue, Optional ByVal nRow As Integer = -1)
        ' A Nothing value is ignored, leaving the previous value and flags unchanged.
        If val Is Nothing Then Exit Sub

        Me.Value(nRow) = val
        Me.UsePKey = False
        Me.SpecialValueStr = Nothing
    End Sub

    Public Property Row() As Integer
        Get
            Return _Row
        End Get
        Set(ByVal val As Integer)
            _Row = val
        End Set
    End Property

    Public Property UsePKey() As Boolean
        Get
            Return _UsePKey
        End Get
        Set(ByVal val As Boolean)
            _UsePKey = val
        End Set
    End Property

    Public Property SpecialValueStr() As String
        Get
            Return _SpecialValueStr
        End Get
        Set(ByVal val As String)
            _SpecialValueStr = val
        End Set
    End Property

    Protected Function IsValue() As Boolean
        Return Value() IsNot Nothing AndAlso Not UsePKey AndAlso SpecialValueStr.S0
    End Function

    Protected Function IsValuePKey() As Boolean
        Return Value() IsNot Nothing AndAlso UsePKey AndAlso SpecialValueStr.S0
    End Function

    Protected Function IsPKey() As Boolean
        Return Value() IsNot Nothing AndAlso UsePKey AndAlso SpecialValueStr.S0
    End Function

    Protected Function IsSpecialStr() As Boolean
        ' A special string overrides everything else: ToStr returns it verbatim.
        Return SpecialValueStr.S1
    End Function

    Protected Function IsInsertionModeByValueIndex(ByVal mode As EnuDBGenerateMode) As Boolean
        If IsSpecialStr() Then
            Return False
        End If
        ' Visualise and DirectSQL render the value as text. Every other mode links the value by
        ' its index.
        Return Not (mode = EnuDBGenerateMode.gmVisualise Or mode = EnuDBGenerateMode.gmDirectSQL)
    End Function

    Protected Function ToStr(ByVal mode As EnuDBGenerateMode) As String
        If IsSpecialStr() Then Return Me.SpecialValueStr

        Dim bInsertJustByIndex As Boolean = Not IsInsertionModeByValueIndex(mode)

        If mode = EnuDBGenerateMode.gmVisualise Or mode = EnuDBGenerateMode.gmDirectSQL Then bInsertJustByIndex = True

        If bInsertJustByIndex Then
            If IsPKey() Or IsValue() Then
                If Value() Is Nothing Then Return Nothing
                ' The value is rendered for DirectSQL with this item's row, and is flagged as a
                ' primary key when IsPKey holds.
                Return Value().GetValueToWriteToDB(IsPKey(), EnuDBGenerateMode.gmDirectSQL, Row)
            Else
                Return Nothing
            End If
        Else
            If Value() Is Nothing Then Return Nothing
            ' In the other modes the reference is the value's IndexInPage as text.
            Return Me.Value().IndexInPage.ToString
        End If
    End Function


    Public Sub New(Optional ByVal val As DBValue = Nothing)
        Me.Value() = val
    End Sub

    Public Function InsertAsSQLPlaceholder(ByVal sqlRequest As DBRequest, ByVal mode As EnuDBGenerateMode, Optional ByVal type As EnuDBType = EnuDBType.tUndefined) As String
        ' A missing request or value gives "", even when a special string is set.
        If sqlRequest Is Nothing OrElse Me.Value() Is Nothing Then Return ""

        If type = EnuDBType.tUndefined Then type = Me.Value().Type

        Dim hf As String = ""
        ' Hashed items pass the ".SHA" suffix on to the request.
        If Me.Hashed Then hf = ".SHA"

        If IsInsertionModeByValueIndex(mode) Then
            Return sqlRequest.AddLinkedVPHolder(Me.Value, IsPKey(), hf, type)
        Else
            Dim val As String = Me.ToStr(mode)
            If IsSpecialStr() Then
                ' A special string is registered with type code "i" and no hash suffix.
                Return sqlRequest.AddVPHolder(val, "i", Nothing)
            Else
                Return sqlRequest.AddVPHolder(val, zenleTro.DB.DBSrc.DBTypes.SQLType(type), hf)
            End If
        End If
    End Function

    Public Function ForJSON() As Object
        ' gmForVarFiles is neither Visualise nor DirectSQL, so JSON gets the value's index text
        ' unless a special string is set.
        Return Me.ToStr(EnuDBGenerateMode.gmForVarFiles)
    End Function

    Public Sub Dispose()
        If Value() IsNot Nothing Then Value().Dispose()
    End Sub


End Class
End Namespace
