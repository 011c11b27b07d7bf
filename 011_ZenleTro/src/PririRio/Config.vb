' Per-project settings stored as a serialized file under the project folder: the Google refresh
' token, its ID and key, and the website URL being edited. Load migrates the old .dat file,
' deserializes the current one and restores ProjectPath, which is not serialized. Save writes the
' object back to the same place. UpdateOnlineRefreshToken pulls a refresh token from an online
' service and saves only when the token changes. DataPageAttr turns page flags into HTML-encoded
' JSON.
Imports System.IO
Imports zenleTro.WebSite.Config
Imports zenleTro.WebSite.Connection
Imports Newtonsoft.Json
Imports System.Net

Namespace PririRio
<Serializable>
Public Class Config
'----------------------------------------------------
#Region "Locals"
    Public Const FilePath As String = "Common\GL\Config.cfg"
    Public Const FilePath_Old As String = "Common\GL\Config.dat"

    Private Const OnlineRefreshTokenUri As String = "https://app.sitetools.example/User/PririRio/GOAuth2/GetCode.aspx"

    ''' <summary>
    ''' Excluded from serialization, so a deserialized instance has no project path until Load sets
    ''' it; Path.Combine in Save throws on a Nothing path.
    ''' </summary>
    <NonSerialized>
    Private _ProjectPath As String
    Private _GRefreshAccessToken As String
    Private _GKey As String
    Private _GID As Integer
    Private _WebSiteUrl As String 'Web Site ktoru editujem

#End Region
'----------------------------------------------------
#Region "Constructor"
    Private Sub New(ByVal projectPath As String)
        _ProjectPath = projectPath
    End Sub
#End Region  'Constructor
'----------------------------------------------------
#Region "Properties"
    Private Property ProjectPath As String
        Get
            Return _ProjectPath
        End Get
        Set(value As String)
            _ProjectPath = value
        End Set
    End Property
    Public Property GRefreshAccessToken As String
        Get
            Return _GRefreshAccessToken
        End Get
        Set(value As String)
            _GRefreshAccessToken = value
        End Set
    End Property
    Public Property GID As Integer
        Get
            Return _GID
        End Get
        Set(value As Integer)
            _GID = value
        End Set
    End Property
    Public Property GKey As String
        Get
            Return _GKey
        End Get
        Set(value As String)
            _GKey = value
        End Set
    End Property
    ''' <summary>Path Web Site Url ktoru editujem</summary>
    Public Property WebSiteUrl As String
        Get
            Return _WebSiteUrl
        End Get
        Set(ByVal value As String)
            ' Any change of URL, including to or from Nothing, drops the refresh token; assigning
            ' the same value keeps it.
            If Not String.Equals(_WebSiteUrl, value) Then
                _GRefreshAccessToken = Nothing
            End If
            _WebSiteUrl = value
        End Set
    End Property

#End Region
'----------------------------------------------------
#Region "Public functions"
    ''' <summary>Synchronizuje nastavenia lokalneho config s tymi daynymi v globalConfig </summary>
    ''' <param name="globalConfig">Globalna Config</param>
    Friend Sub SynchronizeConfig(ByVal globalConfig As GlobalConfig)
        ' Writes the field directly, skipping the setter, so the refresh token survives the sync.
        ' The online connection must be an FTPConnection, since TryCast gives Nothing for any
        ' other type.
        _WebSiteUrl = TryCast(globalConfig.WorkingSystem.OnlineConnection, FTPConnection).WebSiteUrl
        Save()
    End Sub

    Public Function UpdateOnlineRefreshToken() As Boolean
        Dim token As String = FindOnlineRefreshToken()
        ' Saves and returns True only for a non-empty token that differs from the stored one.
        If Not String.IsNullOrEmpty(token) AndAlso token <> GRefreshAccessToken Then
            GRefreshAccessToken = token
            Save()
            Return True
        End If
        Return False
    End Function

    Private Function FindOnlineRefreshToken() As String
        Try
            Using client As New WebClient()
                Dim json As String
                json = client.DownloadString(OnlineRefreshTokenUri & "?id=" & GID & "&key=" & GKey)
                ' Expects a reply of the form "Token=abc". The six-character prefix is cut, giving
                ' "abc". Any other reply, or any exception, yields Nothing.
                If json.StartsWith("Token=") Then
                    Return json.Substring(6)
                End If
            End Using
        Catch ex As Exception
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Ulozi konfiguraciu do suboru
    ''' </summary>
    Public Sub Save()
        Dim cfgPath As String = Path.Combine(ProjectPath, FilePath)
        Serialization.SerializeFile(Me, cfgPath)
    End Sub

    ''' <summary>
    ''' Nacita konfiguraciu zo suboru
    ''' </summary>
    ''' <returns>Config object</returns>
    Public Shared Function Load(ByVal projectPath As String) As Config
        Try
            Dim cfgPath As String = Path.Combine(projectPath, FilePath)
            Dim cfgPathOld As String = Path.Combine(projectPath, FilePath_Old)
            ' Migration: an old .dat file is deleted if a .cfg file already exists; otherwise it
            ' is renamed to .cfg.
            If File.Exists(cfgPathOld) Then
                If File.Exists(cfgPath) Then
                    OEIO.File.Delete(cfgPathOld, True, True)
                Else
                    File.Move(cfgPathOld, cfgPath)
                End If
            End If

            If File.Exists(cfgPath) Then
                Dim cfg As Config = CType(Serialization.DeserializeFile(cfgPath, Serialization.EnuFileType.Undefined, Nothing), Config)
                ' Restores the non-serialized path so that Save works on the loaded object.
                cfg.ProjectPath = projectPath
                Return cfg
            Else
                Return New Config(projectPath)
            End If
        Catch ex As Exception
            ' Any failure, including a corrupt file, is reported and replaced by an empty Config
            ' for the same path, so callers always get an object back.
            OEBug.Capture(ex, True, True, "")
            Return New Config(projectPath)
        End Try
    End Function
#End Region
'----------------------------------------------------
End Class

Public Class DataPageAttr
    Public Property KeywordsHomeNotInherits As Boolean

    Public Shared Function GetData(page As WebElement.Page) As String
        Dim dpa As New DataPageAttr() With {
                .KeywordsHomeNotInherits = page.KeywordsHomeNotInherits
            }

        ' HTML-encoding lets the JSON sit inside an attribute value; for example, quotes become
        ' &quot;.
        Return System.Web.HttpUtility.HtmlEncode(WebElement.Utils.JsonSerializer(dpa))
    End Function

End Class

End Namespace
