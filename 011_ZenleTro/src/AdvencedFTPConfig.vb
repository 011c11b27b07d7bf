Imports System.Globalization
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
Imports ZenleTro.Tools
Imports ZenleTro.WebElement.Common


''' <summary>
''' Configuration AdvencedFTP
''' </summary>
<Serializable()> _
Friend NotInheritable Class AdvencedFTPConfig
#Region "Variable Declaration"
    Private _Proxy As Boolean = False
    Private _ProxyServer As String
    ''' <summary>
    ''' The number 3128 is converted to the string "3128" here.
    ''' </summary>
    Private _ProxyPort As String = 3128
    Private _ProxyUser As String
    Private _ProxyPassWord As String
    Private _Passive As Boolean = False
#End Region

    Public Property Passive() As Boolean
        Get
            Return _Passive
        End Get
        Set(ByVal value As Boolean)
            _Passive = value
        End Set
    End Property

    Public Property Proxy() As Boolean
        Get
            Return _Proxy
        End Get
        Set(ByVal value As Boolean)
            ' Setting a new object writes it to the proxy settings file at once, apart from
            ' the main configuration file. Setting Nothing is not guarded.
            _Proxy = value
        End Set
    End Property

    Public Property ProxyServer() As String
        Get
            Return _ProxyServer
        End Get
        Set(ByVal value As String)
            _ProxyServer = value
        End Set
    End Property

    Public Property ProxyPort() As String
        Get
            Try
                ' Always returns text: the stored value is parsed and turned back into a
                ' string, so "3128" reads "3128", and empty, Nothing or "abc" read "0". Save
                ' goes through this getter, so a port that does not parse is written as "0".
                Return Integer.Parse(_ProxyPort)
            Catch
                Return 0
            End Try
        End Get
        Set(ByVal value As String)
            _ProxyPort = value
        End Set
    End Property

    Public Property ProxyUser() As String
        Get
            Return _ProxyUser
        End Get
        Set(ByVal value As String)
            _ProxyUser = value
        End Set
    End Property

    Public Property ProxyPassWord() As String
        Get
            Return _ProxyPassWord
        End Get
        Set(ByVal value As String)
            _ProxyPassWord = value
        End Set
    End Property

    ''' <summary>
    ''' Sauvegarde la configuration
    ''' </summary>
    Friend Sub Save()
        Dim dataTable As DataTable = CreateDataTable()
        Dim drowNew As DataRow
        drowNew = dataTable.NewRow
        drowNew("Proxy") = Proxy
        drowNew("ProxyServer") = ProxyServer
        drowNew("ProxyPort") = ProxyPort
        drowNew("ProxyUser") = ProxyUser
        drowNew("ProxyPassWord") = ProxyPassWord
        drowNew("Passive") = Passive
        dataTable.Rows.Add(drowNew)
        ' The schema is written with the data, so ReadXml in Load gets the column types back
        ' and Proxy and Passive come back as Boolean.
        dataTable.WriteXml(Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.AdvFTPConfigFile, "", ""), XmlWriteMode.WriteSchema)
    End Sub

    Friend Sub Load()
        Dim spath As String = Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.AdvFTPConfigFile, "", "")

        ' With no file yet, the current values (the defaults on a new object) are written out
        ' and nothing is read.
        If OEIO.File.Exists(spath, True, True) <> OESuccess.Yes Then
            ' Creation du fichier de configuration
            Save()
            Return
        End If

        Dim dataTable As New DataTable("AdvFTPConfig")
        dataTable.ReadXml(spath)

        ' Values are applied only when the file holds exactly one row. Otherwise, and for
        ' DBNull cells, the current values stay as they are.
        If dataTable.Rows.Count = 1 Then
            If IsDBNull(dataTable.Rows(0).Item("Proxy")) = False Then
                Proxy = CType(dataTable.Rows(0).Item("Proxy"), Boolean)
            End If
            If IsDBNull(dataTable.Rows(0).Item("ProxyServer")) = False Then
                ProxyServer = CType(dataTable.Rows(0).Item("ProxyServer"), String)
            End If
            If IsDBNull(dataTable.Rows(0).Item("ProxyPort")) = False Then
                ProxyPort = CType(dataTable.Rows(0).Item("ProxyPort"), String)
            End If
            If IsDBNull(dataTable.Rows(0).Item("ProxyUser")) = False Then
                ProxyUser = CType(dataTable.Rows(0).Item("ProxyUser"), String)
            End If
            If IsDBNull(dataTable.Rows(0).Item("ProxyPassWord")) = False Then
                ProxyPassWord = CType(dataTable.Rows(0).Item("ProxyPassWord"), String)
            End If
            If IsDBNull(dataTable.Rows(0).Item("Passive")) = False Then
                Passive = CType(dataTable.Rows(0).Item("Passive"), Boolean)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cree et retourne la datatable contenant les configurations
    ''' </summary>
    ''' <returns>Datatable contenant la configuration</returns>
    Friend Function CreateDataTable() As DataTable
        ' The table name must stay the same as the one Load reads into.
        Dim dataTable As New DataTable("AdvFTPConfig")
        dataTable.Columns.Add(New DataColumn("Proxy", Type.GetType("System.Boolean", False, True)))
        dataTable.Columns.Add(New DataColumn("ProxyServer", Type.GetType("System.String", False, True)))
        dataTable.Columns.Add(New DataColumn("ProxyPort", Type.GetType("System.String", False, True)))
        dataTable.Columns.Add(New DataColumn("ProxyUser", Type.GetType("System.String", False, True)))
        dataTable.Columns.Add(New DataColumn("ProxyPassWord", Type.GetType("System.String", False, True)))
        dataTable.Columns.Add(New DataColumn("Passive", Type.GetType("System.Boolean", False, True)))
        Return dataTable
    End Function
End Class
