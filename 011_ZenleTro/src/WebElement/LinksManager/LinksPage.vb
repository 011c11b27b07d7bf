' Holds the links of one data page: its path, serial, page title, server-side scripting mode,
' last-update time and an ordered list of Link objects. LinksMap calls its search and rewrite
' helpers once per page. Lookups by link path or by ID are linear scans over the list in order,
' and rewrites pass each Link to its own ReplaceAllLinksPath. CompareTo treats two pages as equal
' only when their link lists match position by position.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports ZenleTro.Tools
Imports ZenleTro.WebElement.DataType

Namespace WebElement.LinksManager

    <Serializable()> _
    Public Class LinksPage
        Implements IDisposable, IComparable

        Private _Links As List(Of Link)
        Private _Serial As String
        Private _ServerSiteScripting As Page.EnuServerSiteScripting
        Private _LastUpdate As DateTime

        ''' <summary>
        ''' Clears the list before dropping the reference, so any other holder of the same list also
        ''' sees it empty.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If (_Links IsNot Nothing) Then
                _Links.Clear()

            End If
            _DataPagePath = Nothing
            _Links = Nothing
            _Serial = Nothing
            _ServerSiteScripting = Page.EnuServerSiteScripting.None
        End Sub
        ''' <summary>
        ''' Returns 0 only when the link counts match, each pair of links at the same index compares
        ''' as 0, and path and serial match exactly, case-sensitively. Otherwise it returns -1. The
        ''' function then ends without a Return, giving the Integer default 0, so link order matters
        ''' and no ordering is ever produced.
        ''' </summary>
        Friend Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            If Not TypeOf (obj) Is LinksPage Then
                Return -1
            End If

            Dim Other As LinksPage = CType(obj, LinksPage)

            If Links.Count <> Other.Links.Count Then
                Return -1
            End If

            For i As Integer = 0 To Links.Count - 1
                If Links.Item(i).CompareTo(Other.Links.Item(i)) <> 0 Then
                    Return -1
                End If
            Next

            If DataPagePath.CompareTo(Other.DataPagePath) <> 0 Then
                Return -1
            End If

            If Serial.CompareTo(Other.Serial) <> 0 Then
                Return -1
            End If

        End Function

        ''' <summary>
        ''' ModLinksTools builds a page with Serial "" and no links as the empty side of a delete
        ''' comparison.
        ''' </summary>
        Public Sub New(ByVal DataPagePath As String, ByVal Serial As String)
            Me._DataPagePath = DataPagePath
            Me._Serial = Serial
        End Sub

#Region "Properties"


#Region "Links"

        ''' <summary>
        ''' Never returns Nothing: an empty list is created on the first read, and after setting
        ''' Nothing the next read creates a fresh list.
        ''' </summary>
        Public Property Links() As List(Of Link)
            Get
                If (Me._Links Is Nothing) Then Me._Links = New List(Of Link)()
                Return Me._Links
            End Get
            Set(ByVal value As List(Of Link))
                Me._Links = value
            End Set
        End Property

#End Region

        Friend Property LastUpdate() As DateTime
            Get
                Return Me._LastUpdate
            End Get
            Set(ByVal value As DateTime)
                Me._LastUpdate = value
            End Set
        End Property

#Region "DataPagePath"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Gets and sets the value of DataPagePath
        ''' </summary>
        ''' <value>
        ''' The DataPagePath property is a string representing the relative path
        ''' folder from the root /www+Data/
        ''' </value>
        ''' <returns>
        ''' A string value
        ''' </returns>
        ''' -----------------------------------------------------------------------------
        Dim _DataPagePath As String
        ''' <summary>
        ''' Setting this alone leaves the page's key in LinksMap unchanged;
        ''' LinksMap.ReplaceDataPagePath sets it and rekeys the entry together.
        ''' </summary>
        Public Property DataPagePath() As String
            Get
                Return Me._DataPagePath
            End Get
            Set(ByVal value As String)
                Me._DataPagePath = value
            End Set
        End Property
#End Region

#Region "PageTitle"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Gets and sets the value of PageTitle
        ''' </summary>
        ''' <value>
        ''' The PageTitle property is the localizable title of the page
        ''' </value>
        ''' <returns>
        ''' A LocalizableString value
        ''' </returns>
        ''' -----------------------------------------------------------------------------
        Dim _PageTitle As ZenleTro.WebElement.DataType.LocalizableString
        Public Property PageTitle() As ZenleTro.WebElement.DataType.LocalizableString
            Get
                Return Me._PageTitle
            End Get
            Set(ByVal value As ZenleTro.WebElement.DataType.LocalizableString)
                Me._PageTitle = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Read-only. After construction, only SetNewSerial and Dispose change the underlying
        ''' field.
        ''' </summary>
        Friend ReadOnly Property Serial() As String
            Get
                Return Me._Serial
            End Get
        End Property

        Friend Property ServerSiteScripting() As Page.EnuServerSiteScripting
            Get
                Return Me._ServerSiteScripting
            End Get
            Set(ByVal value As Page.EnuServerSiteScripting)
                Me._ServerSiteScripting = value
            End Set
        End Property

        Friend Sub SetNewSerial(ByVal newSerial As String)
            Me._Serial = newSerial
        End Sub
#End Region

#Region "Function"


        ''' <summary>
        ''' Without a culture, LinkExist decides. With a culture, the link's site path for that
        ''' culture must equal LinkPath exactly, case-sensitively. Returns the first match in list
        ''' order, or Nothing.
        ''' </summary>
        Friend Function FindLink(ByVal LinkPath As String, Optional ByVal Culture As String = Nothing) As Link
            LinkPath = LinkPath
            For Each BodyTextLink As Link In Links
                If Culture Is Nothing Then
                    'Sans Culture
                    If Not BodyTextLink.LinkExist(LinkPath) Then Continue For
                Else
                    'Avec Culture
                    If Not String.Equals(BodyTextLink.GetSitePath(Culture), LinkPath) Then Continue For
                End If

                Return BodyTextLink
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns True as soon as any link reports that it uses the folder.
        ''' </summary>
        Friend Function FolderExistInLink(ByVal FolderPath As String) As Boolean
            FolderPath = FolderPath
            For Each lnk As Link In Links
                If lnk.FolderExistInLink(FolderPath) Then Return True
            Next
            Return False
        End Function
        Friend Sub ReplaceAllLinksPath(ByVal oldPath As String, ByVal NewPath As String)
            For Each lnk As Link In Links
                lnk.ReplaceAllLinksPath(oldPath, NewPath)
            Next
        End Sub
        ''' <summary>
        ''' Replaces the first link whose ID equals LinkID exactly. If no ID matches, the list is
        ''' unchanged.
        ''' </summary>
        Friend Sub ReplaceLinkByID(ByVal LinkID As String, ByVal NewLink As Link)
            Dim OldLink As Link = FindLinkByID(LinkID)
            For Each L As Link In Links
                If String.Equals(L.ID, LinkID) Then
                    ' Exit For right after the assignment matters: setting an element through the
                    ' indexer counts as a change to the list, and resuming the For Each would make
                    ' the enumerator throw.
                    Links.Item(Links.IndexOf(L)) = NewLink
                    Exit For
                End If
            Next
        End Sub
        ''' <summary>
        ''' Returns the first link whose ID equals LinkID, case-sensitively, or Nothing.
        ''' </summary>
        Friend Function FindLinkByID(ByVal LinkID As String) As Link
            For Each L As Link In Links
                If String.Equals(L.ID, LinkID) Then
                    Return L
                End If
            Next
            Return Nothing
        End Function
#End Region

    End Class


End Namespace
