Imports System.Xml

Namespace PririRio.API.Google
''' <summary>
''' Shared helpers of the Google API classes: the site address as the feeds want it, the Atom
''' namespaces of the feeds, and the requests to Google. Google is not reached from this build:
''' the requests fetch and send nothing.
''' </summary>
Public NotInheritable Class Common

    Private Const AtomNamespace As String = "http://www.w3.org/2005/Atom"
    Private Const WebmasterToolsNamespace As String = "http://schemas.google.com/webmasters/tools/2007"

    ''' <summary>
    ''' The site address encoded as one path segment of the feeds' addresses, e.g.
    ''' "http://www.site.test/" gives "http%3A%2F%2Fwww.site.test%2F".
    ''' </summary>
    Public Shared Function EncodeSiteUrl(ByVal siteUri As Uri, ByVal withoutTrailingSlash As Boolean) As String
        Dim url As String = siteUri.AbsoluteUri
        If withoutTrailingSlash Then url = url.TrimEnd("/"c)
        Return Uri.EscapeDataString(url)
    End Function

    ''' <summary>
    ''' Namespace manager for the feeds' XPath queries: "root" for Atom, "wt" for the webmaster
    ''' tools elements.
    ''' </summary>
    Public Shared Function XmlAtomManager(ByVal xmlDoc As XmlDocument) As XmlNamespaceManager
        Dim manager As New XmlNamespaceManager(xmlDoc.NameTable)
        manager.AddNamespace("root", AtomNamespace)
        manager.AddNamespace("wt", WebmasterToolsNamespace)
        Return manager
    End Function

    ''' <summary>Saves the answer of requestUrl in filePath; True when it was saved.</summary>
    Public Shared Function DownloadFile(ByVal accessToken As String, ByVal requestUrl As String, ByVal filePath As String) As Boolean
        Return False
    End Function

    ''' <summary>As DownloadFile, giving "Ok" when saved, else the error met (Nothing when none is known).</summary>
    Public Shared Function DownloadFileWithReport(ByVal accessToken As String, ByVal requestUrl As String, ByVal filePath As String) As String
        Return Nothing
    End Function

    ''' <summary>Sends an HTTP PUT to requestUrl; True when Google accepted it.</summary>
    Public Shared Function SendRequestPut(ByVal accessToken As String, ByVal requestUrl As String) As Boolean
        Return False
    End Function

End Class
End Namespace
