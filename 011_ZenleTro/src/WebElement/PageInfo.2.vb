' Holds per-page settings as plain properties: path, culture, render mode, associate path,
' relative path, a version string and a dictionary of editor texts. It also holds a PHP version
' string read from the online connection when that connection is FTP. The PagePath setter is the
' only one that changes its input; the others store the value as given.
Imports ZenleTro.WebElement.Common

Namespace WebElement

    ''' <summary>
    ''' Informations constantes de la page
    ''' </summary>
    ''' <remarks></remarks>
    Public NotInheritable Class PageInfo : Implements IDisposable

        Private _PagePath As String
        Private _Culture As String
        Private _RenderMode As String
        Private _PageAssociatePath As String
        Private _OEVersion As String
        Private _RelativePath As String
        Private _EditorTexts As Dictionary(Of String, String)
        ''' <summary>
        ''' The initializer calls GetPHPVersion when each instance is built, so every new PageInfo
        ''' queries an FTP online connection once and stores String.Empty for any other connection
        ''' type.
        ''' </summary>
        Private _PHPVersion As String = GetPHPVersion()

        ReadOnly Property PHPVersion() As String
            Get
                ' An empty or Nothing value cached at construction is returned as String.Empty
                ' without asking again. A non-empty cached value leads to a fresh GetPHPVersion
                ' call on every read, and that result replaces the cache.
                If String.IsNullOrEmpty(_PHPVersion) Then Return String.Empty
                _PHPVersion = GetPHPVersion()
                Return _PHPVersion
            End Get
        End Property

        Property OEVersion() As String
            Get
                Return _OEVersion
            End Get
            Set(ByVal value As String)
                _OEVersion = value
            End Set
        End Property

        Property PagePath() As String
            Get
                Return _PagePath
            End Get
            Set(ByVal value As String)
                ' Keeps the text before the first dot: "news/index.aspx" gives "news/index", and
                ' "a.b/page.x" gives "a" because a dot in a folder name cuts there too. With no
                ' dot, IndexOf returns -1 and Substring throws ArgumentOutOfRangeException;
                ' Nothing throws NullReferenceException.
                _PagePath = value.Substring(0, value.IndexOf("."))
            End Set
        End Property

        Property Culture() As String
            Get
                Return _Culture
            End Get
            Set(ByVal value As String)
                _Culture = value
            End Set
        End Property

        Property RelativePath() As String
            Get
                Return _RelativePath
            End Get
            Set(ByVal value As String)
                _RelativePath = value
            End Set
        End Property

        Property RenderMode() As String
            Get
                Return _RenderMode
            End Get
            Set(ByVal value As String)
                _RenderMode = value
            End Set
        End Property

        Property PageAssociatePath() As String
            Get
                Return _PageAssociatePath
            End Get
            Set(ByVal value As String)
                _PageAssociatePath = value
            End Set
        End Property

        ''' <summary>
        ''' Stockage des diverses textes utilisés par l'éditeur
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property EditorTexts() As Dictionary(Of String, String)
            Get
                Return _EditorTexts
            End Get
            Set(ByVal value As Dictionary(Of String, String))
                _EditorTexts = value
            End Set
        End Property

        ''' <summary>
        ''' Only _PagePath and _Culture are set to Nothing. The editor text dictionary and the other
        ''' strings stay referenced.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            _PagePath = Nothing
            _Culture = Nothing
        End Sub

        Public Function GetPHPVersion() As String
            ' The FTP check guards the next line, which assigns OnlineConnection to an
            ' FTPConnection variable only when TypeConnection is Ftp.
            If Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection.TypeConnection = WebSite.Config.BrilavikConnectionType.Ftp Then
                Dim Conn As WebSite.Connection.FTPConnection = Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection
                Return Conn.GetPhpVersion()
            Else
                Return String.Empty
            End If
        End Function
    End Class

End Namespace
