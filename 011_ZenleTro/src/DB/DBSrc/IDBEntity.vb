Namespace DB.DBSrc
    ''' <summary>
    ''' An entity of the database structure (database, table, source, column).
    ''' </summary>
    Public Interface IDBEntity
        Function OEFullName() As String
        Function URI() As String
        Function ParentDB() As DBDatabase
    End Interface
End Namespace
