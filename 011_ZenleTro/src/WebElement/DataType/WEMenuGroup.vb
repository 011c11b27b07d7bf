' Represents one level of a menu: a list of WEMenuItem entries, each of which owns a nested
' WEMenuGroup for its submenu, so the menu forms a tree. SearchMenuItemByID and SearchPath walk
' that tree depth-first, and SearchPath returns the chain of items leading to a page. The group's
' ID is generated on first read and kept until Dispose clears it.
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.WebElement.WebSite.Config
Imports zenleTro.WebElement.Common.Attributes.EditListOf

Namespace WebElement.DataType

    ''' <summary>
    ''' Info of Menu popup
    ''' </summary>
    <Serializable()> Public Class WEMenuGroup
        Implements IDisposable

        Private _ID As String

        ''' <summary>
        ''' Get ID menu, automatic create
        ''' </summary>
        Public ReadOnly Property ID As String
            Get
                ' Six characters from a new GUID follow the prefix, e.g. a GUID starting 3f2a9c1e
                ' gives WEMenu3f2a9c; the value is made once and reused on later reads.
                If String.IsNullOrEmpty(_ID) Then _ID = "WEMenu" & System.Guid.NewGuid().ToString().Substring(0, 6)
                Return _ID
            End Get
        End Property

        ''' <summary>
        ''' List of link menu item
        ''' </summary>
        <ContainsLinks()> Private _WEMenuItems As List(Of WEMenuItem)

        ''' <summary>
        ''' List of different page 
        ''' </summary>
        <IsListOfObject()> Public Property WEMenuItems As List(Of WEMenuItem)
            Get
                If _WEMenuItems Is Nothing Then _WEMenuItems = New List(Of WEMenuItem)
                Return _WEMenuItems
            End Get
            Set(value As List(Of WEMenuItem))
                _WEMenuItems = value
            End Set
        End Property

        ''' <summary>
        ''' Dispose Method 
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            For Each obj In _WEMenuItems
                obj.Dispose()
            Next
            _WEMenuItems = Nothing
            _ID = Nothing
        End Sub

        ''' <summary>
        ''' Search index MenuItem
        ''' </summary>
        Public Function SearchIndexByID(menuItemID As String) As Integer
            ' Returns the zero-based position of the first direct item whose ID matches, or -1;
            ' submenus are not searched.
            Dim index As Integer = 0
            For Each menuItem In WEMenuItems
                If menuItem.ID = menuItemID Then Return index
                index += 1
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Search menu Item
        ''' </summary>
        Public Function SearchMenuItemByID(idMenuGroup As String, idMenuItem As String) As WEMenuItem
            ' Both IDs empty ends the search at once. An item is returned only when its own ID and
            ' the ID of the group holding it both match; otherwise each submenu is searched in
            ' order and the first hit wins.
            If idMenuGroup = "" And idMenuItem = "" Then Return Nothing

            For Each menuItem In WEMenuItems
                If menuItem.ID = idMenuItem And Me.ID = idMenuGroup Then Return menuItem

                ' WEMenuItem.WEMenuGroup creates an empty group when none exists, so this branch
                ' runs for every item and leaves an empty submenu on leaf items.
                If menuItem.WEMenuGroup IsNot Nothing Then
                    Dim item = menuItem.WEMenuGroup.SearchMenuItemByID(idMenuGroup, idMenuItem)
                    If item IsNot Nothing Then Return item
                End If
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' To string
        ''' </summary>
        Public Overrides Function ToString() As String
            Return "Popup menu"
        End Function

        ''' <summary>
        ''' Simple menu item (text and link)
        ''' </summary>
        Public Class SimpleWEMenuItem
            Public Property Text As LocalizableString
            Public Property Link As WebElement.LinksManager.Link

            Public Sub New(ByVal text As LocalizableString, link As WebElement.LinksManager.Link)
                _Text = text
                _Link = link
            End Sub
        End Class

        ''' <summary>
        ''' Recursive menu, if find page add parent menu
        ''' </summary>
        Public Function SearchPath(ByVal dataPagePath As String) As List(Of SimpleWEMenuItem)
            For Each item In WEMenuItems
                ' A page matches when its site path, with the extension returned by
                ' GetFileExtention replaced by .dat, equals dataPagePath; if that extension is
                ' .html, pages/a.html is compared as pages/a.dat. Replace changes every occurrence
                ' of the extension text in the path.
                Dim pathPage = item.Link.GetSitePath(Nothing)
                If Not String.IsNullOrEmpty(pathPage) Then
                    Dim extFile = zenleTro.Tools.Path.GetFileExtention(pathPage)
                    If Not String.IsNullOrEmpty(extFile) Then
                        Dim dataFilePath = pathPage.Replace(extFile, ".dat")
                        If String.Equals(dataPagePath, dataFilePath) Then
                            Dim list As New List(Of SimpleWEMenuItem)
                            list.Add(New SimpleWEMenuItem(item.Text, item.Link))
                            Return list
                        End If
                    End If
                End If

                ' Otherwise the item's submenu is searched, and on a hit this item is put in
                ' front, so the list runs from the top-level item down to the page. Recursion
                ' stops at empty submenus, which return Nothing.
                Dim subList = item.WEMenuGroup.SearchPath(dataPagePath)
                If subList IsNot Nothing Then
                    subList.Insert(0, New SimpleWEMenuItem(item.Text, item.Link))
                    Return subList
                End If
            Next
            Return Nothing
        End Function

    End Class

End Namespace
