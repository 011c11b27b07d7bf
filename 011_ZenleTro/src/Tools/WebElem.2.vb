' Editor-side helpers that mostly act on the open page editor held in CurrentFrmPageEdit: checking
' the selection's types, refreshing its live HTML and styles, picking a link through the library
' dialog, downloading text over HTTP, escaping property text for HTML or JavaScript output, and
' building a page-title-to-link map from the last links map. Most methods that touch the editor
' return early when no editor is open, except the one-argument GetAllElementPage.
Imports System.Net
Imports ZenleTro.WebElement
Imports ZenleTro.WebElement.Elements
Imports ZenleTro.WebElement.LinksManager
Imports ZenleTro.WebSite.Config
Imports ZenleTro.WebElement.Common
Imports ZenleTro.WebElement.DataType
Imports ZenleTro.Forms

Namespace Tools
Public Class WebElem

#Region "Element"

    ''' <summary>
    ''' Runtime full type names are compared, so two subclasses of the same base count as different.
    ''' An empty or one-element selection returns True, and having no editor open returns False.
    ''' </summary>
    Friend Shared Function IsSelectedElementsSameType() As Boolean
        If CurrentFrmPageEdit Is Nothing Then Return False
        Dim SelectedType As String = String.Empty

        For Each Elem As Object In CurrentFrmPageEdit.Selected.Elements
            If Not String.IsNullOrEmpty(SelectedType) And SelectedType <> Elem.GetType.FullName Then Return False
            SelectedType = Elem.GetType.FullName
        Next

        Return True
    End Function

#End Region
#Region "Link"
    Public Shared Function GetLinkFile(ConfigBiblio As Attributes.ConfigBiblio, Link As LinksManager.Link, Culture As String) As LinksManager.Link

        With FrmLibrary
            .Config = ConfigBiblio
            ' The passed Link is updated in place and returned only when the dialog ends with Yes;
            ' any other result leaves it untouched and returns Nothing.
            If .ShowDialog(Forms.FrmLibrary.EnuOpenMode.SelectLink) = Windows.Forms.DialogResult.Yes Then
                Link.UpdateLink(.LinkType, .LinkValue, Culture)
                Return Link
            End If
        End With
        Return Nothing
    End Function

#End Region
#Region "WebClient"

    ''' <summary>
    ''' On success the text goes into data and OK is returned. A WebException with a response
    ''' returns that status and leaves data unchanged, while one without a response, such as a name
    ''' lookup failure, is logged and reported as NotFound.
    ''' </summary>
    Public Shared Function DownloadFile(Url As String, ByRef data As String) As HttpStatusCode
        Dim WC = New System.Net.WebClient()
        ' A fixed user-agent header is sent with every request.
        WC.Headers.Add("user-agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR 1.0.3705;)")

        Try
            data = WC.DownloadString(Url)
            Return System.Net.HttpStatusCode.OK

        Catch ex As WebException
            Dim Response As HttpWebResponse = ex.Response
            If Response Is Nothing Then
                OEBug.Capture(ex, False, True, "")
                Return HttpStatusCode.NotFound
            End If

            If Response.StatusCode <> HttpStatusCode.OK Then
                OEBug.Capture(ex, False, True, "")

            End If
            Return Response.StatusCode
        End Try

    End Function

#End Region
#Region "Refresh Object"
    Public Shared Sub RefreshStylesElement(Element As ElementBase, ZoneName As String)
        ' When no page editor is open, the refresh methods in this region do nothing.
        If CurrentFrmPageEdit Is Nothing Then Exit Sub
        CurrentFrmPageEdit.LiveUpdateStyles(Element, ZoneName)
    End Sub
    Public Shared Sub RefreshStylesElement(Element As ElementBase)
        If CurrentFrmPageEdit Is Nothing Then Exit Sub
        CurrentFrmPageEdit.LiveUpdateStyles(Element)
    End Sub
    Public Shared Sub RefreshHtmlElement(Element As ElementBase)
        If CurrentFrmPageEdit Is Nothing Then Exit Sub
        CurrentFrmPageEdit.LiveUpdateHtmlElement(Element)
    End Sub
#End Region

    '''<summary>Replace caracters incompatible with ProgramingLanguage choosing</summary>
    Public Shared Function PropertiesTextFormat(Str As String, ProgLanguage As Enu.ProgLanguage) As String

        ' For HTML every double quote is removed, so say "hi" becomes say hi. For JavaScript
        ' single and double quotes get a backslash in front, so it's becomes it\'s. Other
        ' languages are returned unchanged.
        Select Case ProgLanguage
            Case Enu.ProgLanguage.Html
                Str = Str.Replace("""", "")
            Case Enu.ProgLanguage.Js
                Str = Str.Replace("'", "\'")
                Str = Str.Replace("""", "\""")
        End Select

        Return Str

    End Function
    '''<summary>Replace caracters incompatible with ProgramingLanguage choosing for LocalizableString Struc </summary>
    Public Shared Function PropertiesLocalizableStringFormat(Str As LocalizableString, culture As String, ProgLanguage As Enu.ProgLanguage) As LocalizableString
        ' Only the value for the given culture is rewritten, and the caller must use the returned
        ' value.
        Str.SetValue(PropertiesTextFormat(Str.GetValue(culture), ProgLanguage), culture)
        Return Str

    End Function


    Public Shared Function GetAllElementPage(ByVal withTemplates As Boolean)
        ' This overload reads the page of the currently open editor, while the next one works on
        ' any page it is given.
        Return CurrentFrmPageEdit.PageConnection.Page.AllElementsCache(withTemplates)
    End Function

    Public Shared Function GetAllElementPage(ByVal Page As Page, ByVal withTemplates As Boolean)
        Return Page.AllElementsCache(withTemplates)
    End Function

    Public Shared Function AddSiteMap() As Dictionary(Of LocalizableString, Link)
        Dim ListOfDatas As New Dictionary(Of LocalizableString, Link)

        Dim LMap As LinksMap = Common.LastLinksMap

        ' With no links map yet, Nothing is returned rather than an empty dictionary.
        If LMap Is Nothing Then
            Return Nothing
        End If

        Dim LinkA As Link
        Dim LinksP As LinksPage
        Dim title As LocalizableString


        For Each LinksP In LMap.LinksPages.Values
            ' Pages stored as ".tdat" files and pages in the garbage are left out of the map.
            If LinksP.DataPagePath.EndsWith(".tdat") Or File.IsInGarbage(LinksP.DataPagePath) Then Continue For

            LinkA = New Link
            LinkA.UpdateLink(Link.EnuLinkType.AutoPage, LinksP.DataPagePath, Nothing)
            title = LinksP.PageTitle
            ' A page without a title is keyed by the file or folder name taken from its path.
            ' Dictionary.Add throws if an equal title is already a key.
            If title.IsEmpty Then title = New LocalizableString(Path.GetFileOrFolderName(LinksP.DataPagePath, False))
            ListOfDatas.Add(title, LinkA)

        Next

        Return ListOfDatas
    End Function

End Class
End Namespace
