Imports zenleTro.Tools
Imports zenleTro.Tools.Common

Namespace DB.DBSrc
    ''' <summary>
    ''' Configuration DB Connection
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Friend Class DBConnItem
        ''' <summary>
        ''' SQLite or MySql
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EnuType
            SqlLite
            MySql
        End Enum

        ' Private Fields
        ''' <summary>
        ''' Type of connection
        ''' </summary>
        ''' <remarks></remarks>
        Private _Type As EnuType

        ''' <summary>
        ''' Server connection(s)
        ''' </summary>
        ''' <remarks></remarks>
        Private _Host As String
        Private _Port As Integer
        Private _UserName As String
        Private _Password As String
        Private _DBName As String

        ''' <summary>
        ''' Path-connection (SQLite)
        ''' </summary>
        ''' <remarks></remarks>
        Private _Path As String

        ' Private Methods
        Private Sub FixSQLitePath()
            ' Check SQLite (Path)
            If String.IsNullOrEmpty(_Path) Then
                ' An empty path falls back to the default database file.
                _Path = "Data/SQLite_DB/oedb.db"
                Exit Sub
            Else
                ' Delete backslashes, Check if only 'Data' or systemname is in path!
                _Path = _Path.Replace("\", "/")
                ' Backslashes become slashes and one leading slash is dropped, so the path stays
                ' relative. For example, "\Data\a.db" and "WEFiles/Server/DB/a.db" both become
                ' "Data/a.db", and "a.db" becomes "Data/a.db".
                If _Path.StartsWith("/") Then
                    _Path = _Path.Substring(1)
                End If

                ' DB is no more in 'WEFiles/Server/DB' ==> 'Data'
                If _Path.Contains("WEFiles/Server/DB/") Then
                    _Path = _Path.Replace("WEFiles/Server/DB/", "Data/")
                ElseIf Not _Path.StartsWith("Data/") Then
                    _Path = "Data/" & _Path
                End If
            End If
        End Sub

        ' Internal Properties
        ''' <summary>
        ''' Type of connection
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property Type As EnuType
            Get
                Return _Type
            End Get
            Set(value As EnuType)
                ' The path is normalised before _Type changes.
                If value = EnuType.SqlLite Then
                    FixSQLitePath()
                ElseIf value = EnuType.MySql Then
                    ' Defaults are applied only while no host is set, so switching back to MySql
                    ' keeps earlier server settings.
                    If String.IsNullOrEmpty(_Host) Then
                        _Host = "localhost"
                        _Port = 3306
                        _UserName = String.Empty
                        _Password = String.Empty
                        _DBName = String.Empty
                    End If
                End If

                _Type = value
            End Set
        End Property

        ''' <summary>
        ''' Server host name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property Host As String
            Get
                Return _Host
            End Get
            Set(value As String)
                _Host = value
            End Set
        End Property

        ''' <summary>
        ''' User name for sql login
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property UserName As String
            Get
                Return _UserName
            End Get
            Set(value As String)
                _UserName = value
            End Set
        End Property

        ''' <summary>
        ''' Password for sql-login
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property Password As String
            Get
                ' The password is held encrypted in the field. The getter returns plain text, and
                ' that plain text is what GeneratePHPCode writes.
                Return GlobalConfiguration.TripleDES.Decrypt(_Password)
            End Get
            Set(value As String)
                _Password = GlobalConfiguration.TripleDES.Encrypt(value)
            End Set
        End Property

        ''' <summary>
        ''' Port for connection
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property Port As Integer
            Get
                Return _Port
            End Get
            Set(value As Integer)
                _Port = value
            End Set
        End Property

        ''' <summary>
        ''' DB-Name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DBName As String
            Get
                Return _DBName
            End Get
            Set(value As String)
                _DBName = value
            End Set
        End Property

        ''' <summary>
        ''' Path for sqlLite-connection
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property Path As String
            Get
                ' Normalises on every read, so values restored by deserialisation come back fixed
                ' as well.
                FixSQLitePath()
                Return _Path
            End Get
            Set(value As String)
                _Path = value

                ' Check if path can be moved to directory (for old mobile config-files)
                FixSQLitePath()
            End Set
        End Property

        Public Sub New()
            ' Setting Type runs FixSQLitePath, so a new item starts as SQLite with the default
            ' path and no host.
            Type = EnuType.SqlLite
        End Sub

        ' Friend Methods
        Friend Function GeneratePHPCode() As String
            ' init variables
            Dim txt As String = "'not_set'" & vbTab & "=> true," & Environment.NewLine
            Dim new_part As String = ""

            ' --------------------------------------
            ' SQLite Connection
            ' --------------------------------------
            Select Case Me.Type
                Case DBConnItem.EnuType.SqlLite
                    ' Each entry ends with a comma and a newline. The whole string becomes one
                    ' element of the file's lines and so spans several lines in the written file.
                    ' Values are placed between single quotes as they are.
                    new_part = new_part & String.Format("     'engine'" & vbTab & "=> '{0}',", "SQLite") & Environment.NewLine
                    new_part = new_part & String.Format("     'dbname'" & vbTab & "=> '{0}',", Me.Path) & Environment.NewLine

                    ' --------------------------------------
                    ' MySql Connection
                    ' --------------------------------------
                Case DBConnItem.EnuType.MySql
                    new_part = new_part & String.Format("     'engine'" & vbTab & "=> '{0}',", "MySQL") & Environment.NewLine
                    new_part = new_part & String.Format("     'server'" & vbTab & "=> '{0}',", Me.Host) & Environment.NewLine
                    ' The port is written without quotes as a number. For example, 3306 gives
                    ' "'port' => 3306,".
                    new_part = new_part & String.Format("     'port'" & vbTab & "    =>  {0},", Me.Port) & Environment.NewLine
                    new_part = new_part & String.Format("     'dbname'" & vbTab & "=> '{0}',", Me.DBName) & Environment.NewLine
                    new_part = new_part & String.Format("     'user'" & vbTab & "    => '{0}',", Me.UserName) & Environment.NewLine
                    new_part = new_part & String.Format("     'pw'" & vbTab & "    => '{0}',", Me.Password) & Environment.NewLine

                    ' --------------------------------------
                    ' Default
                    ' --------------------------------------
                Case Else
                    ' Reached only for a value outside the two enum members, and yields a
                    ' 'not_set' entry instead of a connection.
                    Return txt
            End Select

            ' return result content
            Return new_part
        End Function

    End Class

End Namespace
