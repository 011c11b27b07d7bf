' Holds the styles of one named style zone for every media query and every interaction state
' (Normal, Over, Down, ActiveLink), plus the zone's link styles, and turns them into CSS class
' lists, CSS selectors and rule text, RTF previews and blocks for the editor script. Per-media
' styles sit in a lazily created StylesZoneMedia and link styles in a lazily created StylesLinks;
' both are rebuilt after binary deserialization from wrapper objects filled just before
' serializing. Zone settings come from a ConfigStylesZone, which is built from the older flat
' fields when a stored object has none. CreateSelector is the shared building block that every CSS
' producer in the class calls.
Imports zenleTro.WebElement.StylesManager.CssItems
Imports zenleTro.WebElement.LinksManager

Namespace WebElement.StylesManager
    ''' <summary>Représente l'ensemble des styles dans l'ensemble des media queries d'une zone de style.</summary>
    <System.Serializable()>
    Public Class StylesZone
        Implements IDisposable

#Region "Fields"
        'Contient le css merge des styles
        Private _MemoStylesCss As Dictionary(Of Integer, String)

        'Contient le css merge des liens
        Private _MemoLinks As Dictionary(Of EnuStyleState, Link)

        'Media -> index styles -> Css
        Private _MemoMediaQueriesStylesCss As Dictionary(Of String, Dictionary(Of Integer, String))
        'Media -> StyleState -> Link
        Private _MemoMediaQueriesLinks As Dictionary(Of String, Dictionary(Of EnuStyleState, Link))


        '   ====    Nouveau format de config    ====
        Private _Name As String 'Removed le 08/03/2020

        'Removed le 004/2020
        Private _Type As EnuTypes = EnuTypes.SClass

        'Removed le 008/03/2020
        Private _FullName As String

        'Removed le 04/04/2020
        Private _Level As EnuLevel = EnuLevel.Standard

        'Removed le 10/06/2020
        'Pour l'instant inutilisé
        Private _Description As String
        ''' <summary>
        ''' Legacy flat setting, copied into Config.GlobalEvent by ExtractOldConfigStylesZone; it
        ''' picks the global (OEGo/OEGd) or local (OEo/OEd) event classes.
        ''' </summary>
        Private _GlobalStyleStateEvent As Boolean

        'Removed le 05/11/2020
        'a mettre dans les config elements
        Private _NoSaveInModel As Boolean
        ''' <summary>
        ''' Legacy flat setting, moved into Config.IsLink when an old stored zone is converted.
        ''' </summary>
        Private _IsLink As Boolean
        'Removed le 14/03/2021
        Private _AutoCenter As EnuCenter = EnuCenter.None
        'Removed le 20/09/2021
        'Remplacé par uniquement visible pour ces zones dans Templates
        Private _HideFromEditorJS As Boolean
        'A supprimé 07/12/2021
        'Les sélecteur custom doivent passé par le personnalisateur de balise ou le moteur de template définir son css sélecteur à la création
        Private _CustomCSSSelector As String
        ''' <summary>
        ''' Legacy flat setting, moved into Config.UserCssClass; GetAllClass appends that value to
        ''' the zone's class list.
        ''' </summary>
        Private _UserCssClass As String

        'Chargement dynamique
        <NonSerialized>
        Private _StylesMedia As StylesZoneMedia
        'Chargement dynamique
        <NonSerialized>
        Private _StylesLinks As StylesLinks
        'Pas de chargement dynamique, pas du temps de chargement
        <NonSerialized>
        Private _BaseStylesDefault As Styles
        ''' <summary>
        ''' Owning skin; CreateSelector checks whether it is a StylesSkinModel to choose a
        ''' class-based or ID-based prefix.
        ''' </summary>
        Private _StylesSkin As StylesSkinBase
        ''' <summary>
        ''' Current settings object; read through the Config property, which builds it from the
        ''' legacy fields when it is still Nothing.
        ''' </summary>
        Private _Config As ConfigStylesZone 'Remplace champs
#End Region '========================================================================================================================================================================================================


        ''' <summary>
        ''' Every EnuStyleState value, computed once and shared; ToJsCss walks it in declaration
        ''' order (Normal, Over, Down, ActiveLink).
        ''' </summary>
        Public Shared EnuStyleStateListValues() As EnuStyleState = [Enum].GetValues(GetType(EnuStyleState))


        '   ====    NEW    ====
        'Appeler de cette méthode vers StylesExtension
        'Ne pas effacer cette methdoe tant que l'ancien Format de config restera en vigueur
        Friend Sub ExtractOldConfigStylesZone()
            ' Every legacy field that maps to a config property is copied across, using the legacy
            ' name as the config name. Afterwards all legacy fields, including _Type and
            ' _HideFromEditorJS, which are not copied, are reset to their defaults, so a later
            ' serialization does not store the old values next to the new config.
            _Config = New ConfigStylesZone(_Name)
            _Config.FullName = _FullName
            _Config.Description = _Description
            _Config.GlobalEvent = _GlobalStyleStateEvent
            _Config.NoSaveInModel = _NoSaveInModel
            _Config.Level = _Level
            _Config.IsLink = _IsLink
            _Config.AutoCenter = _AutoCenter
            _Config.CustomCSSSelector = _CustomCSSSelector
            _Config.UserCssClass = _UserCssClass

            _Name = Nothing
            _Type = EnuTypes.SClass
            _FullName = Nothing
            _Level = EnuLevel.Standard
            _Description = Nothing
            _GlobalStyleStateEvent = Nothing
            _NoSaveInModel = False
            _IsLink = False
            _AutoCenter = EnuCenter.None
            _HideFromEditorJS = False
            _CustomCSSSelector = Nothing
            _UserCssClass = Nothing

        End Sub

        ''' <summary>
        ''' Disposes the serialization wrappers, the link styles and the media styles, then drops
        ''' the references to the parent skin and the config. The zone is not usable afterwards,
        ''' because the lazy properties would build empty StylesLinks and StylesZoneMedia objects
        ''' that have no config behind them.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If _SerializeZoneCss IsNot Nothing Then
                _SerializeZoneCss.Dispose()
                _SerializeZoneCss = Nothing
            End If
            If _SerializeLinksCss IsNot Nothing Then
                _SerializeLinksCss.Dispose()
                _SerializeLinksCss = Nothing
            End If

            If _StylesLinks IsNot Nothing Then
                _StylesLinks.Dispose()
                _StylesLinks = Nothing
            End If

            If _StylesMedia IsNot Nothing Then
                _StylesMedia.Dispose()
                _StylesMedia = Nothing
            End If

            _StylesSkin = Nothing
            _Config = Nothing
        End Sub

        ''' <summary>A ne pas utiliser, conçu pour serialization.</summary>
        Friend Sub New(ByRef stylesSkin As StylesSkinBase, configStylesZone As ConfigStylesZone)
            ' The skin is passed ByRef, but only its current reference is stored; a later
            ' reassignment by the caller does not reach this zone.
            Me._StylesSkin = stylesSkin
            Me._Config = configStylesZone
        End Sub

#Region "Serialization Wrapper"   '========================================================================================================================================================================================================
        ''' <summary>
        ''' Filled only by OnSerializing, read back by OnDeserialized, and released by Dispose.
        ''' </summary>
        Private _SerializeZoneCss As SerializeZoneCss
        Private _SerializeLinksCss As SerializeLinksCss

        ''' <summary>
        ''' Runs just before the formatter writes the object. It snapshots the non-serialized media
        ''' and link styles into serializable wrappers. The StylesLinks property is used here so
        ''' that a zone whose links were never touched still serializes an empty link set.
        ''' </summary>
        <System.Runtime.Serialization.OnSerializing>
        Private Sub OnSerializing(context As System.Runtime.Serialization.StreamingContext)
            _SerializeZoneCss = New SerializeZoneCss(Me)
            _SerializeLinksCss = New SerializeLinksCss(StylesLinks)
        End Sub

        ''' <summary>
        ''' Runs after the formatter has restored the fields. The legacy config is converted first,
        ''' so _Config exists before the links and media are rebuilt. Link styles come from the
        ''' wrapper when one was stored; otherwise an empty set is created. Media styles come from
        ''' the wrapper, or, for objects saved before wrappers existed, from the four legacy memo
        ''' dictionaries.
        ''' </summary>
        <System.Runtime.Serialization.OnDeserialized>
        Private Sub OnDeserialized(context As System.Runtime.Serialization.StreamingContext)
            If _Config Is Nothing Then
                ExtractOldConfigStylesZone()
            End If

            If _SerializeLinksCss IsNot Nothing Then
                _StylesLinks = New StylesLinks(Me, _SerializeLinksCss)
            Else
                _StylesLinks = New StylesLinks(Me)
            End If

            If _SerializeZoneCss IsNot Nothing Then
                _SerializeZoneCss.Deserialize(Me)
            Else
                SerializeZoneCss.OldDeserialize(Me, _MemoStylesCss, _MemoLinks, _MemoMediaQueriesStylesCss, _MemoMediaQueriesLinks)
            End If

        End Sub

#End Region '================================================================================================================================================================================================================================================================


        ''' <summary>
        ''' Default indexer: zone(mediaKey) returns the Normal-state styles of that media key,
        ''' created on demand because GetStyles passes True to StylesMedia.
        ''' </summary>
        Default Public ReadOnly Property BaseStyles(mediaKey) As Styles
            Get
                Return GetStyles(mediaKey, EnuStyleState.Normal)
            End Get
        End Property

        ''' <summary>
        ''' Caches the DEFAULT media Normal styles after the first read, so repeated calls such as
        ''' the one in GetAutoCenterClass skip the lookup. The field is not serialized, so the cache
        ''' starts empty after loading.
        ''' </summary>
        Public ReadOnly Property BaseStylesDefault() As Styles
            Get
                If _BaseStylesDefault Is Nothing Then
                    _BaseStylesDefault = GetStyles("DEFAULT", EnuStyleState.Normal)
                End If
                Return _BaseStylesDefault
            End Get
        End Property

        ''' <summary>
        ''' Lazily converts legacy fields on first access, so callers always get a ConfigStylesZone
        ''' even from an old, not yet converted zone.
        ''' </summary>
        Friend Property Config As ConfigStylesZone
            Get
                If _Config Is Nothing Then
                    ExtractOldConfigStylesZone()
                End If
                Return _Config
            End Get
            Set(value As ConfigStylesZone)
                _Config = value
            End Set
        End Property

        ''' <summary>
        ''' Created on first access when absent, so callers never see Nothing; a new zone starts
        ''' with an empty link set.
        ''' </summary>
        Friend Property StylesLinks As StylesLinks
            Get
                If _StylesLinks Is Nothing Then
                    _StylesLinks = New StylesLinks(Me)
                End If
                Return _StylesLinks
            End Get
            Set(value As StylesLinks)
                _StylesLinks = value
            End Set
        End Property

        Friend Property ParentStylesSkin As StylesSkinBase
            Get
                Return _StylesSkin
            End Get
            Set(value As StylesSkinBase)
                _StylesSkin = value
            End Set
        End Property

        ''' <summary>
        ''' Created on first access; StylesMedia holds the actual media key to state to Styles
        ''' mapping that most methods below delegate to.
        ''' </summary>
        Friend ReadOnly Property StylesMedia As StylesZoneMedia
            Get
                If _StylesMedia Is Nothing Then
                    _StylesMedia = New StylesZoneMedia(Me)
                End If
                Return _StylesMedia
            End Get
        End Property

        ''' <summary>
        ''' Delegates to StylesMedia; the list holds Styles from all media keys and states.
        ''' </summary>
        Friend Function GetAllStyles() As List(Of Styles)
            Return StylesMedia.GetAllStyles()
        End Function


#Region "Class Cascade"
        ''' <summary>
        ''' Builds the class attribute for the zone's HTML element. Example: name Title, element ID
        ''' E1, no event, level or centering class gives "OESZ OESZ_Title OESZG_E1 " before trimming
        ''' and "OESZ OESZ_Title OESZG_E1" after. When spaceBefore is True, the whole string is
        ''' trimmed and then a single leading space is added.
        ''' </summary>
        Friend Function GetAllClass(element As Elements.ElementBase, Optional spaceBefore As Boolean = False)

            Dim className As String
            ' The event classes are requested with a leading space, so they join the fixed classes
            ' directly.
            className = "OESZ OESZ_" & Config.Name & " OESZG_" & element.ID & GetEventClass(element, True)

            ' Level marker classes are added only in the editor and only outside templates:
            ' Advanced and Hidden give OESZ_Adv, AdvancedSelectable gives OESZ_Advs, and Standard
            ' adds nothing.
            If element.Page.RenderMode = Page.EnuTypeRenderMode.Editor And Not element.InTemplate Then
                Select Case Config.Level
                    Case EnuLevel.Advanced, EnuLevel.Hidden
                        className &= " OESZ_Adv"
                    Case EnuLevel.AdvancedSelectable
                        className &= " OESZ_Advs"
                End Select
            End If
            ' GetAutoCenterClass with spaceBefore returns at least one space even when no
            ' centering applies. The EndsWith check below therefore avoids a double space, and the
            ' final Trim or TrimEnd removes the trailing one.
            className &= GetAutoCenterClass(element, True)
            If Not String.IsNullOrEmpty(Config.UserCssClass) Then
                If className.EndsWith(" ") Then
                    className &= Config.UserCssClass
                Else
                    className &= " " & Config.UserCssClass
                End If
            End If

            ' TrimEnd removes the trailing space left by an empty centering class when no user
            ' class follows.
            If spaceBefore Then
                Return " " & className.Trim
            Else
                Return className.TrimEnd
            End If

        End Function

        ''' <summary>
        ''' Absolute positioning in the DEFAULT Normal styles allows OECenterAB, OECenterAH or
        ''' OECenterAV for Both, Horizontal or Vertical. Any other position mode supports only
        ''' Horizontal (OECenterRH). Every other combination yields an empty class. With spaceBefore
        ''' the result is " " plus the class, even when the class is empty.
        ''' </summary>
        Friend Function GetAutoCenterClass(element As Elements.ElementBase, Optional spaceBefore As Boolean = False) As String
            Dim cssClass As String = String.Empty
            'Optimisation Lent : Evite de lancer l'analyse complete du style donc nous utilisation le style memoire desactivé 
            If BaseStylesDefault.PositionType = zenleTro.WebElement.StylesManager.CssItems.CssEnum.PositionMode.absolute Then
                ' Absolute case: all three centering modes have a class, and None matches no
                ' branch.
                Select Case Config.AutoCenter
                    Case EnuCenter.Both
                        cssClass &= "OECenterAB"
                    Case EnuCenter.Horizontal
                        cssClass &= "OECenterAH"
                    Case EnuCenter.Vertical
                        cssClass &= "OECenterAV"
                End Select
            Else
                ' Non-absolute case: Vertical and Both deliberately yield nothing here.
                Select Case Config.AutoCenter
                    Case EnuCenter.Horizontal
                        cssClass &= "OECenterRH"
                End Select
            End If
            ' The space is added even for an empty class; GetAllClass relies on its own trimming
            ' to cope with that.
            If spaceBefore Then
                Return " " & cssClass
            Else
                Return cssClass
            End If
        End Function


        ''' <summary>
        ''' Returns the Over/Down marker classes, and OE_ActiveLink when the element is in that
        ''' state. Any class whose name already appears in listEvent is skipped; the test is a
        ''' substring match. Each class is appended with a leading space. With spaceBefore and a
        ''' non-empty result that space is kept; otherwise it is trimmed away.
        ''' </summary>
        Friend Function GetEventClass(element As Elements.ElementBase, Optional spaceBefore As Boolean = False, Optional listEvent As String = "") As String
            Dim cssClass As String = String.Empty
            Dim hasDown As Boolean
            Dim hasOver As Boolean

            ' In the editor, outside templates, both the Over and Down classes are always added,
            ' so hover and press states can be previewed even when they have no styles yet.
            If element.Page.RenderMode = Page.EnuTypeRenderMode.Editor And Not element.InTemplate Then
                If Config.GlobalEvent Then
                    If Not listEvent.Contains("OEGo") Then
                        cssClass &= " OEGo"
                    End If
                Else
                    If Not listEvent.Contains("OEo") Then
                        cssClass &= " OEo"
                    End If
                End If
                ' Config.GlobalEvent switches between the global class names (OEGo/OEGd) and the
                ' zone-local ones (OEo/OEd).
                If Config.GlobalEvent Then
                    If Not listEvent.Contains("OEGd") Then
                        cssClass &= " OEGd"
                    End If
                Else
                    If Not listEvent.Contains("OEd") Then
                        cssClass &= " OEd"
                    End If
                End If
            Else

                'Vérifie si la zone utilise Over ou Down
                'Si il a Over et Down on ne cherche pas plus loin
                For Each mediaKey In StylesMedia.GetMediaKeys(False)
                    ' Over and Down are each searched until found in some media key. A media key
                    ' counts when its styles for that state are not empty.
                    If Not hasDown Then
                        hasDown = Not StylesMedia.IsEmpty(mediaKey, EnuStyleState.Down)
                    End If
                    If Not hasOver Then
                        hasOver = Not StylesMedia.IsEmpty(mediaKey, EnuStyleState.Over)
                    End If
                Next

                'Si il n'a pas Over et Down recherche dans le modèle
                If Not (hasDown And hasOver) Then
                    ' When the zone's own styles lack Over or Down, the zone of the same name in
                    ' the skin's model can still supply it. For example, a model Over style alone
                    ' adds OEo even though the element itself has no Over styles.
                    Dim stylesSkinModel = element.StylesSkin.StylesSkinModel
                    If stylesSkinModel IsNot Nothing Then
                        Dim styleZoneModel = stylesSkinModel.GetZone(Config.Name)
                        If styleZoneModel IsNot Nothing Then
                            ' Only flags still False are updated, so a True found in the zone's
                            ' own media is never cleared.
                            For Each mediaKey In styleZoneModel.GetMediaKeys(False)
                                If Not hasDown Then
                                    hasDown = Not styleZoneModel.StylesMedia.IsEmpty(mediaKey, EnuStyleState.Down)
                                End If
                                If Not hasOver Then
                                    hasOver = Not styleZoneModel.StylesMedia.IsEmpty(mediaKey, EnuStyleState.Over)
                                End If
                            Next
                        End If
                    End If
                End If

                ' An Over or Down class is emitted only when some media key in the zone or in the
                ' model zone holds styles for that state.
                If hasOver Then
                    If Config.GlobalEvent Then
                        If Not listEvent.Contains("OEGo") Then
                            cssClass &= " OEGo"
                        End If
                    Else
                        If Not listEvent.Contains("OEo") Then
                            cssClass &= " OEo"
                        End If
                    End If
                End If

                If hasDown Then
                    If Config.GlobalEvent Then
                        If Not listEvent.Contains("OEGd") Then
                            cssClass &= " OEGd"
                        End If
                    Else
                        If Not listEvent.Contains("OEd") Then
                            cssClass &= " OEd"
                        End If
                    End If
                End If
            End If


            ' The active-link marker depends on the element's state, not on stored styles, and
            ' applies in every render mode.
            If element.ActiveLinkEventState AndAlso Not listEvent.Contains("OE_ActiveLink") Then
                cssClass &= " OE_ActiveLink"
            End If

            ' Every class was appended with a leading space, so the non-empty result already
            ' starts with one; otherwise TrimStart strips it.
            If spaceBefore And Not String.IsNullOrEmpty(cssClass) Then
                Return cssClass
            Else
                Return cssClass.TrimStart()
            End If

        End Function
#End Region

        'Retur false si la zone n'a pas de zone d'appartenance
        Public Function IsDefault() As Boolean
            ' True when Config.Name equals the name of any member of
            ' StylesSkinBase.EnuBaseZoneName. CreateSelector then uses the child combinator " > "
            ' rather than a descendant space.
            For Each baseStyleZoneName In [Enum].GetValues(GetType(StylesSkinBase.EnuBaseZoneName))
                If baseStyleZoneName.ToString.Equals(Config.Name) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Passes True to StylesMedia, so a missing media/state entry is expected to be created
        ''' instead of returning Nothing; ToJsCss passes False to test for presence.
        ''' </summary>
        Public Function GetStyles(ByVal mediaKey As String, ByVal styleState As EnuStyleState) As Styles
            Return StylesMedia.GetStyles(mediaKey, styleState, True)
        End Function

        ''' <summary>Retourne la liste de toutes les clés media existante.</summary>
        ''' <param name="excludeDefault">[Optionals = true]Si il est vrais exclu de la liste la clé default</param>
        Function GetMediaKeys(Optional ByVal excludeDefault As Boolean = False) As List(Of String)
            Return StylesMedia.GetMediaKeys(excludeDefault)
        End Function

        ''' <summary>
        ''' True when the given ribbon group is listed in the config's disabled set for this zone.
        ''' </summary>
        Friend Function GetIsUIDisabled(disabledItem As EnuDisabledRibbonType) As Boolean
            Return Config.UIDisabledRibbon.Contains(disabledItem)
        End Function

        ''' <summary>Efface l'ancien style puis assing le nouveau.</summary>
        Friend Sub ReplaceStyles(mediaKey As String, state As EnuStyleState, styles As Styles)
            ' The parent zone is set before storing, so styles moved from another zone point back
            ' to this one.
            styles.ParentStylesZone = Me
            StylesMedia.ReplaceStyles(mediaKey, state, styles)
        End Sub

        ''' <summary>Créer un nouveau style et le place dans le media</summary>
        Friend Function NewStyles(mediaKey As String, state As EnuStyleState) As Styles
            ' The new Styles replaces any existing entry for the same media key and state.
            Dim styles = StylesMedia.NewStyles(Me, mediaKey, state)
            StylesMedia.ReplaceStyles(mediaKey, state, styles)
            Return styles
        End Function

        Friend Sub ClearAllStyles(ByVal mediaKey As String)
            StylesMedia.ClearAllStyles(mediaKey)
        End Sub

        ''' <summary>
        ''' Returns the localized display label for a state. Normal, and any value without its own
        ''' case, falls to the Else resource.
        ''' </summary>
        Friend Shared Function GetEnuStyleStateName(enuStyleState As EnuStyleState) As String
            Select Case enuStyleState
                Case EnuStyleState.Down : Return My.Resources.Text.Other._0054
                Case EnuStyleState.Over : Return My.Resources.Text.Other._0055
                Case EnuStyleState.ActiveLink : Return My.Resources.Text.Other._0063
                Case Else : Return My.Resources.Text.Other._0056
            End Select
        End Function


        ''' <summary>
        ''' Emits the four link rules in the order link, visited, hover, active. With equal
        ''' specificity the later rule wins, so hover styles override visited ones. A link type
        ''' whose CSS is empty produces no rule, and CssUpToDateAndEmpty skips the whole build.
        ''' </summary>
        Friend Function ToCssStylesLinks(element As Elements.ElementBase) As String
            ' Fast exit when the link styles are known to be empty, which avoids four ToCss calls.
            If StylesLinks.CssUpToDateAndEmpty Then
                Return String.Empty
            Else
                Dim builder As New System.Text.StringBuilder
                Dim cssValue As String

                'Definie la sélection des liens
                cssValue = StylesLinks.ToCss(StylesLinks.EnuLinksType.Normal)
                ' Example: Normal CSS "color:red" on zone Title of element E1 gives "#E1
                ' .OESZ_Title a:link {color:red}" followed by a line break.
                If Not String.IsNullOrEmpty(cssValue) Then
                    builder.Append(CreateLinksSelector(element, StylesLinks.EnuLinksType.Normal, 1))
                    builder.Append(" {" & cssValue & "}")
                    builder.Append(vbCrLf)
                End If
                ' Visited must come before Over so that hover can override the visited color.
                cssValue = StylesLinks.ToCss(StylesLinks.EnuLinksType.Visited)
                If Not String.IsNullOrEmpty(cssValue) Then
                    builder.Append(CreateLinksSelector(element, StylesLinks.EnuLinksType.Visited, 1))
                    builder.Append(" {" & cssValue & "}")
                    builder.Append(vbCrLf)
                End If
                ' Over must come before Active so that the active-link rule has the last word.
                cssValue = StylesLinks.ToCss(StylesLinks.EnuLinksType.Over)
                If Not String.IsNullOrEmpty(cssValue) Then
                    builder.Append(CreateLinksSelector(element, StylesLinks.EnuLinksType.Over, 1))
                    builder.Append(" {" & cssValue & "}")
                    builder.Append(vbCrLf)
                End If
                ' The active type targets links inside an element that carries OE_ActiveLink, not
                ' the :active pseudo-class.
                cssValue = StylesLinks.ToCss(StylesLinks.EnuLinksType.Active)
                If Not String.IsNullOrEmpty(cssValue) Then
                    builder.Append(CreateLinksSelector(element, StylesLinks.EnuLinksType.Active, 1))
                    builder.Append(" {" & cssValue & "}")
                    builder.Append(vbCrLf)
                End If
                Return builder.ToString
            End If
        End Function


        ''' <summary>
        ''' Produces the CSS for the DEFAULT media only: the link rules first (unless
        ''' withStylesLinks is False), then for each state the main rule and its :before and :after
        ''' rules. The other media keys go through ToMediaCss.
        ''' </summary>
        Friend Function ToCss(element As Elements.ElementBase, Optional ByVal withStylesLinks As Boolean = True) As String
            Dim builder As New System.Text.StringBuilder
            Dim index As Integer
            Dim cssValue As String

            ' Link rules already end with a line break, so the state rules follow on their own
            ' line.
            If withStylesLinks Then
                cssValue = ToCssStylesLinks(element)
                If Not String.IsNullOrEmpty(cssValue) Then
                    builder.Append(cssValue)
                End If
            End If

            ' Each entry pairs a style state with its Styles. States whose CSS is empty add no
            ' rule.
            For Each styles In StylesMedia.GetMediaDefault()
                cssValue = styles.Value.ToCss(element.Page)
                If Not String.IsNullOrEmpty(cssValue) Then
                    ' index counts the rules written so far; a line break goes before every rule
                    ' except the first, so the text never starts with a blank line.
                    If index > 0 Then
                        builder.Append(vbCrLf)
                    End If
                    builder.Append(CreateSelector(element, styles.Key, 1))
                    builder.Append(" {" & cssValue & "}")
                    index += 1
                End If
                ' Pass 0 writes the :before rule and pass 1 the :after rule, both using the same
                ' state selector plus the pseudo-element suffix.
                For i = 0 To 1
                    If i = 0 Then
                        cssValue = styles.Value.ToCssBefore()
                    Else
                        cssValue = styles.Value.ToCssAfter()
                    End If
                    If Not String.IsNullOrEmpty(cssValue) Then
                        If index > 0 Then
                            builder.Append(vbCrLf)
                        End If
                        builder.Append(CreateSelector(element, styles.Key, 1, IIf(i = 0, ":before", ":after")))
                        builder.Append(" {" & cssValue & "}")
                        index += 1
                    End If
                Next
            Next

            Return builder.ToString
        End Function

        ''' <summary>
        ''' Appends this zone's rules for every media key except DEFAULT into buffer, keyed by media
        ''' key. Because the buffer is shared, several zones can add to the same media key, and the
        ''' caller can later wrap each key's text in one media block.
        ''' </summary>
        Friend Sub ToMediaCss(element As Elements.ElementBase, ByRef buffer As Dictionary(Of String, String))
            Dim index As Integer
            Dim cssValue As String
            ' DEFAULT is excluded here because ToCss already renders it.
            For Each mediaKey As String In StylesMedia.GetMediaKeys(True)
                Dim mediaCss As String
                ' A first visit to a media key starts its entry empty; later zones append to the
                ' text already there.
                If Not buffer.ContainsKey(mediaKey) Then
                    buffer.Add(mediaKey, "")
                    mediaCss = ""
                Else
                    mediaCss = buffer(mediaKey)
                End If
                ' Same rule layout as ToCss: main rule, then :before, then :after, each skipped
                ' when its CSS is empty.
                For Each styles In StylesMedia.GetMedia(mediaKey, False)
                    cssValue = styles.Value.ToCss(element.Page)
                    If Not String.IsNullOrEmpty(cssValue) Then
                        If index > 0 Then
                            mediaCss &= vbCrLf
                        End If
                        mediaCss &= CreateSelector(element, styles.Key, 1)
                        mediaCss &= " {" & cssValue & "}"
                        index += 1
                    End If

                    For i = 0 To 1
                        If i = 0 Then
                            cssValue = styles.Value.ToCssBefore()
                        Else
                            cssValue = styles.Value.ToCssAfter()
                        End If
                        If Not String.IsNullOrEmpty(cssValue) Then
                            If index > 0 Then
                                mediaCss &= vbCrLf
                            End If
                            mediaCss &= CreateSelector(element, styles.Key, 1, IIf(i = 0, ":before", ":after"))
                            mediaCss &= " {" & cssValue & "}"
                            index += 1
                        End If
                    Next
                Next
                ' The combined text is written back because strings are immutable and mediaCss is
                ' a separate copy.
                buffer(mediaKey) = mediaCss
            Next
        End Sub

        ''' <summary>
        ''' Writes an RTF preview of the zone's link styles and DEFAULT media styles into builder.
        ''' In RTF, \{ and \} are literal braces, \line is a line break, \par ends a paragraph and
        ''' \cf0 selects the default color. Each block passes a "media|zone|state" key to the CSS
        ''' writer.
        ''' </summary>
        Friend Sub ToCssRtf(ByRef builder As System.Text.StringBuilder, element As Elements.ElementBase, Optional disableLink As Boolean = False)
            Dim cssValue As String

            'Definie la sélection des liens
            cssValue = StylesLinks.ToCssRtf(StylesLinks.EnuLinksType.Normal, "Link|" & Config.Name & "|Normal", disableLink)
            ' Each link type gets its own localized heading and is skipped when empty; the order
            ' is Normal, Visited, Over, Active, the same as in ToCssStylesLinks.
            If Not String.IsNullOrEmpty(cssValue) Then
                builder.AppendLine(My.Resources.Text.Control._0518 & " \{")
                builder.AppendLine(cssValue)
                builder.AppendLine("\line\}\par")
            End If

            cssValue = StylesLinks.ToCssRtf(StylesLinks.EnuLinksType.Visited, "Link|" & Config.Name & "|Visited", disableLink)
            If Not String.IsNullOrEmpty(cssValue) Then
                builder.AppendLine(My.Resources.Text.Control._0519 & " \{")
                builder.AppendLine(cssValue)
                builder.AppendLine("\line\}\par")
            End If

            cssValue = StylesLinks.ToCssRtf(StylesLinks.EnuLinksType.Over, "Link|" & Config.Name & "|Over", disableLink)
            If Not String.IsNullOrEmpty(cssValue) Then
                builder.AppendLine(My.Resources.Text.Control._0520 & " \{")
                builder.AppendLine(cssValue)
                builder.AppendLine("\line\}\par")
            End If

            cssValue = StylesLinks.ToCssRtf(StylesLinks.EnuLinksType.Active, "Link|" & Config.Name & "|Active", disableLink)
            If Not String.IsNullOrEmpty(cssValue) Then
                builder.AppendLine(My.Resources.Text.Control._0521 & " \{")
                builder.AppendLine(cssValue)
                builder.AppendLine("\line\}\par")
            End If

            ' Only the DEFAULT media is previewed here; the other media keys go through
            ' ToMediaCssRtf.
            For Each styles In StylesMedia.GetMedia("DEFAULT", False)
                cssValue = styles.Value.ToCssRtf(element.Page,
                                                 String.Concat("DEFAULT|", Config.Name, "|", styles.Key.ToString()),
                                                 disableLink)
                AppendCssRtf(builder, cssValue, styles.Key)
            Next
        End Sub

        ''' <summary>
        ''' RTF counterpart of ToMediaCss: for each media key except DEFAULT, appends this zone's
        ''' state blocks to a StringBuilder shared in buffer, creating the builder the first time a
        ''' media key appears.
        ''' </summary>
        Friend Sub ToMediaCssRtf(ByRef buffer As Dictionary(Of String, System.Text.StringBuilder), element As Elements.ElementBase, Optional disableLink As Boolean = False)
            Dim cssValue As String

            ' The StringBuilder is a reference, so appending to mediaCss also updates the buffer
            ' entry and no write-back is needed.
            For Each mediaKey In StylesMedia.GetMediaKeys(True)
                Dim mediaCss As System.Text.StringBuilder
                If Not buffer.ContainsKey(mediaKey) Then
                    mediaCss = New System.Text.StringBuilder()
                    buffer.Add(mediaKey, mediaCss)
                Else
                    mediaCss = buffer(mediaKey)
                End If
                ' The key passed to the writer has the form "mediaKey|zoneName|state".
                For Each styles In StylesMedia.GetMedia(mediaKey, False)
                    cssValue = styles.Value.ToCssRtf(element.Page, String.Concat(mediaKey, "|", Config.Name, "|", styles.Key), disableLink)
                    AppendCssRtf(mediaCss, cssValue, styles.Key)
                Next

            Next

        End Sub

        ''' <summary>
        ''' Writes one RTF block headed by the zone's full name, with " -&gt; state" added for any
        ''' state other than Normal. Empty CSS writes nothing.
        ''' </summary>
        Private Sub AppendCssRtf(builder As System.Text.StringBuilder, css As String, state As EnuStyleState)
            If Not String.IsNullOrEmpty(css) Then
                ' Example: FullName "Title" with state Over gives the heading "\cf0 Title -> Over
                ' \{".
                If state = EnuStyleState.Normal Then
                    builder.AppendLine("\cf0 " & Config.FullName & " \{")
                Else
                    builder.AppendLine("\cf0 " & Config.FullName & " -> " & state.ToString & " \{")
                End If

                builder.AppendLine(css)
                builder.AppendLine("\line\cf0\}\par")
            End If
        End Sub

        ''' <summary>
        ''' The zone is empty only when it has no media styles and no link styles.
        ''' </summary>
        Friend Function IsEmpty() As Boolean
            If Not StylesMedia.IsEmpty Then
                Return False
            ElseIf Not StylesLinks.IsEmpty Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Link styles count only for the DEFAULT media key, because link rules are rendered only
        ''' with the DEFAULT CSS in ToCss.
        ''' </summary>
        Friend Function IsEmpty(mediaKey As String) As Boolean
            If Not StylesMedia.IsEmpty(mediaKey) Then
                Return False
            ElseIf String.Equals(mediaKey, "DEFAULT") AndAlso Not StylesLinks.IsEmpty() Then
                ' Any other media key with no styles is empty, whatever the link styles hold.
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Builds one block per state that exists for the media key, without creating missing
        ''' entries. Each block carries the order 1 and order 2 selectors and the CSS text. A
        ''' negative filterStyleState keeps every state; any other value keeps only the state whose
        ''' numeric value matches.
        ''' </summary>
        Friend Function ToJsCss(element As Elements.ElementBase, mediaKey As String, filterStyleState As Short) As List(Of StylesJsCssBlock)
            Dim result As New List(Of StylesJsCssBlock)
            For Each styleState In StylesZone.EnuStyleStateListValues

                ' The state is compared by its numeric value, for example 1 keeps only Over.
                If filterStyleState >= 0 And filterStyleState <> styleState Then
                    Continue For
                End If

                ' False means a missing state returns Nothing instead of being created, so absent
                ' states add no block.
                Dim styles = StylesMedia.GetStyles(mediaKey, styleState, False)

                'Ajoute un style state uniquement si il est présent
                If styles IsNot Nothing Then
                    ' The two selectors differ only in where the state class sits: before the zone
                    ' class for order 1, after it for order 2.
                    result.Add(New StylesJsCssBlock(CreateSelector(element, styleState, 1), CreateSelector(element, styleState, 2), styles.ToCss(element.Page)))
                End If
            Next

            Return result
        End Function

        ''' <summary>
        ''' Always returns four blocks, in the order Normal, Active, Over, Visited, even when a
        ''' type's CSS is empty.
        ''' </summary>
        Friend Function ToJsCssStylesLinks(element As Elements.ElementBase) As List(Of StylesJsCssBlock)
            Dim result As New List(Of StylesJsCssBlock)
            result.Add(New StylesJsCssBlock(CreateLinksSelector(element, StylesLinks.EnuLinksType.Normal, 1), CreateLinksSelector(element, StylesLinks.EnuLinksType.Normal, 2), StylesLinks.ToCss(StylesLinks.EnuLinksType.Normal)))
            result.Add(New StylesJsCssBlock(CreateLinksSelector(element, StylesLinks.EnuLinksType.Active, 1), CreateLinksSelector(element, StylesLinks.EnuLinksType.Active, 2), StylesLinks.ToCss(StylesLinks.EnuLinksType.Active)))
            result.Add(New StylesJsCssBlock(CreateLinksSelector(element, StylesLinks.EnuLinksType.Over, 1), CreateLinksSelector(element, StylesLinks.EnuLinksType.Over, 2), StylesLinks.ToCss(StylesLinks.EnuLinksType.Over)))
            result.Add(New StylesJsCssBlock(CreateLinksSelector(element, StylesLinks.EnuLinksType.Visited, 1), CreateLinksSelector(element, StylesLinks.EnuLinksType.Visited, 2), StylesLinks.ToCss(StylesLinks.EnuLinksType.Visited)))
            Return result
        End Function

        ''' <summary>
        ''' Builds the link selector as the Normal-state zone selector plus a descendant link part,
        ''' for example "#E1 .OESZ_Title a:hover" for Over.
        ''' </summary>
        Friend Function CreateLinksSelector(element As Elements.ElementBase, linksType As StylesLinks.EnuLinksType, order As Short) As String
            Dim builder As New Text.StringBuilder
            ' Normal is used so that link rules never carry an OE_ state class.
            builder.Append(CreateSelector(element, EnuStyleState.Normal, order))
            Select Case linksType
                Case StylesLinks.EnuLinksType.Normal : builder.Append(" a:link")
                ' Active selects links inside an element marked with the OE_ActiveLink class,
                ' which GetEventClass adds.
                Case StylesLinks.EnuLinksType.Active : builder.Append(" .OE_ActiveLink a")
                Case StylesLinks.EnuLinksType.Over : builder.Append(" a:hover")
                Case StylesLinks.EnuLinksType.Visited : builder.Append(" a:visited")
            End Select
            Return builder.ToString
        End Function

        ''' <summary>
        ''' Builds the CSS selector for one state of the zone. Non-model skins use "#" plus the
        ''' element ID as prefix; model skins use ".OESK_" plus the skin's element unique name, "_"
        ''' and the model's unique name. Example with zone Title, element E1, state Over: order 1
        ''' gives "#E1 .OE_Over.OESZ_Title" and order 2 gives "#E1 .OESZ_Title.OE_Over". The pseudo
        ''' argument, such as ":before", goes at the end.
        ''' </summary>
        Friend Function CreateSelector(element As Elements.ElementBase, styleState As EnuStyleState, order As Short, Optional pseudo As String = Nothing) As String
            Dim builder As New Text.StringBuilder
            ' The zone named Body has a selector only in the Normal state; any other state returns
            ' an empty string.
            Select Case Config.Name
                Case "Body"
                    ' Body styles target the page element itself, with no skin or zone prefix.
                    If styleState = EnuStyleState.Normal Then
                        builder.Append("body")
                    End If
                Case Else
                    'Ajoute les class state -> Over pour -ajouter-> "OE_Over"
                    Dim selectorClassState As String = String.Empty
                    Dim selectorID As String = String.Empty
                    ' Normal adds no state class. Other states become ".OE_" plus the enum member
                    ' name, so renaming an EnuStyleState member changes the generated CSS.
                    If styleState <> EnuStyleState.Normal Then
                        ' BaseDiv always puts the state class first, whatever the order.
                        If String.Equals(Config.Name, "BaseDiv") Then
                            selectorClassState = ".OE_" & styleState.ToString
                        Else
                            ' An order other than 1 or 2 drops the state class entirely.
                            Select Case order
                                Case 1 : selectorClassState = ".OE_" & styleState.ToString
                                Case 2 : selectorID = ".OE_" & styleState.ToString
                            End Select
                        End If
                    End If
                    Dim selectorSkin As String
                    ' A model skin is shared by many elements, so its rules use a class prefix
                    ' instead of a single element ID.
                    If TypeOf ParentStylesSkin Is StylesSkinModel Then
                        selectorSkin = ".OESK_" & ParentStylesSkin.ElementUniqueName & "_" & DirectCast(ParentStylesSkin, StylesSkinModel).UniqueName
                    Else
                        selectorSkin = "#" & element.ID
                    End If
                    ' BaseDiv combines the state class and the prefix on the same element, for
                    ' example ".OE_Over#E1", with no zone class and no separator.
                    If String.Equals(Config.Name, "BaseDiv") Then
                        builder.Append(selectorClassState)
                        builder.Append(selectorSkin)
                        builder.Append(selectorID)
                        If Not String.IsNullOrEmpty(pseudo) Then builder.Append(pseudo)
                    Else
                        builder.Append(selectorSkin)
                        ' Zones named in StylesSkinBase.EnuBaseZoneName match only direct children
                        ' of the prefix element; other zones match any descendant.
                        If IsDefault() Then
                            builder.Append(" > ")
                        Else
                            builder.Append(" ")
                        End If

                        ' With no custom selector the zone is matched by its OESZ_ class, which
                        ' GetAllClass puts on the element.
                        If String.IsNullOrEmpty(Config.CustomCSSSelector) Then
                            builder.Append(selectorClassState)
                            builder.Append(".OESZ_" & Config.Name)
                            builder.Append(selectorID)
                        Else
                            builder.Append(Config.CustomCSSSelector)
                            ' With a custom selector, Over is expressed with the :hover
                            ' pseudo-class instead of the OE_Over class; other states keep the
                            ' class form.
                            If styleState = EnuStyleState.Over Then
                                builder.Append(":hover")
                            Else
                                builder.Append(selectorClassState & selectorID)
                            End If
                        End If

                        If Not String.IsNullOrEmpty(pseudo) Then builder.Append(pseudo)
                        ' In the editor, when the config asks to hide the zone from the editor
                        ' script, a second selector, JSIgnoreThisSelector, is added to the
                        ' selector list. Rendering modes other than the editor are unaffected, and
                        ' a null element or page skips this step.
                        If Config.HideFromEditorJS AndAlso Not element Is Nothing AndAlso Not element.Page Is Nothing AndAlso element.Page.RenderMode = Page.EnuTypeRenderMode.Editor Then
                            builder.Append(", JSIgnoreThisSelector")
                        End If
                    End If

            End Select
            Return builder.ToString()
        End Function

        ''' <summary>
        ''' Editor visibility level; GetAllClass maps Advanced and Hidden to OESZ_Adv and
        ''' AdvancedSelectable to OESZ_Advs.
        ''' </summary>
        Public Enum EnuLevel As Short
            Standard
            Advanced
            AdvancedSelectable
            Hidden
        End Enum

        ''' <summary>
        ''' Centering mode, mapped to OECenter* classes by GetAutoCenterClass; Vertical and Both
        ''' apply only with absolute positioning.
        ''' </summary>
        Public Enum EnuCenter As Short
            None
            Horizontal
            Vertical
            Both
        End Enum

        ''' <summary>
        ''' Only the legacy _Type field uses this type here, and ExtractOldConfigStylesZone resets
        ''' that field to SClass.
        ''' </summary>
        Public Enum EnuTypes As Short
            SClass
            SHTML
            SID
        End Enum

        ''' <summary>
        ''' Member names become the ".OE_" classes in selectors and the RTF state labels, and
        ''' numeric values are matched by the ToJsCss filter.
        ''' </summary>
        Public Enum EnuStyleState As Short
            Normal
            Over
            Down
            ActiveLink
        End Enum

        ''' <summary>
        ''' Ribbon groups that a zone can disable; GetIsUIDisabled checks membership in
        ''' Config.UIDisabledRibbon.
        ''' </summary>
        Public Enum EnuDisabledRibbonType As Short
            GroupText
            GroupTextDeco
            GroupBorder
            GroupBackground
            Padding
            Margin
            NoEditable
            NewLi
            NewTable
            Image
            Link
        End Enum
    End Class

End Namespace
