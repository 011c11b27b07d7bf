' Describes one column that belongs to a DBSource: its type, required flag, default value, index
' flag and custom parameters, plus names derived from the parent source. DBShortName,
' DBTabColumnName/DBName and OEFullName/URI build their text from the source's name, table name
' and IsSimple flag, and return "" while no source is attached. Setting ColumnName can pass the
' new name to the source through OnSetColumnName. JSONSerializeParams and SetByJSONParams move the
' fields to and from a dictionary. Dispose detaches the column and disposes its source once that
' source has no columns left.
Imports Newtonsoft.Json

Namespace DB.DBSrc

    ''' <summary>
    ''' DESCRIPTION 
    ''' (depends on context; mora POKRITI readiness za label, access key za row level security) 
    ''' May serve as label 
    ''' not legal DB object 
    ''' </summary> 
    <Serializable()>
    Public Class DBColumn
        Implements IDBEntity

        Private _ColumnName As String
        Private _Type As EnuDBType
        Private _MustHaveValue As Boolean
        Private _DefaultValue As Object

        ''' <summary>
        ''' Kod visestrukog tipa kolone more tako jasnog da se pohranjuje
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SType() As EnuDBType
            Get
                Return _Type
            End Get
            Set(ByVal Value As EnuDBType)
                _Type = Value
            End Set
        End Property

        ''' <summary>
        ''' Column name stores as source name + sourceName or source.columnName
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ColumnName(Optional syncWithSourceName As Boolean = True) As String
            Get
                ' Nothing is replaced by "" and stored, so every caller of the getter gets a
                ' string.
                If _ColumnName Is Nothing Then _ColumnName = ""
                Return _ColumnName
            End Get

            Set(ByVal Value As String)

                ' Re-entry guard: if the source's OnSetColumnName sets ColumnName again, the
                ' nested set is skipped, so the two cannot recurse into each other.
                If Not _SettingColumnName Then

                    _SettingColumnName = True

                    ' The new name is stored before the sync call. The empty Catch means a failing
                    ' sync still leaves the new name in place, and Finally always clears the guard
                    ' so later sets work.
                    Try

                        _ColumnName = Value

                        'sync only for ParentSource = SourceTable case
                        If syncWithSourceName AndAlso Not _ParentSource Is Nothing Then
                            _ParentSource.OnSetColumnName(Value)
                        End If

                    Catch

                    Finally

                        _SettingColumnName = False

                    End Try

                End If

            End Set
        End Property

        Private _Indexed As Boolean

        Public Property MustHaveValue() As Boolean
            Get
                Return _MustHaveValue
            End Get

            Set(ByVal Value As Boolean)
                _MustHaveValue = Value
            End Set
        End Property
        Public Property DefaultValue() As Object
            Get
                Return _DefaultValue
            End Get

            Set(ByVal Value As Object)
                _DefaultValue = Value
            End Set
        End Property
        Public Property Indexed() As Boolean
            Get
                Return _Indexed
            End Get

            Set(ByVal Value As Boolean)
                _Indexed = Value
            End Set
        End Property
        Private _CustomParams As Dictionary(Of String, Object)


        Private _ParentSource As DBSource
        ''' <summary>
        ''' public para saber a donde pertenece, pero sin necesidad de conocer la table o datbase
        ''' 
        ''' OJO este get/set ahora lo manga el DBSource para estar en sync
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ParentSource() As DBSource
            Get
                Return _ParentSource
            End Get

            Set(ByVal Value As DBSource)
                _ParentSource = Value
            End Set
        End Property

        ''' <summary>
        ''' The guard matters only while a set is running, so it is not serialized and is False
        ''' again after deserialization.
        ''' </summary>
        <NonSerialized()>
        Private _SettingColumnName As Boolean

        Public Function ParentTable() As DBTable

            If ParentSource Is Nothing Then
                Return Nothing
            Else
                Return ParentSource.ParentTable(False)
            End If

        End Function

        Public Function ParentDB() As DBDatabase Implements IDBEntity.ParentDB

            ' Null when no source is attached or the source has no table; ParentTable is evaluated
            ' twice, each time through ParentSource.
            If Me.ParentTable Is Nothing Then
                Return Nothing
            Else
                Return Me.ParentTable.DB
            End If

        End Function

        ''' <summary>
        ''' Column name to stay in
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>Uvijek je scoped u odnosu na svoju tabelu u upitu</remarks>
        Public Function DBShortName() As String

            ' Example: a simple source named "Cust" gives "Cust". A simple source with an empty
            ' name falls back to the column name. A non-simple source "Addr" with column "City"
            ' gives "Addr_City", and an empty column name there gives "".
            If Me._ParentSource Is Nothing Then Return ""

            Dim srcName As String = _ParentSource.SourceName
            If _ParentSource.IsSimple Then
                If DBTools.S0(srcName) Then srcName = ColumnName()
                Return srcName
            Else
                If DBTools.S0(Me.ColumnName) Then Return ""
                Return srcName & "_" & Me.ColumnName()
            End If

        End Function

        Public Function DBTabColumnName() As String

            If _ParentSource Is Nothing Then Return ""
            ' Example: table "Orders" and short name "Addr_City" give "Orders.Addr_City". An empty
            ' short name still yields "Orders.".
            Dim tName As String = _ParentSource.GetTableName
            Dim cName As String = DBShortName()
            Return tName & "." & cName

        End Function

        Public Function DBName() As String
            Return DBTabColumnName()
        End Function

        Public Function OEFullName() As String Implements IDBEntity.OEFullName

            ' Empty when the column has no name or no source. A simple source's full name already
            ' stands for the column; otherwise ".ColumnName" is appended, for example "src.City".
            If DBTools.S0(Me.ColumnName()) OrElse _ParentSource Is Nothing Then Return ""
            Dim fullName As String = _ParentSource.OEFullName()
            If _ParentSource.IsSimple Then
                Return fullName
            Else
                Return fullName & "." & Me.ColumnName
            End If

        End Function

        Public Function URI() As String Implements IDBEntity.URI
            Return OEFullName()
        End Function

        ''' <summary>
        ''' Both flags come from the parent source, so a detached column is never primary or
        ''' foreign.
        ''' </summary>
        Public Function IsPrimaryID() As Boolean

            Return (ParentSource IsNot Nothing AndAlso ParentSource.IsPrimaryKey)

        End Function

        Public Function IsForeignKey() As Boolean

            Return (ParentSource IsNot Nothing AndAlso ParentSource.IsForeignKey)

        End Function

        ''' <summary>
        ''' Removes OBJ data from back worl and completely
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overridable Function Dispose() As Boolean

            Try

                If Not _ParentSource Is Nothing Then

                    ' Removing from Columns first lets the Count check detect an emptied source.
                    ' Any exception returns False and may leave _ParentSource still set.
                    _ParentSource.Columns.Remove(Me)
                    If _ParentSource.Columns.Count < 1 Then
                        _ParentSource.Dispose()
                    End If
                    _ParentSource = Nothing

                End If

            Catch ex As Exception

                Return False

            End Try

            Return True

        End Function

        ''' <summary>
        ''' With withName = True the table-qualified DBName is added under "DBName", the key
        ''' SetByJSONParams reads back into ColumnName.
        ''' </summary>
        Public Function JSONSerializeParams(Optional withName As Boolean = False) As Dictionary(Of String, Object)

            Dim hash As New Dictionary(Of String, Object)

            If withName Then hash("DBName") = DBName()
            hash("_Type") = _Type
            hash("_MustHaveValue") = _MustHaveValue

            hash("_DefaultValue") = _DefaultValue

            hash("_Indexed") = _Indexed

            ' The same dictionary instance goes into the hash, so changes to it through the hash
            ' also reach the column.
            hash("_CustomParams") = _CustomParams

            Return hash

        End Function

        Public Sub SetByJSONParams(json As Dictionary(Of String, Object))

            If json Is Nothing Then Exit Sub

            ' "DBName" goes through the ColumnName setter, so the parent source is synced as well.
            ' The other keys are written straight to the fields with implicit conversion, and a
            ' value of the wrong type throws. Keys that are absent leave their fields unchanged.
            If json.ContainsKey("DBName") Then Me.ColumnName() = json("DBName")
            If json.ContainsKey("_Type") Then _Type = json("_Type")
            If json.ContainsKey("_MustHaveValue") Then _MustHaveValue = json("_MustHaveValue")

            If json.ContainsKey("_DefaultValue") Then _DefaultValue = json("_DefaultValue")

            If json.ContainsKey("_Indexed") Then _Indexed = json("_Indexed")

            If json.ContainsKey("_CustomParams") Then _CustomParams = json("_CustomParams")

        End Sub

    End Class

End Namespace
