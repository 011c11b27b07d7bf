' Builds the .htaccess text for two commands: password or IP protection of one site path, and URL
' rewriting from virtual page paths to physical ones. HtCdePwdProtect renders either Allow/Deny
' lines or Basic authentication lines that point at a .htpasswd_<id> file under the online
' connection's RootPath parameter. That text is written bare for a folder, or inside one Files
' block per active language for a page. HtCdeURLRewriting keeps a map of virtual to physical
' paths, filled by hand or by UpdateAuto from the links map. It renders one RewriteRule per page,
' followed by folder-level rules derived from the same map. Both read the online connection
' settings at render time.
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.Tools
Imports zenleTro.Modules

Namespace WebElement.HtAccess

    <Serializable>
    Friend NotInheritable Class HtCdePwdProtect
        Inherits HtCommand

        ''' <summary>
        ''' Selects the Render branch; any value other than IP renders user and password protection.
        ''' </summary>
        Friend Enum EnuTypProtect
            User
            ' Not available for start. Waiting for PHP implement
            IP
        End Enum

        Private _Path As Link
        ''' <summary>
        ''' Set only in the constructor; whether its site path is a folder or a file decides between
        ''' bare and per-file rendering.
        ''' </summary>
        Friend ReadOnly Property Path() As Link
            Get
                Return _Path
            End Get
        End Property


        Private _RootPath As String
        ''' <summary>
        ''' Filled lazily from the connection's RootPath parameter when empty, without marking the
        ''' command as updated. RenderUser reads that parameter directly rather than this property.
        ''' </summary>
        Friend Property RootPath() As String
            Get
                If String.IsNullOrEmpty(_RootPath) AndAlso Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection.ListParam.ContainsKey("RootPath") Then
                    _RootPath = Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection.ListParam("RootPath")
                End If
                Return _RootPath
            End Get
            Set(ByVal value As String)
                _RootPath = value
                IsUpdate = True
            End Set
        End Property


        Private _ListIP As List(Of String)
        ''' <summary>
        ''' Never returns Nothing, because an empty list is created on first read. The setter
        ''' replaces the list and flags the command, but changes made through the returned list do
        ''' not set IsUpdate.
        ''' </summary>
        Friend Property ListIP() As List(Of String)
            Get
                If _ListIP Is Nothing Then
                    _ListIP = New List(Of String)()
                End If
                Return _ListIP
            End Get
            Set(ByVal value As List(Of String))
                _ListIP = value
                IsUpdate = True
            End Set
        End Property


        Private _IdHtpasswd As String
        ''' <summary>
        ''' Suffix of the password file name. RenderUser points AuthUserFile at ".htpasswd_" &amp;
        ''' IdHtpasswd, the same pattern HtPasswd.SaveRender uses with its Id.
        ''' </summary>
        Friend Property IdHtpasswd() As String
            Get
                Return _IdHtpasswd
            End Get
            Set(ByVal value As String)
                _IdHtpasswd = value
                IsUpdate = True
            End Set
        End Property


        Private _TypProtect As EnuTypProtect
        Friend Property TypProtect() As EnuTypProtect
            Get
                Return _TypProtect
            End Get
            Set(ByVal value As EnuTypProtect)
                _TypProtect = value
                IsUpdate = True
            End Set
        End Property


        Public Sub New(ByVal pPath As LinksManager.Link)
            _Path = pPath
            Type = EnuType.Security
            Title = My.Resources.Text.Control._0151
            IsUpdate = True
        End Sub


        Friend Overrides Sub Dispose()
            ' The command treats the Link passed to its constructor as its own and disposes it
            ' here.
            _Path.Dispose()
            _Path = Nothing

            _RootPath = Nothing
            _ListIP.Clear()
            _ListIP = Nothing

            _IdHtpasswd = Nothing
            _TypProtect = Nothing
            MyBase.Dispose()
        End Sub


        ''' <summary>
        ''' The base check runs first and a False there ends the comparison. After it, the path,
        ''' password file ID, IP list and protection type are each checked in turn.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            If Not MyBase.Equals(obj) Then
                Return False
            End If
            Dim hhpR As HtCdePwdProtect = TryCast(obj, HtCdePwdProtect)
            If hhpR Is Nothing Then
                Return False
            End If
            If Path.CompareTo(hhpR.Path) = -1 Then
                Return False
            End If
            If Not IdHtpasswd = hhpR.IdHtpasswd Then
                Return False
            End If
            If Not ListIP.Equals(hhpR.ListIP) Then
                Return False
            End If
            If Not TypProtect = hhpR.TypProtect Then
                Return False
            End If
            Return True
        End Function


        Public Overrides Function ToString() As String
            Dim _TypeString As String
            ' IP gets its own label text; any other type gets the user label.
            If _TypProtect = EnuTypProtect.IP Then
                _TypeString = My.Resources.Text.Control._0175
            Else
                _TypeString = My.Resources.Text.Control._0176
            End If

            Dim _PathString As String = Path.GetSitePath

            ' An empty site path gets the whole-site wording. Otherwise the wording depends on
            ' whether the path is a folder or a file, followed by the path itself.
            If _PathString = "" Then
                Return _TypeString & My.Resources.Text.Control._0177
            Else
                If Tools.Path.IsDirectory(_PathString) Then
                    Return _TypeString & My.Resources.Text.Control._0178 & _PathString
                Else
                    Return _TypeString & My.Resources.Text.Control._0179 & _PathString
                End If
            End If
        End Function


        Friend Shared Function IsPossible() As Boolean
            ' User protection needs an online connection that exists and is activated.
            If Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection Is Nothing OrElse Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection.Activated = False Then
                Return False
            End If
            ' When RootPath is missing or empty, GetPhpInfo is tried first. If it fails, the user
            ' is told, the administration dialog opens on its Advanced tab, and the parameter is
            ' checked once more after the dialog closes.
            If Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection.ListParam.Count = 0 OrElse Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection.ListParam.ContainsKey("RootPath") = False OrElse String.IsNullOrEmpty(Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection.ListParam("RootPath")) Then
                ' When GetPhpInfo returns True, the method returns True without checking RootPath
                ' again.
                If Not Various.GetPhpInfo Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0283, ModMsgBox.MsgBoxType.Info, "")
                    My.Forms.FrmAdmin.ShowDialog(Forms.FrmAdmin.FrmDXAdministrationTabs.Advanced)
                    If Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection.ListParam.Count = 0 OrElse Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection.ListParam.ContainsKey("RootPath") = False OrElse String.IsNullOrEmpty(Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection.ListParam("RootPath")) Then
                        Return False
                    End If
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' Joins the entries with ", ", so entries A and B give "A, B", and an empty list gives an
        ''' empty string. The separator is added only once text exists, so leading empty entries add
        ''' none.
        ''' </summary>
        Friend Function ListIPToString() As String
            Dim _Str As String = String.Empty
            For Each _S As String In ListIP
                If Not String.IsNullOrEmpty(_Str) Then
                    _Str &= ", "
                End If
                _Str &= _S
            Next
            Return _Str
        End Function


        Friend Overrides Function Render() As String
            Dim _Cde As String
            If TypProtect = EnuTypProtect.IP Then
                _Cde = RenderIP()
            Else
                _Cde = RenderUser()
            End If
            Return _Cde
        End Function
        Private Function RenderIP() As String
            Dim _FreeScript As String = String.Empty
            ' With no addresses the result is empty, so an IP protection without entries writes
            ' nothing.
            If ListIP.Count > 0 Then
                ' A folder's own .htaccess covers the whole folder, so the lines are written
                ' without a Files wrapper.
                If Tools.Path.IsDirectory(Path.GetSitePath()) Then
                    _FreeScript = vbNewLine & "order deny,allow"
                    _FreeScript = _FreeScript & vbNewLine & "Deny from all"
                    For Each _IP As String In ListIP
                        _FreeScript = _FreeScript & vbNewLine & "Allow from " & _IP
                    Next
                Else
                    ' A page has one file name per active language, so each language gets its own
                    ' Files block; names with no file part are skipped.
                    For Each _Lang As WebSite.Config.Language In Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage()
                        Dim _FileName As String = Tools.Path.GetFileOrFolderName(Path.GetLink(_Lang.Code), True)
                        If String.IsNullOrEmpty(_FileName) Then Continue For
                        ' Drops a leading slash so the block names a bare file: "/page.html"
                        ' becomes "page.html".
                        If _FileName.StartsWith("/") Then
                            _FileName = _FileName.Substring(1, _FileName.Length - 1)
                        End If

                        ' Each pass prepends a line break to everything built so far before adding
                        ' the next block, and the closing tag does the same.
                        _FreeScript = vbNewLine & _FreeScript & "<Files " & _FileName & ">" & vbNewLine
                        _FreeScript = _FreeScript & "order deny,allow" & vbNewLine
                        _FreeScript = _FreeScript & "Deny from all" & vbNewLine
                        For Each _IP As String In ListIP
                            _FreeScript = _FreeScript & "Allow from " & _IP & vbNewLine
                        Next

                        _FreeScript = vbNewLine & _FreeScript & "</Files>" & vbNewLine
                    Next
                End If
            End If
            Return _FreeScript
        End Function


        Private Function RenderUser() As String
            Try
                ' Returns an empty string when IsPossible fails; that check may itself show a
                ' message and open the administration dialog.
                If IsPossible() = False Then
                    Return ""
                End If

                ' A RootPath of "/home/site" with IdHtpasswd "1a2b" gives "AuthUserFile
                ' /home/site/.htpasswd_1a2b"; the slash is added only when it is missing.
                Dim _P As String = Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection.ListParam("RootPath")
                If Not _P.EndsWith("/") Then
                    _P &= "/"
                End If

                Dim _FreeScript As String = String.Empty

                _FreeScript = "AuthUserFile " & _P & ".htpasswd" & "_" & IdHtpasswd & vbNewLine
                _FreeScript &= "AuthGroupFile /dev/null" & vbNewLine
                _FreeScript &= "AuthName """ & My.Resources.Text.Control._0174 & """" & vbNewLine
                _FreeScript &= "AuthType Basic" & vbNewLine
                ' The LIMIT block demands a valid user for GET and POST requests.
                _FreeScript &= "<LIMIT GET POST>" & vbNewLine
                _FreeScript &= "Require valid-user" & vbNewLine
                _FreeScript &= "</LIMIT>" & vbNewLine

                ' A folder gets the authentication block unwrapped; a page gets it per language
                ' below.
                If Tools.Path.IsDirectory(Path.GetSitePath) = True Then
                    Return _FreeScript
                End If

                Dim _Script As String = String.Empty
                For Each _Lang As WebSite.Config.Language In Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage()
                    Dim _FileName As String = Tools.Path.GetFileOrFolderName(Path.GetLink(_Lang.Code), True)
                    If Not String.IsNullOrEmpty(_FileName) Then
                        If _FileName.StartsWith("/") Then
                            _FileName = _FileName.Substring(1, _FileName.Length - 1)
                        End If

                        ' Same per-language wrapping as RenderIP, except that the file name is
                        ' quoted here.
                        _Script = vbNewLine & _Script & "<Files """ & _FileName & """>" & vbNewLine & _FreeScript
                        _Script = vbNewLine & _Script & "</Files>" & vbNewLine
                    End If
                Next
                Return _Script
            Catch ex As Exception
                ' Any exception is reported and the command renders as empty text, so the caller
                ' keeps going.
                OEBug.Capture(ex, True, True, " (probably missing upload params while protection is specified)")
                Return ""
            End Try

        End Function
    End Class


    <Serializable>
    Friend NotInheritable Class HtCdeURLRewriting
        Inherits HtCommand

        Private _PagesVirtualToPhysical As Dictionary(Of String, String)
        ''' <summary>
        ''' Every read, not only writes, sets IsUpdate, so Render, Clear and Add all mark the
        ''' command as changed. The getter also creates an empty map on first use.
        ''' </summary>
        Protected Property PagesVirtualToPhysical As Dictionary(Of String, String)
            Get
                IsUpdate = True
                If _PagesVirtualToPhysical Is Nothing Then
                    _PagesVirtualToPhysical = New Dictionary(Of String, String)
                End If
                Return _PagesVirtualToPhysical
            End Get
            Set(value As Dictionary(Of String, String))
                IsUpdate = True
                _PagesVirtualToPhysical = value
            End Set
        End Property

        ''' <summary>
        ''' Puts a backslash before each character listed in charsToEscape. Backslash comes first in
        ''' the default list, so backslashes added for later characters are not escaped again:
        ''' "a.b(1)" becomes "a\.b\(1\)". Callers pass " " for the substitution side, where only
        ''' spaces are escaped so they are not read as argument separators.
        ''' </summary>
        Private Shared Function _EscapeForRegExp(url As String, Optional charsToEscape As String = "\.*+{}?!^$[]-()|") As String
            For i = 0 To charsToEscape.Length - 1
                Dim c As String = charsToEscape(i)
                url = url.Replace(c, "" & "\" & c)
            Next
            Return url
        End Function

        Friend Overrides Sub Dispose()
            _PagesVirtualToPhysical.Clear()
            _PagesVirtualToPhysical = Nothing

            MyBase.Dispose()
        End Sub

        ''' <summary>
        ''' A Nothing argument leaves the map empty; otherwise its entries are copied in, not the
        ''' dictionary itself.
        ''' </summary>
        Public Sub New(Optional pagesVirtualToPhysical As Dictionary(Of String, String) = Nothing)
            Type = EnuType.URLRewriting
            Title = My.Resources.Text.Control._257
            IsUpdate = True
            AddFromDictionary(pagesVirtualToPhysical)
        End Sub

        Friend Sub Clear()
            PagesVirtualToPhysical.Clear()
        End Sub

        Friend Sub Add(virtualURL As String, physicalURL As String)
            ' Empty or Nothing on either side is ignored. An existing virtual URL is overwritten,
            ' so each virtual URL keeps exactly one target.
            If String.IsNullOrEmpty(virtualURL) OrElse String.IsNullOrEmpty(physicalURL) Then Return

            PagesVirtualToPhysical(virtualURL) = physicalURL
        End Sub

        ''' <summary>
        ''' Replaces the whole map; a Nothing argument just empties it.
        ''' </summary>
        Friend Sub AddFromDictionary(allPagesVirtualToPhysical As Dictionary(Of String, String))
            PagesVirtualToPhysical.Clear()
            If allPagesVirtualToPhysical Is Nothing Then Return

            For Each p As KeyValuePair(Of String, String) In allPagesVirtualToPhysical
                PagesVirtualToPhysical(p.Key) = p.Value
            Next
        End Sub

        ''' <summary>
        ''' Looks for a links map in the argument, then in Tools.Common.LastLinksMap, then in a new
        ''' LinksMapConnection. If none is found it returns and the current map is kept; otherwise
        ''' the map is rebuilt from scratch.
        ''' </summary>
        Friend Sub UpdateAuto(Optional linksMap As LinksMap = Nothing)
            If linksMap Is Nothing Then
                linksMap = Tools.Common.LastLinksMap
            End If
            If linksMap Is Nothing Then
                Dim connection As New LinksMapConnection(False)
                If connection.LinksMap Is Nothing Then Return
                linksMap = connection.LinksMap
            End If

            Dim allPagesVirtualToPhysical As New Dictionary(Of String, String)()
            For Each lp As LinksPage In linksMap.LinksPagesValues
                ' Pages whose data path ends in ".tdat", or that are in the garbage, get no rule.
                If lp.DataPagePath.EndsWith(".tdat") Or File.IsInGarbage(lp.DataPagePath) Then Continue For

                ' The two calls differ only in their flags, and both results are looked up with
                ' the same key.
                Dim physicalToVirtual As Dictionary(Of String, String) = Tools.Path.GetListHtmlPagesName(lp, False, False)
                Dim virtualToPhysical As Dictionary(Of String, String) = Tools.Path.GetListHtmlPagesName(lp, True, True)
                For Each virtualPath As String In physicalToVirtual.Keys
                    Dim physicalPath As String = physicalToVirtual(virtualPath)
                    Dim testVirtualPath As String = virtualToPhysical(virtualPath)
                    ' Only keys whose two values differ become rules, with the second call's value
                    ' as the virtual side and the first call's value as the physical side. A later
                    ' page with the same virtual path overwrites an earlier one.
                    If testVirtualPath <> physicalPath Then
                        allPagesVirtualToPhysical(testVirtualPath) = physicalPath
                    End If
                Next
            Next
            AddFromDictionary(allPagesVirtualToPhysical)
        End Sub

        ''' <summary>
        ''' Derives folder rules by cutting each pair at its last "/". For example, "en/news/a.html"
        ''' mapped to "site/news/a.html" gives "en/news" to "site/news", which renders as
        ''' "RewriteRule ^en/news/(.*)$ site/news/$1 [QSA,L]".
        ''' </summary>
        Private Function RenderRewrittenPaths() As String
            If PagesVirtualToPhysical.Count < 1 Then
                Return ""
            End If

            Dim virtualToPhysical_Build As New Dictionary(Of String, String)
            Dim lpaths As New List(Of String)
            For Each _v As KeyValuePair(Of String, String) In PagesVirtualToPhysical
                Dim vp As String = _v.Key
                Dim ph As String = _v.Value
                Dim i = vp.LastIndexOf("/")
                Dim j = ph.LastIndexOf("/")
                ' A slash at index 0, or none at all, leaves no parent folder, so such a pair adds
                ' no folder rule.
                If i > 0 AndAlso j > 0 Then
                    vp = vp.Substring(0, i)
                    ph = ph.Substring(0, j)
                    ' Identical folders need no rule, and for a repeated virtual folder the first
                    ' pair met wins.
                    If vp = ph Then Continue For
                    If virtualToPhysical_Build.ContainsKey(vp) Then Continue For

                    virtualToPhysical_Build(vp) = ph
                    lpaths.Add(vp)
                End If
            Next
            If lpaths.Count < 1 Then
                Return ""
            End If

            ' Sorting then reversing puts "en/news/old" before "en/news", so deeper folders come
            ' first. Since L stops at the first match, the deeper rule takes precedence.
            lpaths.Sort()
            lpaths.Reverse()
            Dim sbAll As String = ""
            For Each vpath As String In lpaths
                Dim vp As String = vpath
                Dim ph As String = virtualToPhysical_Build(vpath)
                vp = "^" & _EscapeForRegExp(vp) & "/(.*)$"
                ' $1 carries the rest of the requested path into the physical folder.
                ph = _EscapeForRegExp(ph, " ") & "/$1"
                sbAll &= String.Format("RewriteRule {0} {1} [QSA,L]" & vbNewLine, vp, ph)
            Next
            sbAll &= vbNewLine
            Return sbAll
        End Function

        Public Overrides Function ToString() As String
            ' Returns the full rendered text, so it has the same side effects as Render, including
            ' a possible message box.
            Return Render()
        End Function

        Friend Overrides Function Render() As String
            If PagesVirtualToPhysical.Count < 1 Then
                Return ""
            End If

            Dim rewriteBase As String = TryCast(Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection, WebSite.Connection.FTPConnection).WebSiteUrl
            If rewriteBase IsNot Nothing AndAlso (rewriteBase.StartsWith("http://") OrElse rewriteBase.StartsWith("https://")) Then
                Dim curs As Integer = rewriteBase.IndexOf("/", 8)
                If curs > 0 Then
                    rewriteBase = rewriteBase.Substring(curs)
                    If Not rewriteBase.StartsWith("/") Then
                        rewriteBase = "/" & rewriteBase
                    End If
                    If Not rewriteBase.EndsWith("/") Then
                        rewriteBase &= "/"
                    End If
                Else
                    rewriteBase = Nothing
                End If
            Else
                rewriteBase = Nothing
                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0278, ModMsgBox.MsgBoxType.Info, ".htaccess")
            End If

            Dim sb As String = "# " & Title & ":" & vbNewLine
            sb &= "RewriteEngine On" & vbNewLine
            If String.IsNullOrEmpty(rewriteBase) Then
                rewriteBase = "/"
            End If
            If rewriteBase IsNot Nothing Then
                sb &= String.Format("RewriteBase {0}" & vbNewLine, rewriteBase)
            End If
            sb &= vbNewLine

            ' Exact page rules come before the folder rules from RenderRewrittenPaths, so under L
            ' a page-specific rule is used before a folder rule that would also match.
            For Each p As KeyValuePair(Of String, String) In PagesVirtualToPhysical
                Dim virtual As String = "^" & _EscapeForRegExp(p.Key) & "$"
                Dim physic As String = _EscapeForRegExp(p.Value, " ")
                ' QSA keeps the request's query string, and L ends rule processing when the rule
                ' matches.
                sb &= String.Format("RewriteRule {0} {1} [QSA,L]" & vbNewLine, virtual, physic)
            Next
            sb &= RenderRewrittenPaths()

            sb &= vbNewLine

            Return sb
        End Function
    End Class

End Namespace
