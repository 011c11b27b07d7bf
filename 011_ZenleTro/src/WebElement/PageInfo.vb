' Holds the context for rendering one page: its path without extension, culture, language code,
' render mode, associated and relative paths, and editor texts, all as plain settable values. It
' also keeps a PHP version string that comes from the working system's online connection. The
' constructor asks for that version once, and the PHPVersion getter may ask again through
' GetPHPVersion. GetPHPVersion only queries an FTP connection; for any other connection it yields
' an empty string.
Imports zenleTro.WebSite
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.StylesManager.CSSItems
Imports zenleTro.WebElement.Editors.Designer.Cell.CssItems

Namespace WebElement

    Public NotInheritable Class PageInfo
        Implements IDisposable


        Private _PagePath As String
        Private _Culture As String
        Private _LanguageCode As String
        Private _RenderMode As String
        Private _PageAssociatePath As String
        Private _OEVersion As String
        Private _RelativePath As String
        Private _EditorTexts As Dictionary(Of String, String)
        ''' <summary>
        ''' An empty value means no version was found. The literal "phpOK" is the one value the
        ''' getter returns without querying again.
        ''' </summary>
        Private _PHPVersion As String
        Public Property PHPVersion As String
            Get
                ' Phpversion
                If String.IsNullOrEmpty(_PHPVersion) Then
                    Return String.Empty
                End If

                ' Any non-empty value other than "phpOK" is replaced by a fresh GetPHPVersion call
                ' on every read, so reading this property can contact the FTP connection. For
                ' example, a stored "7.4" is fetched again each time the property is read.
                If Not _PHPVersion.Equals("phpOK") Then
                    _PHPVersion = GetPHPVersion()
                End If

                Return _PHPVersion
            End Get
            Set(ByVal value As String)
                _PHPVersion = value
            End Set
        End Property


        Public Property OEVersion As String
            Get
                Return _OEVersion
            End Get
            Set(value As String)
                _OEVersion = value
            End Set
        End Property

        Public Property PagePath() As String
            Get
                Return _PagePath
            End Get
            Set(ByVal value As String)
                ' Keeps only the text before the first '.', so "dir/page.ext" becomes "dir/page"
                ' and "a.b/page.ext" becomes "a". A value without '.' makes IndexOf return -1, and
                ' Substring then throws ArgumentOutOfRangeException. A value of Nothing throws
                ' NullReferenceException.
                _PagePath = value.Substring(0, value.IndexOf("."))
            End Set
        End Property

        Public Property Culture() As String
            Get
                Return _Culture
            End Get
            Set(ByVal value As String)
                _Culture = value
            End Set
        End Property

        Public Property LanguageCode() As String
            Get
                Return _LanguageCode
            End Get
            Set(ByVal value As String)
                _LanguageCode = value
            End Set
        End Property

        Public Property RelativePath() As String
            Get
                Return _RelativePath
            End Get
            Set(value As String)
                _RelativePath = value
            End Set
        End Property

        Public Property RenderMode() As String
            Get
                Return _RenderMode
            End Get
            Set(ByVal value As String)
                _RenderMode = value
            End Set
        End Property

        Public Property PageAssociatePath() As String
            Get
                Return _PageAssociatePath
            End Get
            Set(ByVal value As String)
                _PageAssociatePath = value
            End Set
        End Property

        Public Property EditorTexts As Dictionary(Of String, String)
            Get
                Return _EditorTexts
            End Get
            Set(value As Dictionary(Of String, String))
                _EditorTexts = value
            End Set
        End Property

        ''' <summary>
        ''' Only the path and culture are cleared; every other field keeps its value.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            _PagePath = Nothing
            _Culture = Nothing
        End Sub

        ''' <summary>
        ''' Construction reads Tools.Common.GlobalConfiguration.WorkingSystem, so that configuration
        ''' must exist before any PageInfo is created.
        ''' </summary>
        Public Sub New()
            ' Phpversion
            _PHPVersion = GetPHPVersion()
        End Sub

        Public Function GetPHPVersion() As String

            ' Any connection type other than FTP gives an empty string, and the PHPVersion getter
            ' then returns it without making further calls.
            If Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection.TypeConnection <> WebSite.Config.BrilavikConnectionType.Ftp Then
                Return String.Empty
            End If
            Return (CType((Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection), WebSite.Connection.FTPConnection)).GetPhpVersion()
        End Function

    End Class

End Namespace
