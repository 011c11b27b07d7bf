' Holds a skin's style zones in a dictionary keyed by zone name and renders them as CSS,
' RTF-coloured CSS, media-query CSS and script blocks. The constructor calls SetDefaultZone, which
' builds one ConfigStylesZone per base zone name with a fixed default order and stores it through
' SetZone. SetConfig later repeats that step with the element's OnLoadStyleZones hook and then
' merges a supplied config list, optionally pruning zones that are neither base zones nor in that
' list. SetZone carries AutoCenter and UserCssClass over from an existing zone whenever it
' replaces that zone's config. Every output method walks the dictionary and delegates to each
' zone's own renderer.
Namespace WebElement.StylesManager


    ''' <summary>
    ''' Base class to create styles
    ''' </summary>
    <Serializable>
    Public Class StylesSkinBase
        Implements IDisposable

        ''' <summary>
        ''' Base zone names
        ''' </summary>
        Public Enum EnuBaseZoneName As Short
            ''' <summary>
            ''' Member names double as dictionary keys because GetZone(EnuBaseZoneName) calls
            ''' ToString, so renaming a member changes the key its zone is stored under.
            ''' </summary>
            BaseDiv = 0
            DivLeft1 = 5
            DivLeft2 = 6
            DivLeft3 = 7
            DivLeft4 = 8
            DivContent = 9
            DivRight1 = 10
            DivRight2 = 11
            DivRight3 = 12
            DivRight4 = 13
        End Enum

        ''' <summary>
        ''' Computed once per type; both arrays list the 10 members in ascending value order, from
        ''' BaseDiv through DivRight4.
        ''' </summary>
        Public Shared EnuBaseZoneNameListNames() As String = [Enum].GetNames(GetType(EnuBaseZoneName))
        ''' <summary>
        ''' SetDefaultZone iterates these values, and SetConfig uses their Length (10) in its
        ''' pruning shortcut.
        ''' </summary>
        Public Shared EnuBaseZoneNameListValues() As EnuBaseZoneName = [Enum].GetValues(GetType(EnuBaseZoneName))

        ''' <summary>
        ''' Nom unique du controleur
        ''' </summary>
        Private _ElementName As String

        ''' <summary>
        ''' Liste des zones stylables
        ''' </summary>
        Private _StylesZones As Dictionary(Of String, StylesZone)

        ''' <summary>
        ''' Not serialized, so after deserialization the cache is empty and BaseDiv looks the zone
        ''' up again on first read.
        ''' </summary>
        <NonSerialized>
        Private _BaseDiv As StylesZone

        ''' <summary>
        ''' Each zone is disposed before the dictionary is cleared, then every reference field is
        ''' set to Nothing.
        ''' </summary>
        Friend Overridable Sub Dispose() Implements IDisposable.Dispose
            If Me._StylesZones IsNot Nothing Then
                For Each zone As KeyValuePair(Of String, StylesZone) In Me._StylesZones
                    zone.Value.Dispose()
                Next
                Me._StylesZones.Clear()
            End If
            Me._StylesZones = Nothing
            Me._ElementName = Nothing
            Me._BaseDiv = Nothing
        End Sub

        ''' <summary>
        ''' Instancie un model complet de style
        ''' </summary>
        ''' <param name="elementName"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal elementName As String)
            ' Runs with no element, so OnLoadStyleZones is skipped and every base zone gets its
            ' GetDefaultZoneOrder value.
            Me.SetDefaultZone()
            ' Goes through the property setter, which stores the name unchanged; the "All"
            ' substitution only happens in the getter.
            ElementUniqueName = elementName
        End Sub


        ''' <summary>
        ''' Zone de base, par defaut
        ''' </summary>
        ''' <returns></returns>
        Public ReadOnly Property BaseDiv As StylesZone
            Get
                ' The lookup is retried on each read while it yields Nothing, for example after
                ' Zones is replaced by a dictionary with no "BaseDiv" key.
                If Me._BaseDiv Is Nothing Then
                    Me._BaseDiv = Me.GetZone(EnuBaseZoneName.BaseDiv)
                End If
                Return Me._BaseDiv
            End Get
        End Property

        ''' <summary>
        ''' Nom de l'element a styler
        ''' </summary>
        ''' <returns></returns>
        Public Property ElementUniqueName As String
            Get
                ' Reading has side effects: an exact, case-sensitive "All" is rewritten to
                ' "WECadre" and, on a StylesSkinModel, SharedCommon is set to True, so later reads
                ' return "WECadre". Equals is called on the field, so it must not be Nothing when
                ' read.
                If Me._ElementName.Equals("All") Then
                    If TypeOf (Me) Is StylesSkinModel Then
                        DirectCast(Me, StylesSkinModel).SharedCommon = True
                    End If
                    Me._ElementName = "WECadre"
                End If
                Return Me._ElementName
            End Get
            Set(value As String)
                Me._ElementName = value
            End Set
        End Property

        ''' <summary>
        ''' Liste ordonnée des zones
        ''' </summary>
        ''' <returns></returns>
        Friend Property Zones As Dictionary(Of String, StylesZone)
            Get
                ' Lazy creation lets GetZone and SetZone work during construction, before any
                ' dictionary exists.
                If Me._StylesZones Is Nothing Then Me._StylesZones = New Dictionary(Of String, StylesZone)
                Return Me._StylesZones
            End Get
            Set(value As Dictionary(Of String, StylesZone))
                If value IsNot Nothing Then
                    ' The result of Serialization.Clone is stored, not value itself. Each zone's
                    ' ParentStylesSkin is then pointed at this skin and the BaseDiv cache is
                    ' reset. A Nothing value is ignored, leaving the current zones in place.
                    Me._StylesZones = Serialization.Clone(value)
                    For Each zone In Me._StylesZones.Values
                        zone.ParentStylesSkin = Me
                    Next
                    _BaseDiv = Nothing
                End If
            End Set
        End Property

        ''' <summary>
        ''' Liste ordonnée des zones
        ''' </summary>
        ''' <returns></returns>
        Friend ReadOnly Property ZonesSorted As SortedDictionary(Of Integer, StylesZone)
            Get
                ' Zones are keyed by Config.Order, and a clash is pushed to the next free integer;
                ' orders -100, 5, 5, 6 become keys -100, 5, 6, 7. Which tied zone gets the lower
                ' key follows dictionary enumeration. This reads _StylesZones directly, so it does
                ' not create the dictionary.
                Dim zones As New SortedDictionary(Of Integer, StylesZone)
                For Each zone In Me._StylesZones.Values
                    Dim startOrder As Integer = zone.Config.Order
                    While zones.ContainsKey(startOrder)
                        startOrder += 1
                    End While
                    zones.Add(startOrder, zone)
                Next
                Return zones
            End Get
        End Property

        ''' <summary>
        ''' Retourne l'ordre par defaut pour une zone donnée
        ''' </summary>
        ''' <param name="baseZoneName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetDefaultZoneOrder(ByVal baseZoneName As StylesSkinBase.EnuBaseZoneName) As Integer
            ' With these defaults ZonesSorted yields BaseDiv (-100) and DivContent (-99), then
            ' DivRight4 (90), DivRight3 (92), DivRight2, DivRight1, DivLeft4 and finally DivLeft1
            ' (98). Case Else (100) is not reached by any current member.
            Select Case baseZoneName
                Case StylesSkinBase.EnuBaseZoneName.BaseDiv
                    Return -100
                Case StylesSkinBase.EnuBaseZoneName.DivContent
                    Return -99
                Case StylesSkinBase.EnuBaseZoneName.DivLeft1
                    Return 98
                Case StylesSkinBase.EnuBaseZoneName.DivLeft2
                    Return 97
                Case StylesSkinBase.EnuBaseZoneName.DivLeft3
                    Return 96
                Case StylesSkinBase.EnuBaseZoneName.DivLeft4
                    Return 95
                Case StylesSkinBase.EnuBaseZoneName.DivRight1
                    Return 94
                Case StylesSkinBase.EnuBaseZoneName.DivRight2
                    Return 93
                Case StylesSkinBase.EnuBaseZoneName.DivRight3
                    Return 92
                Case StylesSkinBase.EnuBaseZoneName.DivRight4
                    Return 90
                Case Else
                    Return 100
            End Select
        End Function


        ''' <summary>
        ''' Création des zones par defaut
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub SetDefaultZone(Optional ByVal element As Elements.ElementBase = Nothing)
            ' Each pass builds a fresh config with the default order, so rerunning resets a base
            ' zone's config except AutoCenter and UserCssClass, plus whatever the element hook
            ' sets.
            For Each baseZoneName In StylesSkinBase.EnuBaseZoneNameListValues
                Dim cfgStyle As New ConfigStylesZone(baseZoneName, Me.GetDefaultZoneOrder(baseZoneName))
                Dim z = Me.GetZone(baseZoneName)
                If z IsNot Nothing Then
                    cfgStyle.AutoCenter = z.Config.AutoCenter
                    cfgStyle.UserCssClass = z.Config.UserCssClass
                End If
                If element IsNot Nothing Then
                    element.OnLoadStyleZones(cfgStyle)
                End If
                Me.SetZone(cfgStyle)
            Next
        End Sub


        ''' <summary>
        ''' Retourne les configs des Zones
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function GetConfigZones(ByVal withDefaultZone As Boolean) As List(Of ConfigStylesZone)
            ' When withDefaultZone is False, zones whose IsDefault is True are left out; results
            ' follow dictionary enumeration order.
            Dim configs As New List(Of ConfigStylesZone)
            For Each zone In Me.Zones
                If withDefaultZone OrElse (Not zone.Value.IsDefault) Then
                    configs.Add(zone.Value.Config)
                End If
            Next
            Return configs
        End Function

        ''' <summary>
        ''' Retourne une zone
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetZone(ByVal name As StylesSkinBase.EnuBaseZoneName) As StylesZone
            ' The key is the member name, so DivLeft1 looks up "DivLeft1".
            Return Me.GetZone(name.ToString)
        End Function

        ''' <summary>
        ''' Retourne une zone
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetZone(ByVal name As String) As StylesZone
            ' Unknown names return Nothing rather than throwing.
            Dim zone As StylesZone = Nothing
            If Me.Zones.TryGetValue(name, zone) Then
                Return zone
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Ajoute ou modifie une configuration d'une zone
        ''' </summary>
        ''' <param name="configStylesZone"></param>
        ''' <remarks></remarks>
        Private Function SetZone(ByVal configStylesZone As ConfigStylesZone) As StylesZone
            ' Zones are keyed by configStylesZone.Name. A new name adds a zone whose parent is
            ' this skin. An existing name keeps its zone object, but the old AutoCenter and
            ' UserCssClass are written into the incoming config first, so those two values cannot
            ' be changed through this path. The caller's config object is modified.
            Dim styleZone = GetZone(configStylesZone.Name)
            If styleZone Is Nothing Then
                Dim stzz As New StylesZone(Me, configStylesZone)
                Me.Zones.Add(configStylesZone.Name, stzz)
                Return stzz
            Else
                configStylesZone.AutoCenter = styleZone.Config.AutoCenter
                configStylesZone.UserCssClass = styleZone.Config.UserCssClass
                styleZone.Config = configStylesZone
                Return styleZone
            End If
        End Function

        ''' <summary>
        ''' Rafraichit la config de la collection de zone
        ''' </summary>
        ''' <param name="configStylesZones"></param>
        ''' <param name="deleteOldZones"></param>
        ''' <remarks></remarks>
        Friend Sub SetConfig(ByVal element As Elements.ElementBase, ByVal configStylesZones As List(Of ConfigStylesZone), Optional ByVal deleteOldZones As Boolean = True)
            ' Default zones are rebuilt first so every base zone exists and passes through the
            ' hook, and supplied configs are applied afterwards so they override. element must not
            ' be Nothing here, because the loop below calls it directly.
            Me.SetDefaultZone(element)
            For Each zone In configStylesZones
                element.OnLoadStyleZones(zone)
                Me.SetZone(zone)
            Next

            'Remove unexist zone
            If deleteOldZones Then
                ' Pruning is skipped when the count equals supplied configs plus base zones; for
                ' example, 3 configs expect 13 zones.
                Dim baseZoneNameLength As Integer = StylesSkinBase.EnuBaseZoneNameListValues.Length
                ' Only a count mismatch triggers the per-key scan below.
                If Me.Zones.Count <> configStylesZones.Count + baseZoneNameLength Then
                    Dim toRemove As New List(Of String)
                    For Each zone In Me.Zones
                        Dim exist As Boolean = False

                        's'il s'agit d'une zone par defaut, ignore
                        For Each baseZoneName As String In StylesSkinBase.EnuBaseZoneNameListNames
                            If String.Equals(zone.Key, baseZoneName) Then
                                exist = True
                                Exit For
                            End If
                        Next

                        'si elle n'existe pas dans les zones par defaut alors vérifie dans la list qui est fournie
                        If Not exist Then
                            ' Any other zone survives only if the supplied list names it exactly.
                            For Each config As ConfigStylesZone In configStylesZones
                                If String.Equals(zone.Key, config.Name) Then
                                    exist = True
                                    Exit For
                                End If
                            Next
                        End If

                        'elle n'est pas dans la nouvelle liste, donc sup
                        If Not exist Then
                            toRemove.Add(zone.Key)
                        End If

                    Next
                    ' Removal is deferred until after the scan because removing from a Dictionary
                    ' while enumerating it throws InvalidOperationException.
                    For Each zoneName In toRemove
                        Me.Zones.Remove(zoneName)
                    Next
                End If
            End If

        End Sub

        ''' <summary>
        ''' Define all parent styles skin
        ''' </summary>
        ''' <remarks></remarks>
        Friend Sub AfterDeserialize()
            ' Styles are reached through each zone's GetAllStyles. Each background image link has
            ' its source path cleared with Nothing before ConvertToSkinImage runs.
            For Each zone In Me.Zones
                Dim ls = zone.Value.GetAllStyles
                For Each s In ls
                    s.Background.ImageLink.ClearSourcePath(Nothing)
                    s.Background.ImageLink.ConvertToSkinImage()
                Next
            Next
        End Sub

        ''' <summary>
        ''' Return CSS
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function ToCss(ByVal element As Elements.ElementBase, Optional ByVal withStylesLinks As Boolean = True) As String
            ' Each non-empty zone CSS goes on its own line; output follows dictionary enumeration,
            ' not Config.Order.
            Dim str As New Text.StringBuilder
            For Each zone In Zones
                Dim s = zone.Value.ToCss(element, withStylesLinks)
                If Not String.IsNullOrEmpty(s) Then
                    str.AppendLine(s)
                End If
            Next
            Return str.ToString
        End Function

        ''' <summary>
        ''' Return CSS
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function ToCssRtf(ByVal element As Elements.ElementBase, Optional ByVal disableLink As Boolean = False) As String
            ' Zones append straight into the shared builder, so no separator is added here.
            Dim str As New Text.StringBuilder
            For Each zone In Zones
                zone.Value.ToCssRtf(str, element, disableLink)
            Next
            Return str.ToString
        End Function

        ''' <summary>
        ''' Return CSS
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function ToMediaCssRtf(ByVal element As Elements.ElementBase, Optional ByVal disableLink As Boolean = False) As String
            ' Zones fill a buffer keyed by media key. Each key that FindMediaQuery resolves and
            ' that has non-empty text is emitted as an RTF colour-3 header line with the query's
            ' FullName, followed by its CSS. Keys with no match are dropped.
            Dim str As New Text.StringBuilder
            Dim buffer As New Dictionary(Of String, Text.StringBuilder)
            For Each zone In Zones
                zone.Value.ToMediaCssRtf(buffer, element, disableLink)
            Next

            Dim css As String
            For Each media As KeyValuePair(Of String, Text.StringBuilder) In buffer

                Dim m = Common.MediaQueryTools.FindMediaQuery(media.Key)
                If m IsNot Nothing Then
                    css = media.Value.ToString
                    If Not String.IsNullOrEmpty(css) Then
                        str.AppendLine("\cf3 " & m.FullName & " \line")
                        str.AppendLine(css)
                    End If

                End If
            Next
            Return str.ToString
        End Function

        ''' <summary>
        ''' Return MEDIA CSS
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Sub ToMediaCss(ByVal element As Elements.ElementBase, ByRef buffer As Dictionary(Of String, String))
            ' Zones add or append their media CSS into the caller's buffer, and this method
            ' returns nothing itself.
            For Each zone In Zones
                zone.Value.ToMediaCss(element, buffer)
            Next
        End Sub


        ''' <summary>
        ''' Return all STYLES CSS
        ''' </summary>
        ''' <param name="element"></param>
        ''' <returns></returns>
        Friend Function ToCssStylesLinks(ByVal element As Elements.ElementBase) As String
            ' Same concatenation rule as ToCss: empty zone results are skipped.
            Dim str As New Text.StringBuilder
            For Each zone In Zones
                Dim s = zone.Value.ToCssStylesLinks(element)
                If Not String.IsNullOrEmpty(s) Then
                    str.AppendLine(s)
                End If
            Next
            Return str.ToString
        End Function

        ''' <summary>
        ''' Return CSS
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function ToJsCss(ByVal element As Elements.ElementBase, ByVal mediaKey As String) As List(Of StylesJsCssBlock)
            Dim arr As New List(Of StylesJsCssBlock)
            ' Iterates a snapshot list of the zones, so changes to Zones during zone.ToJsCss do
            ' not break the enumeration.
            Dim lookin = New List(Of StylesZone)(Me.Zones.Values)
            For Each zone In lookin
                arr.AddRange(zone.ToJsCss(element, mediaKey, -1))
            Next
            Return arr
        End Function

    End Class
End Namespace
