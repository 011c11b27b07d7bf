Imports System.Xml
Imports zenleTro.Tools
Imports zenleTro.WebElement.LinksManager

Namespace WebSite

    ''' <summary>
    ''' Writes the site's sitemap.xml (sitemaps.org format) from the links map: one URL per page and
    ''' active language, templates and pages in the garbage left out. With a known site address the
    ''' URLs are absolute and robots.txt names the sitemap.
    ''' </summary>
    Friend NotInheritable Class SitemapXML

        Friend Shared Sub GenerateSiteMap()
            Dim linksMapConnection As New LinksMapConnection(False)
            If linksMapConnection.LinksMap Is Nothing Then Return
            GenerateSiteMap(linksMapConnection.LinksMap)
        End Sub

        Friend Shared Sub GenerateSiteMap(ByVal linksMap As LinksMap)
            Dim globalConf As Config.GlobalConfig = Common.GlobalConfiguration
            If globalConf Is Nothing OrElse linksMap Is Nothing Then Return

            Dim siteUrl As String = String.Empty
            Dim ftp = TryCast(globalConf.WorkingSystem.OnlineConnection, Connection.FTPConnection)
            If ftp IsNot Nothing AndAlso Not String.IsNullOrEmpty(ftp.WebSiteUrl) Then siteUrl = ftp.WebSiteUrl
            If siteUrl <> String.Empty AndAlso Not siteUrl.EndsWith("/") Then siteUrl &= "/"

            Try
                Dim settings As New XmlWriterSettings With {.Indent = True, .Encoding = New System.Text.UTF8Encoding(False)}
                Using writer As XmlWriter = XmlWriter.Create(Path.GetStructurePath(Enu.StructureType.SiteMap, globalConf.LocalRootPath, ""), settings)
                    writer.WriteStartDocument()
                    writer.WriteStartElement("urlset", "http://www.sitemaps.org/schemas/sitemap/0.9")
                    For Each linksPage As LinksPage In linksMap.LinksPagesValues
                        Dim dataPagePath As String = linksPage.DataPagePath
                        If String.IsNullOrEmpty(dataPagePath) OrElse Not dataPagePath.EndsWith(".dat") OrElse File.IsInGarbage(dataPagePath) Then Continue For
                        For Each htmlName As String In Path.GetListHtmlPagesName(linksPage).Values
                            If String.IsNullOrEmpty(htmlName) Then Continue For
                            writer.WriteStartElement("url")
                            writer.WriteElementString("loc", siteUrl & htmlName.Replace("\", "/"))
                            If linksPage.LastUpdate > Date.MinValue Then writer.WriteElementString("lastmod", linksPage.LastUpdate.ToString("yyyy-MM-dd"))
                            writer.WriteEndElement()
                        Next
                    Next
                    writer.WriteEndElement()
                    writer.WriteEndDocument()
                End Using

                If siteUrl <> String.Empty Then
                    System.IO.File.WriteAllText(Path.GetStructurePath(Enu.StructureType.RobotSiteMap, globalConf.LocalRootPath, ""),
                                                "User-agent: *" & vbLf & "Sitemap: " & siteUrl & Path.GetStructurePath(Enu.StructureType.SiteMap, "", "") & vbLf)
                End If
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try
        End Sub

    End Class

End Namespace
