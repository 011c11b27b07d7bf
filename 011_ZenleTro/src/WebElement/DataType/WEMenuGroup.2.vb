Namespace WebElement.DataType

    ''' <summary> Groupe de menu </summary>
    <Serializable()> Public Class WEMenuGroup

        Implements IDisposable

#Region "Fields"

        ''' <summary> Identifiant du groupe de menu</summary>
        Private _ID As String

        ''' <summary> Liste d'éléments dans le groupe de menu. </summary>
        <Common.Attributes.ContainsLinks()> Private _WEMenuItems As List(Of WEMenuItem)

#End Region

#Region "Properties"

        ''' <summary> Identifiant du groupe de menu</summary>
        Public ReadOnly Property ID() As String
            Get
                ' Made on first read from "WEMenu" plus the first 6 hex characters of a new GUID,
                ' e.g. "WEMenu3f2a9c". It then stays fixed and is serialized with the group.
                If String.IsNullOrEmpty(_ID) Then
                    _ID = "WEMenu" & System.Guid.NewGuid.ToString.Substring(0, 6)
                End If
                Return _ID
            End Get
        End Property

        ''' <summary> Liste d'éléments dans le groupe de menu. </summary>
        <Common.Attributes.EditListOf.IsListOfObject()> _
        Public Property WEMenuItems() As List(Of WEMenuItem)
            Get
                If _WEMenuItems Is Nothing Then _WEMenuItems = New List(Of WEMenuItem)
                Return _WEMenuItems
            End Get
            Set(ByVal Value As List(Of WEMenuItem))
                _WEMenuItems = Value
            End Set
        End Property

#End Region

#Region "Methods"

        ''' <summary> Libère les ressources de la classe. </summary>
        Public Sub Dispose() Implements System.IDisposable.Dispose

            Dim WEMenuItem As WEMenuItem
            ' Each item's Dispose also disposes its own sub-group, so this releases the whole tree
            ' below.
            For Each WEMenuItem In _WEMenuItems
                WEMenuItem.Dispose()
            Next
            _WEMenuItems = Nothing
            _ID = Nothing
        End Sub

        ''' <summary> Recheche l'index d'un menu dans une collection de menu. </summary>
        ''' <param name="MenuItemID"> L'identifiant du menu.</param>
        ''' <returns> Retourne l'index si l'identifiant existe, sinon -1.</returns>
        Public Function SearchIndexByID(ByVal MenuItemID As String) As Integer
            ' Searches direct children only, and the index is their position in WEMenuItems.
            Dim Index As Integer = 0
            For Each WEMenuItem As WEMenuItem In Me.WEMenuItems
                If WEMenuItem.ID = MenuItemID Then
                    Return Index
                End If
                Index += 1
            Next
            Return -1
        End Function

        ''' <summary> Recheche un élément de menu par son identifiant.</summary>
        ''' <param name="IdMenuGroup">L'identifiant du groupe de menu.</param>
        ''' <param name="IDMenuItem"> L'identifiant de l'élément à rechercher.</param>
        ''' <returns> Retourne l'élément de menu si il existe, sinon la valeur nothing.</returns>
        Public Function SearchMenuItemByID(ByVal IdMenuGroup As String, ByVal IDMenuItem As String) As WEMenuItem
            ' VB's "=" treats Nothing like "", so two Nothing IDs also return Nothing here.
            If IdMenuGroup = "" And IDMenuItem = "" Then
                Return Nothing
            End If

            For Each WEMenuItem As WEMenuItem In Me.WEMenuItems
                ' Both the item ID and this group's ID must match. The search is depth-first and
                ' the first match wins. Reading Me.ID assigns an ID if this group had none.
                If WEMenuItem.ID = IDMenuItem And Me.ID = IdMenuGroup Then
                    Return WEMenuItem
                Else
                    If WEMenuItem.WEMenuGroup Is Nothing Then

                    Else
                        ' Reading WEMenuGroup creates an empty sub-group on an item that had none,
                        ' so a search leaves every visited item with one.
                        Dim menuResult As WEMenuItem = WEMenuItem.WEMenuGroup.SearchMenuItemByID(IdMenuGroup, IDMenuItem)
                        If menuResult IsNot Nothing Then
                            Return menuResult
                        End If
                    End If
                End If
            Next
            Return Nothing
        End Function

        ''' <summary> Initialise un groupe de menu. </summary>
        Public Sub New()

        End Sub

        ''' <summary> retourne une chaine de caratère. </summary>
        ''' <returns> Retourne une chaine de caratère définissant l'objet.</returns>
        Public Overrides Function ToString() As String
            Return "Popup menu"
        End Function

        ''' <summary>
        ''' Recherche si une page fille correspond à une page de données.
        ''' </summary>
        Public Function SearchPath(ByVal DataPagePath As String) As List(Of SimpleWEMenuItem)
            ' Returns the chain of items from this level down to the match, or Nothing when none
            ' matches; it never returns an empty list.
            Dim returnValue As New List(Of SimpleWEMenuItem)
            For Each menu As WEMenuItem In Me.WEMenuItems
                Dim str As String = menu.Link.GetSitePath
                If Not String.IsNullOrEmpty(str) Then
                    Dim ext As String = Tools.Path.GetFileExtention(str)
                    ' Replace swaps every occurrence of the extension, not only the last one. If
                    ' the extension is ".html", "news.html" becomes "news.dat".
                    Dim compatStr As String = str.Replace(ext, ".dat")
                    ' Ordinal, case-sensitive comparison.
                    If String.Equals(DataPagePath, compatStr) Then
                        returnValue = New List(Of SimpleWEMenuItem)
                        returnValue.Add(New SimpleWEMenuItem(menu.Text, menu.Link))
                        Return returnValue
                    End If
                End If
                returnValue = menu.WEMenuGroup.SearchPath(DataPagePath)
                If returnValue IsNot Nothing Then
                    ' Inserting at index 0 puts each parent before its descendants, e.g.
                    ' [Products, Chairs, Oak chair].
                    returnValue.Insert(0, New SimpleWEMenuItem(menu.Text, menu.Link))
                    Return returnValue
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Holds references to the item's own Text and Link, not copies.
        ''' </summary>
        Public Class SimpleWEMenuItem
            Private _Text As LocalizableString
            Private _Link As LinksManager.Link

            Public Property Text() As LocalizableString
                Get
                    Return _Text
                End Get
                Set(ByVal value As LocalizableString)
                    _Text = value
                End Set
            End Property

            Public Property Link() As LinksManager.Link
                Get
                    Return _Link
                End Get
                Set(ByVal value As LinksManager.Link)
                    _Link = value
                End Set
            End Property
            Public Sub New(ByVal Text As LocalizableString, ByVal Link As LinksManager.Link)
                _Text = Text
                _Link = Link
            End Sub

        End Class

#End Region

    End Class

End Namespace
