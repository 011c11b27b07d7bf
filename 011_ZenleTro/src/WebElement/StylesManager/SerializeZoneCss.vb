Namespace WebElement.StylesManager
''' <summary>
''' Serializable snapshot of a zone's styles keyed by media key, then by style state. Background
''' image links are kept in a second dictionary with the same keys.
''' </summary>
<System.Serializable()>
Public Class SerializeZoneCss
    Implements IDisposable


#Region "Propriétés de base"
    ''' <summary>
    ''' CSS styles
    ''' </summary>
    ''' <remarks></remarks>
    Private _StylesCss As New Dictionary(Of String, Dictionary(Of StylesZone.EnuStyleState, String))
    ''' <summary>
    ''' Links
    ''' </summary>
    ''' <remarks></remarks>
    Private _Links As New Dictionary(Of String, Dictionary(Of StylesZone.EnuStyleState, LinksManager.Link))
#End Region

#Region "Constructeur"
    Public Sub New(ByVal sytlesZone As StylesZone)
        Serialize(sytlesZone)
    End Sub
    Public Sub New(ByVal sytlesZone As StylesZone, ByVal mediaKey As String)
        Serialize(sytlesZone, mediaKey)
    End Sub
    Public Sub New(ByVal sytlesZone As StylesZone, ByVal mediaKey As String, ByVal state As StylesZone.EnuStyleState)
        Serialize(sytlesZone, mediaKey, state)
    End Sub
#End Region

#Region "Dispose"
    Public Sub Dispose() Implements IDisposable.Dispose
        If _StylesCss IsNot Nothing Then
            ' Réinitialise la collection des médias
            For Each item As KeyValuePair(Of String, Dictionary(Of StylesZone.EnuStyleState, String)) In _StylesCss
                item.Value.Clear()
            Next
            _StylesCss.Clear()
        End If

        ' Supprime les items de la liste links
        If _Links IsNot Nothing Then
            ' Réinitialise la collection des médias
            For Each item As KeyValuePair(Of String, Dictionary(Of StylesZone.EnuStyleState, LinksManager.Link)) In _Links
                For Each subItem As KeyValuePair(Of StylesZone.EnuStyleState, LinksManager.Link) In item.Value
                    subItem.Value.Dispose()
                Next
                item.Value.Clear()
            Next
            _Links.Clear()
        End If

        ' _StylesCss
        _StylesCss = Nothing
        ' _Links
        _Links = Nothing
    End Sub
#End Region

#Region "Serialize and deserialize"

    Private Sub Serialize(sytlesZone As StylesZone, styles As Styles)
        Dim css As String

        Try
            ' Css
            css = styles.ToCssSerialization
            ' Ajoute le contenu s'il y a
            If Not String.IsNullOrEmpty(css) OrElse Not styles.Background.ImageLink.IsEmpty() Then
                ' The media entry must already exist, as the mediaKey overloads create it. A
                ' second style for the same state makes Add throw, and that style is logged and
                ' skipped.
                _StylesCss(styles.MediaKey).Add(styles.StyleState, css)
                ' Vérfie si un link background-img doit être ajouté
                Dim l As LinksManager.Link = styles.Background.ImageLink
                ' Only a link that is present and not empty is stored, so states without an image
                ' have no entry in _Links.
                If l IsNot Nothing AndAlso Not l.IsEmpty(Nothing) Then
                    _Links(styles.MediaKey).Add(styles.StyleState, l)
                End If
            End If
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "SerializableStylesZoneCss:Serialize4")
        End Try
    End Sub

    Private Sub Serialize(sytlesZone As StylesZone, mediaKey As String, state As StylesZone.EnuStyleState)
        Try
            ' Add throws if this media key is already stored, so each key is serialized once per
            ' instance. Both dictionaries get the key even when no CSS follows.
            _StylesCss.Add(mediaKey, New Dictionary(Of StylesZone.EnuStyleState, String))
            _Links.Add(mediaKey, New Dictionary(Of StylesZone.EnuStyleState, LinksManager.Link))
            ' Charge la feuille de style
            Dim styles As Styles = sytlesZone.StylesMedia.GetStyles(mediaKey, state, False)
            If styles IsNot Nothing Then
                Serialize(sytlesZone, styles)
            End If
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "SerializableStylesZoneCss:Serialize3")
        End Try
    End Sub

    ''' <summary>
    ''' Every state of this media is stored. Styles with neither CSS nor a picture are left out, so
    ''' a media can end up with an empty dictionary.
    ''' </summary>
    Private Sub Serialize(sytlesZone As StylesZone, mediaKey As String)
        Try
            _StylesCss.Add(mediaKey, New Dictionary(Of StylesZone.EnuStyleState, String))
            _Links.Add(mediaKey, New Dictionary(Of StylesZone.EnuStyleState, LinksManager.Link))
            ' Charge les feuilles de style du média par défaut
            For Each styles As Styles In sytlesZone.StylesMedia.GetMedia(mediaKey, False).Values
                Serialize(sytlesZone, styles)
            Next
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "SerializableStylesZoneCss:Serialize2")
        End Try
    End Sub

    Private Sub Serialize(sytlesZone As StylesZone)

        Try
            ' Charge les médias
            For Each mediaKey As String In sytlesZone.StylesMedia.GetMediaKeys(False)
                Serialize(sytlesZone, mediaKey)
            Next
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "SerializableStylesZoneCss:Serialize1")
        End Try
    End Sub

    ''' <summary>
    ''' Each saved media replaces all existing styles of that media in the zone. Media missing from
    ''' the snapshot are left untouched.
    ''' </summary>
    Public Sub Deserialize(ByVal sytlesZone As StylesZone)
        Try
            ' l is shared across iterations. TryGetValue sets it to Nothing on a miss, so a state
            ' with no stored link gets no image instead of the previous state's link.
            Dim l As New LinksManager.Link
            ' Reconstruit StylesCss
            _StylesCss.OnDeserialization(Nothing)
            ' Reconstruit Links
            _Links.OnDeserialization(Nothing)
            ' Deserialize _StylesCss
            For Each itemMedia As KeyValuePair(Of String, Dictionary(Of StylesZone.EnuStyleState, String)) In _StylesCss
                ' Deserialize _StylesCss
                itemMedia.Value.OnDeserialization(Nothing)
                ' Autocréation de la collection _StylesMedia
                Dim stylesMedia As Dictionary(Of StylesZone.EnuStyleState, Styles) = sytlesZone.StylesMedia.GetMedia(itemMedia.Key, True)
                ' Clear la collection des valeurs existante
                stylesMedia.Clear()
                For Each styleItem In itemMedia.Value
                    ' Css
                    Dim s As Styles = sytlesZone.StylesMedia.NewStyles(sytlesZone, itemMedia.Key, styleItem.Key, styleItem.Value)
                    stylesMedia.Add(styleItem.Key, s)
                    ' Deserialize Links
                    If _Links IsNot Nothing AndAlso _Links.ContainsKey(itemMedia.Key) Then
                        ' Reconstruit la collection
                        _Links(itemMedia.Key).OnDeserialization(Nothing)
                        ' Lecture dans la collection des links pour ce mediaKey
                        _Links(itemMedia.Key).TryGetValue(styleItem.Key, l)
                        ' Déplace le link aux styles
                        stylesMedia(styleItem.Key).Background.ImageLink = l
                        ' Transfère le link à la configuration
                        s.LockUpdateEvents = True
                        ' s is the instance just added to stylesMedia; this assignment runs with
                        ' its update events locked.
                        s.Background.ImageLink = l
                        s.LockUpdateEvents = False
                    End If
                Next
            Next
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "SerializableStylesZoneCss:OnDeserialized")
        End Try
    End Sub
#End Region

#Region "Old Deserialize"
    ''' <summary>
    ''' Converts the older format. memoStylesCss holds the default media keyed by integer state, and
    ''' keys 1000 to 1003 carry link CSS instead of zone styles. The ByRef arguments are set to
    ''' Nothing once consumed, which clears the caller's fields.
    ''' </summary>
    Friend Shared Sub OldDeserialize(stylesZone As StylesZone, ByRef memoStylesCss As Dictionary(Of Integer, String), ByRef memoLinks As Dictionary(Of StylesZone.EnuStyleState, LinksManager.Link), ByRef memoMediaQueriesStylesCss As Dictionary(Of String, Dictionary(Of Integer, String)), ByRef memoMediaQueriesLinks As Dictionary(Of String, Dictionary(Of StylesZone.EnuStyleState, LinksManager.Link)))
        Try
            Dim l As New LinksManager.Link
            ' _StylesCss
            If memoStylesCss IsNot Nothing Then
                ' Deserialize  _StylesCss
                Dim linksNormal As String = String.Empty
                Dim linksOver As String = String.Empty
                Dim linksActive As String = String.Empty
                Dim linksVisited As String = String.Empty
                memoStylesCss.OnDeserialization(Nothing)
                ' Reconstruit Links
                memoLinks.OnDeserialization(Nothing)
                ' Remplit
                For Each item As KeyValuePair(Of Integer, String) In memoStylesCss
                    ' Lecture des liens, il seront séparés et envoyés à la config
                    If item.Key = 1000 Then
                        linksNormal = item.Value
                    ElseIf item.Key = 1001 Then
                        linksActive = item.Value
                    ElseIf item.Key = 1002 Then
                        linksOver = item.Value
                    ElseIf item.Key = 1003 Then
                        linksVisited = item.Value
                    Else
                        ' Extrait la css class, si exite
                        ExtractOldUserCssClass(stylesZone, item.Value)
                        ' Css
                        Dim stylesMedia As Dictionary(Of StylesZone.EnuStyleState, Styles) = stylesZone.StylesMedia.GetMedia("DEFAULT", True)
                        If stylesMedia.ContainsKey(item.Key) Then
                            stylesMedia(item.Key) = stylesZone.StylesMedia.NewStyles(stylesZone, "DEFAULT", item.Key, item.Value)
                        Else
                            stylesMedia.Add(item.Key, stylesZone.StylesMedia.NewStyles(stylesZone, "DEFAULT", item.Key, item.Value))
                        End If
                        ' Cherche le link
                        memoLinks.TryGetValue(item.Key, l)
                        ' Déplace le link aux styles
                        stylesMedia(item.Key).Background.ImageLink = l
                    End If
                Next
                ' Transfère les liens à la configuration
                stylesZone.StylesLinks = New StylesLinks(stylesZone)
                stylesZone.StylesLinks.LockUpdateEvents = True
                stylesZone.StylesLinks.FromCss(StylesLinks.EnuLinksType.Normal, linksNormal)
                stylesZone.StylesLinks.FromCss(StylesLinks.EnuLinksType.Over, linksOver)
                stylesZone.StylesLinks.FromCss(StylesLinks.EnuLinksType.Active, linksActive)
                stylesZone.StylesLinks.FromCss(StylesLinks.EnuLinksType.Visited, linksVisited)
                stylesZone.StylesLinks.LockUpdateEvents = False

                ' Libère la mémoire
                memoStylesCss = Nothing
                memoLinks = Nothing
            End If

            ' Médias queries de l'ancien système à ne pas utiliser
            If memoMediaQueriesStylesCss IsNot Nothing Then
                ' Reconstruit la collection _StylesCss
                memoMediaQueriesStylesCss.OnDeserialization(Nothing)
                ' Reconstruit la collection _Links
                memoMediaQueriesLinks.OnDeserialization(Nothing)
                For Each mediaKey As KeyValuePair(Of String, Dictionary(Of Integer, String)) In memoMediaQueriesStylesCss
                    ' Deserialize _StylesCss
                    mediaKey.Value.OnDeserialization(Nothing)
                    ' Dictionnaires
                    For Each styleItem As KeyValuePair(Of Integer, String) In mediaKey.Value
                        ' add css
                        stylesZone.StylesMedia.GetMedia(mediaKey.Key, True)(styleItem.Key) = stylesZone.StylesMedia.NewStyles(stylesZone, mediaKey.Key, styleItem.Key, styleItem.Value)
                        ' Deserialize Links
                        If memoMediaQueriesLinks IsNot Nothing AndAlso memoMediaQueriesLinks.ContainsKey(mediaKey.Key) Then
                            ' Reconstruit la collection
                            memoMediaQueriesLinks(mediaKey.Key).OnDeserialization(Nothing)
                            ' Lecture dans la collection des links pour ce mediaKey
                            memoMediaQueriesLinks(mediaKey.Key).TryGetValue(styleItem.Key, l)
                            ' Déplace le link aux styles
                            stylesZone.StylesMedia.GetStyles(mediaKey.Key, styleItem.Key, False).Background.ImageLink = l
                        End If
                    Next
                Next

                ' Libère la mémoire
                memoMediaQueriesStylesCss = Nothing
                memoMediaQueriesLinks = Nothing
            End If
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "StylesZone:OnDeserialized")
        End Try
    End Sub

    ''' <summary>
    ''' Reads "name: value;" pairs and sets Config.UserCssClass from the first oe-free-classes
    ''' entry, e.g. "oe-free-classes: big red;" gives "big red".
    ''' </summary>
    Friend Shared Sub ExtractOldUserCssClass(stylesZone As StylesZone, css As String)
        If Not String.IsNullOrEmpty(css) Then
            ' Nettoyage ':/' qui introduit une exception de reconnaissance pour le split
            css = css.Replace(":/", "!/")
            ' Récupère tous les styles
            Dim arrCss As String() = css.Split(";")
            ' Lecture des propriétés
            For i = 0 To arrCss.Length - 1
                Dim s As String() = arrCss(i).Split(":")
                ' Only pairs with one colon and a non-empty name and value are considered.
                If s.Length = 2 AndAlso Not (String.IsNullOrEmpty(s(0)) Or String.IsNullOrEmpty(s(1))) Then
                    ' Attribut
                    Dim styleItem As String = s(0).Trim
                    ' Lecture du style
                    Select Case styleItem
                        Case "oe-free-classes"
                            ' Enregistre la CSS class
                            stylesZone.Config.UserCssClass = s(1).Trim
                            Return
                    End Select
                End If
            Next
        End If
    End Sub

#End Region

End Class
End Namespace
