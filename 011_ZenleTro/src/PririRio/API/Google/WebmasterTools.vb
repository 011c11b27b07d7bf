' Keeps a per-site disk cache of Google Webmaster Tools XML feeds and registration state, and
' sends the requests that add a site or a sitemap. DownloadData hands the access token to a lazily
' built TIUpdaterWMT, whose UpdateDataOrFiles calls back into DownloadAllXML and then lists the
' cached files with its TInputDB base. Each download clears the matching in-memory OEXmlDocument,
' so the lazy XmlDoc properties reread the new file on their next access. Registration state lives
' in a flag file that is empty after OnRegistrationOk and non-empty after OnValidationOk, and
' WebsiteValidated reads it before falling back to the sites feed.
Imports System.IO
Imports System.Xml
Imports System.Data.SQLite
Imports zenleTro.TII
Imports zenleTro.WebSite

Namespace PririRio.API.Google
Public Class WebmasterTools
'--------------------------------------------------------------
#Region "Locals"
    Public Const cDisable_WMT_XML As Boolean = True

    Private Const APIBaseURLv2 As String = "https://www.google.com/webmasters/tools/feeds/"
    Private Const APIBaseURLv3 As String = "https://www.googleapis.com/webmasters/v3/sites/"
    ''' <summary>
    ''' Refresh interval in hours, handed to the updater's UpdateInterval_Hours when the updater is
    ''' first built.
    ''' </summary>
    Private Const CacheDuration As Integer = 4 'hours

    Private _Updater As TIUpdaterWMT

    ''' <summary>
    ''' Folder under the site path that holds every cached feed and the flag file.
    ''' </summary>
    Private ReadOnly _CachePath As String 'Cache directori
    Private ReadOnly _SiteURI As Uri
    Private ReadOnly _SitePath As String
    Private ReadOnly _SiteUrlEncoded As String

    Private ReadOnly _XmlPathSitesFeed As String
    ''' <summary>
    ''' Presence of the file means the site was registered; any content, written by OnValidationOk,
    ''' marks it as validated.
    ''' </summary>
    Private ReadOnly _XmlPathRegistrationOk As String 'Flag pre registraciu bez validacie
    Private ReadOnly _XmlPathKeywordsFeed As String
    Private ReadOnly _XmlPathSitemaps As String
    Private ReadOnly _XmlPathMessages As String
    Private ReadOnly _XmlPathCrawlissues As String

    Private _XmlDocSitesFeed As OEXmlDocument
    Private _XmlDocKeywordsFeed As OEXmlDocument
    Private _XmlDocSitemaps As OEXmlDocument
    Private _XmlDocMessages As OEXmlDocument
    Private _XmlDocCrawlissues As OEXmlDocument

#End Region
'--------------------------------------------------------------
#Region "Constructor"
    Public Sub New(ByVal sitePath As String, ByVal siteUri As String)
        ' New Uri throws for a relative or malformed siteUri, so a bad address fails at
        ' construction rather than at download time.
        _SiteURI = New Uri(siteUri)
        _CachePath = Path.Combine(sitePath, "Common\APICache\WebmasterTools\")
        _SitePath = sitePath
        _SiteUrlEncoded = Common.EncodeSiteUrl(_SiteURI, False)

        ' These paths read the CachePath property, so _CachePath must already be assigned above
        ' when they are built.
        _XmlPathSitesFeed = Path.Combine(CachePath, "SitesFeed.xml")
        _XmlPathRegistrationOk = Path.Combine(CachePath, "RegistrationOk.flag")
        _XmlPathKeywordsFeed = Path.Combine(CachePath, "KeywordsFeed.xml")
        _XmlPathSitemaps = Path.Combine(CachePath, "Sitemaps.xml")
        _XmlPathMessages = Path.Combine(CachePath, "Messages.xml")
        _XmlPathCrawlissues = Path.Combine(CachePath, "Crawlissues.xml")
    End Sub
#End Region
'--------------------------------------------------------------
#Region "Properties"
    Public ReadOnly Property SiteURI() As Uri
        Get
            Return _SiteURI
        End Get
    End Property
    Private ReadOnly Property SiteUrlEncoded() As String
        Get
            Return _SiteUrlEncoded
        End Get
    End Property
    Public ReadOnly Property SitePath() As String
        Get
            Return _SitePath
        End Get
    End Property
    Public ReadOnly Property CachePath() As String
        Get
            Return _CachePath
        End Get
    End Property

    ''' <summary>Path k SitesFeed.xml File(all websites for account, path isn't supported)</summary>
    Public ReadOnly Property XmlPathSitesFeed() As String
        Get
            Return _XmlPathSitesFeed
        End Get
    End Property

    ''' <summary>Path k RegistrationOk.flag File</summary>
    Public ReadOnly Property XmlPathRegistrationOk() As String
        Get
            Return _XmlPathRegistrationOk
        End Get
    End Property

    ''' <summary>Path k Keywordsfeed.xml File</summary>
    Public ReadOnly Property XmlPathKeywordsFeed() As String
        Get
            Return _XmlPathKeywordsFeed
        End Get
    End Property

    ''' <summary>Path k Sitemaps.xml File</summary>
    Public ReadOnly Property XmlPathSitemaps() As String
        Get
            Return _XmlPathSitemaps
        End Get
    End Property

    ''' <summary>Path k Messages.xml File</summary>
    Public ReadOnly Property XmlPathMessages As String
        Get
            Return _XmlPathMessages
        End Get
    End Property

    ''' <summary>Path k Crawlissues.xml File</summary>
    Public ReadOnly Property XmlPathCrawlissues() As String
        Get
            Return _XmlPathCrawlissues
        End Get
    End Property

    'XML document cache

    ''' <summary>XmlDocument objekt nacitaneho SitesFed.xml suboru (ma Cache - udrzuje subor necitatelny)</summary>
    Public ReadOnly Property XmlDocSitesFeed() As OEXmlDocument
        Get
            ' Loaded only on first access and kept until DownloadSitesFeed clears the field.
            ' XmlDocument.Load throws when the file is missing, so callers check for the file
            ' first, as WebsiteValidated does.
            If _XmlDocSitesFeed Is Nothing Then
                _XmlDocSitesFeed = New OEXmlDocument()
                _XmlDocSitesFeed.Load(XmlPathSitesFeed)
            End If
            Return _XmlDocSitesFeed
        End Get
    End Property

    ''' <summary>XmlDocument objekt nacitaneho Keywordsfeed.xml suboru (ma Cache - udrzuje subor necitatelny)</summary>
    Public ReadOnly Property XmlDocKeywordsFeed() As OEXmlDocument
        Get
            ' Same lazy pattern; DownloadKeywordsFeed sets the field back to Nothing so the fresh
            ' file is read.
            If _XmlDocKeywordsFeed Is Nothing Then
                _XmlDocKeywordsFeed = New OEXmlDocument()
                _XmlDocKeywordsFeed.Load(XmlPathKeywordsFeed)
            End If
            Return _XmlDocKeywordsFeed
        End Get
    End Property

    ''' <summary>XmlDocument objekt nacitaneho Sitemaps.xml suboru (ma Cache - udrzuje subor necitatelny)</summary>
    Public ReadOnly Property XmlDocSitemaps() As OEXmlDocument
        Get
            If _XmlDocSitemaps Is Nothing Then
                _XmlDocSitemaps = New OEXmlDocument()
                _XmlDocSitemaps.Load(XmlPathSitemaps)
            End If
            Return _XmlDocSitemaps
        End Get
    End Property

    ''' <summary>XmlDocument objekt nacitaneho Messages.xml suboru (ma Cache - udrzuje subor necitatelny)</summary>
    Public ReadOnly Property XmlDocMessages() As OEXmlDocument
        Get
            If _XmlDocMessages Is Nothing Then
                _XmlDocMessages = New OEXmlDocument()
                _XmlDocMessages.Load(XmlPathMessages)
            End If
            Return _XmlDocMessages
        End Get
    End Property

    ''' <summary>XmlDocument objekt nacitaneho Crawlissues.xml suboru (ma Cache - udrzuje subor necitatelny)</summary>
    Public ReadOnly Property XmlDocCrawlissues() As OEXmlDocument
        Get
            If _XmlDocCrawlissues Is Nothing Then
                _XmlDocCrawlissues = New OEXmlDocument()
                _XmlDocCrawlissues.Load(XmlPathCrawlissues)
            End If
            Return _XmlDocCrawlissues
        End Get
    End Property

    Private ReadOnly Property Updater As TIUpdaterWMT
        Get
            ' Built once with this instance as its parent, so its UpdateDataOrFiles can call
            ' DownloadAllXML and read the cache paths.
            If _Updater Is Nothing Then
                _Updater = New TIUpdaterWMT(Me)
                _Updater.UpdateInterval_Hours = CacheDuration
            End If
            Return _Updater
        End Get
    End Property

#End Region
'--------------------------------------------------------------
#Region "Public Functions"
    Public Sub DownloadData(ByVal accessToken As String, Optional force As Boolean = False, Optional ByVal sqlCommand As SQLiteCommand = Nothing)
        ' The token is stored on every call because UpdateDataOrFiles reads it from the updater
        ' instead of receiving it as an argument.
        Updater.SetAccessToken(accessToken)
        ' With force, SetNeedUpdate runs before UpdateIfTime; without it, the updater's own
        ' schedule decides whether to download.
        If force Then
            Updater.SetNeedUpdate(Nothing)
        End If
        Updater.UpdateIfTime(sqlCommand)
    End Sub

    ''' <summary>Stiahne vsetky XML subory z google</summary>
    ''' <returns>Return True only when changes were detected  - only for UpdateIfTime()</returns>
    Friend Function DownloadAllXML(ByVal accessToken As String) As Boolean
        Dim allDownloadedOK As Boolean = False
        ' Without a token nothing is requested and no cache file is touched.
        If String.IsNullOrEmpty(accessToken) Then Return False


        ' The sites feed gates all the others: only the exact report "Ok" lets the per-site feeds
        ' be fetched.
        Dim downloadSitesErrMsg As String = DownloadSitesFeed(accessToken)
        If Not String.Equals(downloadSitesErrMsg, "Ok") Then
            ' Null-safe test for a 404 in the report. For example, a report containing "404" wipes
            ' the cache below, while a timeout message returns False and keeps the old files.
            If If(String.IsNullOrEmpty(downloadSitesErrMsg), False, downloadSitesErrMsg.Contains("404")) Then
                Dim fInfo As FileInfo
                'Reset registracie
                fInfo = New FileInfo(XmlPathCrawlissues)
                If fInfo.Exists Then
                    fInfo.Delete()
                End If
                fInfo = New FileInfo(XmlPathKeywordsFeed)
                If fInfo.Exists Then
                    fInfo.Delete()
                End If
                fInfo = New FileInfo(XmlPathMessages)
                If fInfo.Exists Then
                    fInfo.Delete()
                End If
                fInfo = New FileInfo(XmlPathSitemaps)
                If fInfo.Exists Then
                    fInfo.Delete()
                End If
                fInfo = New FileInfo(XmlPathSitesFeed)
                If fInfo.Exists Then
                    fInfo.Delete()
                End If
                fInfo = New FileInfo(XmlPathRegistrationOk)
                If fInfo.Exists Then
                    fInfo.Delete()
                End If
            End If
            ' Every failed sites-feed download ends here with False, whether or not the reset ran.
            Return False
        End If

        ' VB's Or evaluates every operand, so all four feeds are downloaded even after one returns
        ' True. The result is True when any of them returns True. The leading allDownloadedOK is
        ' still False and only starts the chain.
        allDownloadedOK =
            allDownloadedOK Or
            DownloadKeywordsFeed(accessToken) Or
            DownloadSitemaps(accessToken) Or
            DownloadMessages(accessToken) Or
            DownloadCrawlissues(accessToken)

        Return allDownloadedOK
    End Function

    ''' <summary>Vypyta si a ulozi SiteFeed xml subor</summary>
    Private Function DownloadSitesFeed(ByVal accessToken As String) As String
        ' Clears the cached document so that XmlDocSitesFeed reloads the file this download
        ' writes.
        _XmlDocSitesFeed = Nothing
        Dim requestUrl As String = "https://www.google.com/webmasters/tools/feeds/sites/" & SiteUrlEncoded
        ' Returns a report string rather than a Boolean; DownloadAllXML treats "Ok" as success and
        ' looks for "404" in any other text.
        Return Common.DownloadFileWithReport(accessToken, requestUrl, XmlPathSitesFeed)
    End Function

    Friend Sub OnRegistrationOk()
        ' Creates an empty flag. Create returns an open FileStream, which is closed at once so
        ' that later AppendText and Delete calls can open the file.
        Dim fInfo As New FileInfo(XmlPathRegistrationOk)
        If Not fInfo.Exists Then
            fInfo.Create.Close()
        End If
    End Sub

    Friend Sub OnValidationOk()
        ' Writes only if OnRegistrationOk has already created the flag. The appended text gives
        ' the file a non-zero length, which WebsiteValidated takes as validated. Repeated calls
        ' append the text again.
        Dim fInfo As New FileInfo(XmlPathRegistrationOk)
        If fInfo.Exists Then
            Dim w As StreamWriter = fInfo.AppendText
            w.Write("Validation Ok")
            w.Flush()
            w.Close()
        End If
    End Sub

    ''' <summary>Vypyta si a ulozi KeywordsFeed xml subor, ulozi data do XmlDocKeywordsFeed</summary>
    Private Function DownloadKeywordsFeed(ByVal accessToken As String) As Boolean
        _XmlDocKeywordsFeed = Nothing
        ' Per-site feed: the encoded site URL sits between the v2 base and the feed name.
        Dim requestUrl As String = APIBaseURLv2 & SiteUrlEncoded & "/keywords/"
        Return Common.DownloadFile(accessToken, requestUrl, XmlPathKeywordsFeed)
    End Function

    ''' <summary>Vypyta si a ulozi Sitemaps xml subor, ulozi data do XmlDocSitemaps vlastnosti</summary>
    ''' <remarks>Update nie je aktualne mozny</remarks>
    Private Function DownloadSitemaps(ByVal accessToken As String) As Boolean
        _XmlDocSitemaps = Nothing
        Dim requestUrl As String = APIBaseURLv2 & SiteUrlEncoded & "/sitemaps/"
        Return Common.DownloadFile(accessToken, requestUrl, XmlPathSitemaps)
    End Function

    ''' <summary>Vypyta si a ulozi Messages xml subor</summary>
    ''' <remarks>Vsetky spravy aj nie spatne</remarks>
    Private Function DownloadMessages(ByVal accessToken As String) As Boolean
        _XmlDocMessages = Nothing
        ' Unlike the other feeds, this address has no site part, so what is cached is not limited
        ' to this site by its URL.
        Return Common.DownloadFile(accessToken, "https://www.google.com/webmasters/tools/feeds/messages/", XmlPathMessages)
    End Function

    ''' <summary>Vypyta si a ulozi Crawlissues xml subor, ulozi data do XmlDocCrawlissues vlastnosti</summary>
    ''' <remarks>Vracia to co sa zda spatne - uplne nieco ine ako chyby v Websites Tools</remarks>
    Private Function DownloadCrawlissues(ByVal accessToken As String) As Boolean
        _XmlDocCrawlissues = Nothing
        Dim requestUrl As String = APIBaseURLv2 & SiteUrlEncoded & "/crawlissues/"
        Return Common.DownloadFile(accessToken, requestUrl, XmlPathCrawlissues)
    End Function

    Public Function WebsiteExit() As Boolean
        ' True once anything is known about the site: either a cached sites feed or a registration
        ' flag, empty or not.
        Return File.Exists(XmlPathSitesFeed) OrElse File.Exists(XmlPathRegistrationOk)
    End Function

    ''' <summary>Funkcia ktora vracia True ak web site bola overena v google webmaster tols, a false ak nebola
    ''' + postupy "file upload", "DNS record", "tag v hlavicke webstranky"
    ''' </summary>
    Public Function WebsiteValidated() As Boolean
        Dim fInfo As New FileInfo(XmlPathRegistrationOk)
        ' A non-empty flag wins without reading any XML. An empty flag, written only at
        ' registration, falls through to the feed.
        If fInfo.Exists AndAlso fInfo.Length > 0 Then Return True

        ' Checked first because XmlDocSitesFeed would throw when loading a missing file.
        If Not File.Exists(XmlPathSitesFeed) Then Return False

        Dim nodeVerified As XmlNode
        ' The root and wt prefixes in the XPath are resolved by the namespace manager from
        ' Common.XmlAtomManager.
        nodeVerified = XmlDocSitesFeed.SelectSingleNode("/root:entry/wt:verified", Common.XmlAtomManager(XmlDocSitesFeed))
        If nodeVerified IsNot Nothing Then
            ' Convert.ToBoolean accepts "true" or "false" in any letter case; any other text
            ' throws FormatException.
            Return Convert.ToBoolean(nodeVerified.InnerText)
        End If

        ' A missing verified element counts as not validated.
        Return False

    End Function

    Public Function SiteMapExist() As Boolean
        Return File.Exists(XmlPathSitemaps)
    End Function

    ''' <summary>Add new site - bez beziacej aplikacie sa zda nedostupny "file upload", "DNS record", "tag v hlavicke webstranky"</summary>
    ''' <returns>Returns True in success</returns>
    ''' <remarks>
    ''' Priamo sa vztahuje na applikaciu ktora chce menit hodnoty tohto web site.
    ''' Jeden account ma vacsi počet web sites. Jeden web site ma subory na jednej url
    ''' </remarks>
    Friend Function AddWebsite(ByVal accessToken As String) As Boolean
        ' PUT to the v3 sites endpoint with the encoded site URL; the Boolean result is passed
        ' straight through.
        If Common.SendRequestPut(accessToken, APIBaseURLv3 & SiteUrlEncoded) Then
            Return True
        Else
            Return False
        End If
    End Function

    Friend Function AddSitemap(ByVal accessToken As String) As Boolean
        ' The sitemap address is the encoded site URL followed by "sitemap.xml", placed after the
        ' site's /sitemaps/ segment.
        If Common.SendRequestPut(accessToken, APIBaseURLv3 & SiteUrlEncoded & "/sitemaps/" & SiteUrlEncoded & "sitemap.xml") Then
            Return True
        Else
            Return False
        End If
    End Function

    Friend Sub Registration(ByVal accessToken As String)
        ' Opens the registration form modally with this instance and the token, and returns only
        ' after the user closes it.
        Dim frm As New FrmWebmasterTools(Me, accessToken)
        frm.ShowDialog()
    End Sub

#End Region
'--------------------------------------------------------------
#Region "Class OEXmlDocument"
    ''' <summary>
    ''' XmlDocument that resolves XPath through the Atom namespace manager, so callers can use the
    ''' same prefixes as WebsiteValidated.
    ''' </summary>
    Public Class OEXmlDocument
        Inherits XmlDocument

        ''' <summary>
        ''' Built on the first query and reused for the rest of this instance's life.
        ''' </summary>
        Private _atomManager As XmlNamespaceManager = Nothing

        Public Function GetNode(ByVal xPath As String, Optional parentNode As XmlNode = Nothing) As XmlNode
            ' Returns Nothing for an empty XPath or for a document with no child nodes, such as
            ' one never loaded, instead of running the query.
            If String.IsNullOrEmpty(xPath) OrElse ChildNodes Is Nothing OrElse ChildNodes.Count < 1 Then Return Nothing
            If _atomManager Is Nothing Then
                _atomManager = Common.XmlAtomManager(Me)
            End If
            ' A parent node scopes the query, so relative paths resolve from that node; without
            ' one, the query runs from the document.
            If parentNode IsNot Nothing Then
                Return parentNode.SelectSingleNode(xPath, _atomManager)
            End If
            Return SelectSingleNode(xPath, _atomManager)
        End Function

        Public Function GetNodes(ByVal xPath As String, Optional parentNode As XmlNode = Nothing) As XmlNodeList
            ' Same guards and scoping as GetNode, but returns every match.
            If String.IsNullOrEmpty(xPath) OrElse ChildNodes Is Nothing OrElse ChildNodes.Count < 1 Then Return Nothing
            If _atomManager Is Nothing Then
                _atomManager = Common.XmlAtomManager(Me)
            End If
            If parentNode IsNot Nothing Then
                Return parentNode.SelectNodes(xPath, _atomManager)
            End If
            Return SelectNodes(xPath, _atomManager)
        End Function

        Public Function NodeExists(ByVal path As String, Optional parentNode As XmlNode = Nothing) As Boolean
            Return GetNode(path, parentNode) IsNot Nothing
        End Function

        Public Function GetNodeValue(ByVal path As String, Optional parentNode As XmlNode = Nothing) As String
            Dim xNode As XmlNode
            xNode = GetNode(path, parentNode)
            ' A missing node yields Nothing rather than an empty string, so callers can tell an
            ' absent node from an empty one.
            If xNode Is Nothing Then Return Nothing
            Return xNode.InnerText
        End Function

        Public Function GetNodeXml(ByVal path As String, Optional parentNode As XmlNode = Nothing) As String
            Dim xNode As XmlNode
            xNode = GetNode(path, parentNode)
            If xNode Is Nothing Then Return Nothing
            ' InnerXml keeps the child markup. For <a><b>x</b></a>, GetNodeXml on a gives
            ' "<b>x</b>", while GetNodeValue gives "x".
            Return xNode.InnerXml
        End Function

    End Class
#End Region
'--------------------------------------------------------------
#Region "Class TIUpdaterWMT"
    ''' <summary>
    ''' Schedules the feed downloads through TInputDB and registers the cache files with it.
    ''' </summary>
    Public Class TIUpdaterWMT
        Inherits TInputDB

        Public Const CSerial As String = "WMT"

        Private _Parent As WebmasterTools
        Private _AccessToken As String

        Friend Sub New(ByVal wmt As WebmasterTools)
            ' Passes the serial and no SQLite command to the base, then takes its path from the
            ' parent's site path.
            MyBase.New(CSerial, Nothing)
            UpdatePath(wmt.SitePath)
            _Parent = wmt
        End Sub

        Friend Sub SetAccessToken(ByVal at As String)
            _AccessToken = at
        End Sub

        Protected Overrides Function UpdateDataOrFiles() As Boolean
            If _Parent Is Nothing Then Return False
            ' The Boolean from DownloadAllXML is not used; True is returned below whenever a
            ' parent exists.
            _Parent.DownloadAllXML(_AccessToken)
            With Files(False)
                ' Cleared first so that each update lists the six cache paths exactly once,
                ' whether or not each file was written this time.
                .Clear()
                AddFileByAbsPath(_Parent.XmlPathCrawlissues)
                AddFileByAbsPath(_Parent.XmlPathKeywordsFeed)
                AddFileByAbsPath(_Parent.XmlPathMessages)
                AddFileByAbsPath(_Parent.XmlPathSitemaps)
                AddFileByAbsPath(_Parent.XmlPathSitesFeed)
                AddFileByAbsPath(_Parent.XmlPathRegistrationOk)
            End With

            Return True
        End Function

    End Class
#End Region
End Class
End Namespace
