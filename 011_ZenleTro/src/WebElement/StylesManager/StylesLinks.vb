' Keeps the CSS for four link states (normal, over, active, visited), each made of a color, a font
' and a text decoration, and converts them to and from CSS declaration text. Property setters skip
' equal values and wrap each real assignment in OnBeforeUpdate and OnAfterUpdate from CssBase.
' FromCss parses declaration text and either writes through those same setters or changes the
' lazily created color and font objects in place. ToCss rebuilds all four cached strings together
' whenever the inherited IsUpdated flag is set, then clears the flag. IsEmpty and ToCssRtf read
' their CSS through ToCss, so they see that cache.
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.StylesManager.CssItems

Namespace WebElement.StylesManager
    Public Class StylesLinks
        Inherits Common.CssBase
        Implements IDisposable

        ''' <summary>
        ''' Only stores the parent. Colors and fonts stay Nothing until a getter first reads them,
        ''' and text decorations keep the enum's default value.
        ''' </summary>
        Public Sub New(parentStylesZone As StylesZone)
            Me.ParentStylesZone = parentStylesZone
            ' By default, the object has to update itself until it becomes different from his parent
            IsUpdated = True
        End Sub

        Public Sub New(parentStylesZone As StylesZone, serializableStylesLinksCss As SerializeLinksCss)
            Me.ParentStylesZone = parentStylesZone
            ' By default, the object has to update itself until it becomes different from his parent
            IsUpdated = True
            ' Deserialize runs last, so the parent is already set and IsUpdated is already True
            ' while it writes values into this instance. The first ToCss call after construction
            ' therefore builds the caches from the deserialized values.
            serializableStylesLinksCss.Deserialize(Me)
        End Sub

        ''' <summary>
        ''' Fonts are disposed only if a getter or setter ever created them, while colors are only
        ''' released. The caches are set to Nothing and every decoration goes back to novalue.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            ParentStylesZone = Nothing
            If _NormalFont IsNot Nothing Then _NormalFont.Dispose()
            If _OverFont IsNot Nothing Then _OverFont.Dispose()
            If _ActiveFont IsNot Nothing Then _ActiveFont.Dispose()
            If _VisitedFont IsNot Nothing Then _VisitedFont.Dispose()
            _NormalToCssCache = Nothing
            _OverToCssCache = Nothing
            _ActiveToCssCache = Nothing
            _VisitedToCssCache = Nothing
            _NormalColor = Nothing
            _NormalFont = Nothing
            _NormalTextDecoration = CssEnum.TextDecoration.novalue
            _OverColor = Nothing
            _OverFont = Nothing
            _OverTextDecoration = CssEnum.TextDecoration.novalue
            _ActiveColor = Nothing
            _ActiveFont = Nothing
            _ActiveTextDecoration = CssEnum.TextDecoration.novalue
            _VisitedColor = Nothing
            _VisitedFont = Nothing
            _VisitedTextDecoration = CssEnum.TextDecoration.novalue
        End Sub

        ''' <summary>
        ''' Asks ToCss for each state in turn and returns False at the first non-empty string.
        ''' Because ToCss rebuilds the caches when IsUpdated is set, pending changes are taken into
        ''' account, which CssUpToDateAndEmpty does not do.
        ''' </summary>
        Friend Function IsEmpty() As Boolean
            If Not String.IsNullOrEmpty(ToCss(EnuLinksType.Normal)) Then
                Return False
            ElseIf Not String.IsNullOrEmpty(ToCss(EnuLinksType.Over)) Then
                Return False
            ElseIf Not String.IsNullOrEmpty(ToCss(EnuLinksType.Active)) Then
                Return False
            ElseIf Not String.IsNullOrEmpty(ToCss(EnuLinksType.Visited)) Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Maps a CSS property name to the dotted path of the matching property for the given state
        ''' prefix. For example, linkType "Over" with "Font-Size" is lowered to "font-size" and
        ''' yields "OverFont.Size". Font-variant yields the member name Variante, as used on
        ''' CssFont. Unrecognised names return Nothing, and cssName must not be Nothing because
        ''' ToLower is called on it.
        ''' </summary>
        Public Shared Function GetPropertyNameByCssName(linkType As String, cssName As String) As String
            Dim lowerCssName As String = cssName.ToLower
            Select Case lowerCssName
                Case "color"
                    Return linkType & "Color"
                Case "font-style"
                    Return linkType & "Font.Style"
                Case "font-variant"
                    Return linkType & "Font.Variante"
                Case "font-weight"
                    Return linkType & "Font.Weight"
                Case "font-size"
                    Return linkType & "Font.Size"
                Case "font-family"
                    Return linkType & "Font.Family"
                Case "text-decoration"
                    Return linkType & "TextDecoration"
                Case Else
                    Return Nothing
            End Select
        End Function

#Region "Normal link"
        ''' <summary>
        ''' Last CSS built for the normal state by ToCss. It matches the properties only while
        ''' IsUpdated is False.
        ''' </summary>
        Private _NormalToCssCache As String
        ''' <summary>
        ''' The getter creates a CssColor bound to this object on first read, so it never returns
        ''' Nothing. The setter does nothing when the value equals the current one; otherwise it
        ''' wraps the assignment in the update hooks with LinkNormalColor. The color of all four
        ''' states reuses the same name and description keys, and only the category key differs.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att08"), _
         Common.LocalizableNameAtt("_0007_N"), _
         Common.LocalizableDescrAtt("_0007_D"), _
         System.ComponentModel.TypeConverter(GetType(TConvCssColor2))> _
        Public Property NormalColor As CssColor
            Get
                If _NormalColor Is Nothing Then _NormalColor = New CssColor(CssBase.EnuStyleName.LinkNormalColor, Me)
                Return _NormalColor
            End Get
            Set(value As CssColor)
                ' Equals here is the shared Object.Equals, so two Nothing values count as equal,
                ' and in every other case the instance Equals of the current value decides.
                If Not Equals(_NormalColor, value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.LinkNormalColor)
                    _NormalColor = value
                    OnAfterUpdate(CssBase.EnuStyleName.LinkNormalColor)
                End If
            End Set
        End Property
        Private _NormalColor As CssColor
        ''' <summary>
        ''' ReadOnly(True) only hides the setter from designer property grids, and code such as
        ''' NormalFromCss still assigns it. Like the color, the getter creates the font on first
        ''' read.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att08"), _
         Common.LocalizableNameAtt("_0009_N"), _
         Common.LocalizableDescrAtt("_0009_D"), _
         System.ComponentModel.ReadOnly(True)> _
        Public Property NormalFont As CssFont
            Get
                If _NormalFont Is Nothing Then _NormalFont = New CssFont(CssBase.EnuStyleName.LinkNormalFont, Me)
                Return _NormalFont
            End Get
            Set(value As CssFont)
                If Not Equals(_NormalFont, value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.LinkNormalFont)
                    ' The stored font is whatever OnIniUpdate returns for the incoming value, not
                    ' necessarily the instance passed in.
                    _NormalFont = OnIniUpdate(value, CssBase.EnuStyleName.LinkNormalFont)
                    OnAfterUpdate(CssBase.EnuStyleName.LinkNormalFont)
                End If
            End Set
        End Property
        Private _NormalFont As CssFont
        ''' <summary>
        ''' There is no lazy creation here because an enum is never Nothing. An untouched field
        ''' holds the enum's default until a setter or Dispose changes it.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att08"), _
         Common.LocalizableNameAtt("_0014_N"), _
         Common.LocalizableDescrAtt("_0014_D")> _
        Public Property NormalTextDecoration As CssEnum.TextDecoration
            Get
                Return _NormalTextDecoration
            End Get
            Set(value As CssEnum.TextDecoration)
                If Not Equals(_NormalTextDecoration, value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.LinkNormalTextDecoration)
                    _NormalTextDecoration = value
                    OnAfterUpdate(CssBase.EnuStyleName.LinkNormalTextDecoration)
                End If
            End Set
        End Property
        Private _NormalTextDecoration As CssEnum.TextDecoration
#End Region

#Region "Over"
        ''' <summary>
        ''' Cache for the over state, filled by ToCss together with the other three caches.
        ''' </summary>
        Private _OverToCssCache As String
        ''' <summary>
        ''' Same pattern as NormalColor, passing LinkOverColor to the update hooks.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att11"), _
         Common.LocalizableNameAtt("_0007_N"), _
         Common.LocalizableDescrAtt("_0007_D"), _
         System.ComponentModel.TypeConverter(GetType(TConvCssColor2))> _
        Public Property OverColor As CssColor
            Get
                If _OverColor Is Nothing Then _OverColor = New CssColor(CssBase.EnuStyleName.LinkOverColor, Me)
                Return _OverColor
            End Get
            Set(value As CssColor)
                If Not Equals(_OverColor, value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.LinkOverColor)
                    _OverColor = value
                    OnAfterUpdate(CssBase.EnuStyleName.LinkOverColor)
                End If
            End Set
        End Property
        Private _OverColor As CssColor
        ''' <summary>
        ''' Same pattern as NormalFont: lazily created, and stored through OnIniUpdate with
        ''' LinkOverFont.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att11"), _
         Common.LocalizableNameAtt("_0009_N"), _
         Common.LocalizableDescrAtt("_0009_D"), _
         System.ComponentModel.ReadOnly(True)> _
        Public Property OverFont As CssFont
            Get
                If _OverFont Is Nothing Then _OverFont = New CssFont(CssBase.EnuStyleName.LinkOverFont, Me)
                Return _OverFont
            End Get
            Set(value As CssFont)
                If Not Equals(_OverFont, value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.LinkOverFont)
                    _OverFont = OnIniUpdate(value, CssBase.EnuStyleName.LinkOverFont)
                    OnAfterUpdate(CssBase.EnuStyleName.LinkOverFont)
                End If
            End Set
        End Property
        Private _OverFont As CssFont
        ''' <summary>
        ''' Same pattern as NormalTextDecoration, reporting LinkOverTextDecoration.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att11"), _
         Common.LocalizableNameAtt("_0014_N"), _
         Common.LocalizableDescrAtt("_0014_D")> _
        Public Property OverTextDecoration As CssEnum.TextDecoration
            Get
                Return _OverTextDecoration
            End Get
            Set(value As CssEnum.TextDecoration)
                If Not Equals(_OverTextDecoration, value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.LinkOverTextDecoration)
                    _OverTextDecoration = value
                    OnAfterUpdate(CssBase.EnuStyleName.LinkOverTextDecoration)
                End If
            End Set
        End Property
        Private _OverTextDecoration As CssEnum.TextDecoration
#End Region

#Region "Active"
        ''' <summary>
        ''' Cache for the active state, filled by ToCss together with the other three caches.
        ''' </summary>
        Private _ActiveToCssCache As String
        ''' <summary>
        ''' Same pattern as NormalColor, passing LinkActiveColor to the update hooks.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att09"), _
         Common.LocalizableNameAtt("_0007_N"), _
         Common.LocalizableDescrAtt("_0007_D"), _
         System.ComponentModel.TypeConverter(GetType(TConvCssColor2))> _
        Public Property ActiveColor As CssColor
            Get
                If _ActiveColor Is Nothing Then _ActiveColor = New CssColor(CssBase.EnuStyleName.LinkActiveColor, Me)
                Return _ActiveColor
            End Get
            Set(value As CssColor)
                If Not Equals(_ActiveColor, value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.LinkActiveColor)
                    _ActiveColor = value
                    OnAfterUpdate(CssBase.EnuStyleName.LinkActiveColor)
                End If
            End Set
        End Property
        Private _ActiveColor As CssColor
        ''' <summary>
        ''' Same pattern as NormalFont: lazily created, and stored through OnIniUpdate with
        ''' LinkActiveFont.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att09"), _
         Common.LocalizableNameAtt("_0009_N"), _
         Common.LocalizableDescrAtt("_0009_D"), _
         System.ComponentModel.ReadOnly(True)> _
        Public Property ActiveFont As CssFont
            Get
                If _ActiveFont Is Nothing Then _ActiveFont = New CssFont(CssBase.EnuStyleName.LinkActiveFont, Me)
                Return _ActiveFont
            End Get
            Set(value As CssFont)
                If Not Equals(_ActiveFont, value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.LinkActiveFont)
                    _ActiveFont = OnIniUpdate(value, CssBase.EnuStyleName.LinkActiveFont)
                    OnAfterUpdate(CssBase.EnuStyleName.LinkActiveFont)
                End If
            End Set
        End Property
        Private _ActiveFont As CssFont
        ''' <summary>
        ''' Same pattern as NormalTextDecoration, reporting LinkActiveTextDecoration.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att09"), _
         Common.LocalizableNameAtt("_0014_N"), _
         Common.LocalizableDescrAtt("_0014_D")> _
        Public Property ActiveTextDecoration As CssEnum.TextDecoration
            Get
                Return _ActiveTextDecoration
            End Get
            Set(value As CssEnum.TextDecoration)
                If Not Equals(_ActiveTextDecoration, value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.LinkActiveTextDecoration)
                    _ActiveTextDecoration = value
                    OnAfterUpdate(CssBase.EnuStyleName.LinkActiveTextDecoration)
                End If
            End Set
        End Property
        Private _ActiveTextDecoration As CssEnum.TextDecoration
#End Region

#Region "Visited"
        ''' <summary>
        ''' Cache for the visited state, filled by ToCss together with the other three caches.
        ''' </summary>
        Private _VisitedToCssCache As String
        ''' <summary>
        ''' Same pattern as NormalColor, passing LinkVisitedColor. VisitedToCss falls back to
        ''' NormalColor when this color yields no CSS.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att10"), _
         Common.LocalizableNameAtt("_0007_N"), _
         Common.LocalizableDescrAtt("_0007_D"), _
         System.ComponentModel.TypeConverter(GetType(TConvCssColor2))> _
        Public Property VisitedColor As CssColor
            Get
                If _VisitedColor Is Nothing Then _VisitedColor = New CssColor(CssBase.EnuStyleName.LinkVisitedColor, Me)
                Return _VisitedColor
            End Get
            Set(value As CssColor)
                If Not Equals(_VisitedColor, value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.LinkVisitedColor)
                    _VisitedColor = value
                    OnAfterUpdate(CssBase.EnuStyleName.LinkVisitedColor)
                End If
            End Set
        End Property
        Private _VisitedColor As CssColor
        ''' <summary>
        ''' Same pattern as NormalFont: lazily created, and stored through OnIniUpdate with
        ''' LinkVisitedFont.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att10"), _
         Common.LocalizableNameAtt("_0009_N"), _
         Common.LocalizableDescrAtt("_0009_D"), _
         System.ComponentModel.ReadOnly(True)> _
        Public Property VisitedFont As CssFont
            Get
                If _VisitedFont Is Nothing Then _VisitedFont = New CssFont(CssBase.EnuStyleName.LinkVisitedFont, Me)
                Return _VisitedFont
            End Get
            Set(value As CssFont)
                If Not Equals(_VisitedFont, value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.LinkVisitedFont)
                    _VisitedFont = OnIniUpdate(value, CssBase.EnuStyleName.LinkVisitedFont)
                    OnAfterUpdate(CssBase.EnuStyleName.LinkVisitedFont)
                End If
            End Set
        End Property
        Private _VisitedFont As CssFont
        ''' <summary>
        ''' Same pattern as NormalTextDecoration, reporting LinkVisitedTextDecoration.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att10"), _
         Common.LocalizableNameAtt("_0014_N"), _
         Common.LocalizableDescrAtt("_0014_D")> _
        Public Property VisitedTextDecoration As CssEnum.TextDecoration
            Get
                Return _VisitedTextDecoration
            End Get
            Set(value As CssEnum.TextDecoration)
                If Not Equals(_VisitedTextDecoration, value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.LinkVisitedTextDecoration)
                    _VisitedTextDecoration = value
                    OnAfterUpdate(CssBase.EnuStyleName.LinkVisitedTextDecoration)
                End If
            End Set
        End Property
        Private _VisitedTextDecoration As CssEnum.TextDecoration
#End Region

        ''' <summary>
        ''' Selects a state for ToCss, FromCss and ToCssRtf. The enum is stored as Short, so any
        ''' other value cast into it gets an empty string from ToCss and is ignored by FromCss.
        ''' </summary>
        Public Enum EnuLinksType As Short
            Normal
            Over
            Active
            Visited
        End Enum

#Region "From And To Css"
        ''' <summary>
        ''' Empty or Nothing input resets the state by assigning a fresh color, a fresh font and
        ''' novalue through the setters, so the update hooks fire for each part that differs. Any
        ''' other input is merged: only the properties it names change, and the others keep their
        ''' current values.
        ''' </summary>
        Private Sub NormalFromCss(css As String)
            If String.IsNullOrEmpty(css) Then
                Me.NormalColor = New CssColor(CssBase.EnuStyleName.LinkNormalColor, Me)
                Me.NormalFont = New CssFont(CssBase.EnuStyleName.LinkNormalFont, Me)
                Me.NormalTextDecoration = CssEnum.TextDecoration.novalue
            Else
                ' For example, "color: red; font-weight:bold;" splits into "color: red", "
                ' font-weight:bold" and an empty last piece. The first piece gives name "color"
                ' and value "red", which goes to NormalColor.SetCss.
                Dim cssProperties As String() = css.Split(";"c)
                For Each cssProperty As String In cssProperties
                    Dim cssValues As String() = cssProperty.Split(":"c)
                    ' Skips fragments with no colon, such as the empty piece after a trailing
                    ' semicolon.
                    If cssValues.Length < 2 Then Continue For
                    ' This check runs before trimming, so a whitespace-only name or value gets
                    ' through and reaches the Select as an empty string. When a declaration holds
                    ' more colons, only the text between the first and second colon becomes the
                    ' value.
                    If String.IsNullOrEmpty(cssValues(0)) Or String.IsNullOrEmpty(cssValues(1)) Then Continue For
                    Dim cssName As String = cssValues(0).Trim
                    Dim cssValue As String = cssValues(1).Trim
                    Dim lowerCssName As String = cssName.ToLower
                    ' Names are compared in lowercase, values keep their case, and unknown names
                    ' are ignored. Color and font size are changed in place through SetCss on the
                    ' objects the getters return. Style, variant, weight, family and decoration
                    ' are assigned instead.
                    Select Case lowerCssName
                        Case "color"
                            Me.NormalColor.SetCss(cssValue)
                        Case "font-style"
                            Me.NormalFont.Style = CssEnumConverter.FontStyleFromCss(cssValue)
                        Case "font-variant"
                            Me.NormalFont.Variante = CssEnumConverter.FontVariantFromCss(cssValue)
                        Case "font-weight"
                            Me.NormalFont.Weight = CssEnumConverter.FontWeightFromCss(cssValue)
                        Case "font-size"
                            Me.NormalFont.Size.SetCss(cssValue)
                        Case "font-family"
                            Me.NormalFont.Family = cssValue
                        Case "text-decoration"
                            Me.NormalTextDecoration = CssEnumConverter.TextDecorationFromCss(cssValue)
                    End Select
                Next
            End If
        End Sub

        ''' <summary>
        ''' Same parsing and reset rules as NormalFromCss, applied to the over-state properties.
        ''' </summary>
        Private Sub OverFromCss(css As String)
            If String.IsNullOrEmpty(css) Then
                Me.OverColor = New CssColor(CssBase.EnuStyleName.LinkOverColor, Me)
                Me.OverFont = New CssFont(CssBase.EnuStyleName.LinkOverFont, Me)
                Me.OverTextDecoration = CssEnum.TextDecoration.novalue
            Else
                Dim cssProperties As String() = css.Split(";"c)
                For Each cssProperty As String In cssProperties
                    Dim cssValues As String() = cssProperty.Split(":"c)
                    If cssValues.Length < 2 Then Continue For
                    If String.IsNullOrEmpty(cssValues(0)) Or String.IsNullOrEmpty(cssValues(1)) Then Continue For
                    Dim cssName As String = cssValues(0).Trim
                    Dim cssValue As String = cssValues(1).Trim
                    Dim lowerCssName As String = cssName.ToLower
                    Select Case lowerCssName
                        Case "color"
                            Me.OverColor.SetCss(cssValue)
                        Case "font-style"
                            Me.OverFont.Style = CssEnumConverter.FontStyleFromCss(cssValue)
                        Case "font-variant"
                            Me.OverFont.Variante = CssEnumConverter.FontVariantFromCss(cssValue)
                        Case "font-weight"
                            Me.OverFont.Weight = CssEnumConverter.FontWeightFromCss(cssValue)
                        Case "font-size"
                            Me.OverFont.Size.SetCss(cssValue)
                        Case "font-family"
                            Me.OverFont.Family = cssValue
                        Case "text-decoration"
                            Me.OverTextDecoration = CssEnumConverter.TextDecorationFromCss(cssValue)
                    End Select
                Next
            End If
        End Sub

        ''' <summary>
        ''' Same parsing and reset rules as NormalFromCss, applied to the active-state properties.
        ''' </summary>
        Private Sub ActiveFromCss(css As String)
            If String.IsNullOrEmpty(css) Then
                Me.ActiveColor = New CssColor(CssBase.EnuStyleName.LinkActiveColor, Me)
                Me.ActiveFont = New CssFont(CssBase.EnuStyleName.LinkActiveFont, Me)
                Me.ActiveTextDecoration = CssEnum.TextDecoration.novalue
            Else
                Dim cssProperties As String() = css.Split(";"c)
                For Each cssProperty As String In cssProperties
                    Dim cssValues As String() = cssProperty.Split(":"c)
                    If cssValues.Length < 2 Then Continue For
                    If String.IsNullOrEmpty(cssValues(0)) Or String.IsNullOrEmpty(cssValues(1)) Then Continue For
                    Dim cssName As String = cssValues(0).Trim
                    Dim cssValue As String = cssValues(1).Trim
                    Dim lowerCssName As String = cssName.ToLower
                    Select Case lowerCssName
                        Case "color"
                            Me.ActiveColor.SetCss(cssValue)
                        Case "font-style"
                            Me.ActiveFont.Style = CssEnumConverter.FontStyleFromCss(cssValue)
                        Case "font-variant"
                            Me.ActiveFont.Variante = CssEnumConverter.FontVariantFromCss(cssValue)
                        Case "font-weight"
                            Me.ActiveFont.Weight = CssEnumConverter.FontWeightFromCss(cssValue)
                        Case "font-size"
                            Me.ActiveFont.Size.SetCss(cssValue)
                        Case "font-family"
                            Me.ActiveFont.Family = cssValue
                        Case "text-decoration"
                            Me.ActiveTextDecoration = CssEnumConverter.TextDecorationFromCss(cssValue)
                    End Select
                Next
            End If
        End Sub

        ''' <summary>
        ''' Same parsing and reset rules as NormalFromCss, applied to the visited-state properties.
        ''' </summary>
        Private Sub VisitedFromCss(css As String)
            If String.IsNullOrEmpty(css) Then
                Me.VisitedColor = New CssColor(CssBase.EnuStyleName.LinkVisitedColor, Me)
                Me.VisitedFont = New CssFont(CssBase.EnuStyleName.LinkVisitedFont, Me)
                Me.VisitedTextDecoration = CssEnum.TextDecoration.novalue
            Else
                Dim cssProperties As String() = css.Split(";"c)
                For Each cssProperty As String In cssProperties
                    Dim cssValues As String() = cssProperty.Split(":"c)
                    If cssValues.Length < 2 Then Continue For
                    If String.IsNullOrEmpty(cssValues(0)) Or String.IsNullOrEmpty(cssValues(1)) Then Continue For
                    Dim cssName As String = cssValues(0).Trim
                    Dim cssValue As String = cssValues(1).Trim
                    Dim lowerCssName As String = cssName.ToLower
                    Select Case lowerCssName
                        Case "color"
                            Me.VisitedColor.SetCss(cssValue)
                        Case "font-style"
                            Me.VisitedFont.Style = CssEnumConverter.FontStyleFromCss(cssValue)
                        Case "font-variant"
                            Me.VisitedFont.Variante = CssEnumConverter.FontVariantFromCss(cssValue)
                        Case "font-weight"
                            Me.VisitedFont.Weight = CssEnumConverter.FontWeightFromCss(cssValue)
                        Case "font-size"
                            Me.VisitedFont.Size.SetCss(cssValue)
                        Case "font-family"
                            Me.VisitedFont.Family = cssValue
                        Case "text-decoration"
                            Me.VisitedTextDecoration = CssEnumConverter.TextDecorationFromCss(cssValue)
                    End Select
                Next
            End If
        End Sub

        ''' <summary>
        ''' Returns False whenever a rebuild is pending, and does not rebuild. Only when the caches
        ''' are current does it report whether all four are empty, so use IsEmpty when pending
        ''' changes must count.
        ''' </summary>
        Friend Function CssUpToDateAndEmpty() As Boolean
            If IsUpdated Then
                Return False
            Else
                Return String.IsNullOrEmpty(_ActiveToCssCache) AndAlso _
                       String.IsNullOrEmpty(_NormalToCssCache) AndAlso _
                       String.IsNullOrEmpty(_OverToCssCache) AndAlso _
                       String.IsNullOrEmpty(_VisitedToCssCache)
            End If
        End Function

        ''' <summary>
        ''' All four caches are rebuilt in one pass and IsUpdated is cleared. Later calls for any
        ''' state then read the cached text until IsUpdated becomes True again.
        ''' </summary>
        Friend Function ToCss(linksType As EnuLinksType) As String
            If IsUpdated Then
                _NormalToCssCache = NormalToCss()
                _ActiveToCssCache = ActiveToCss()
                _OverToCssCache = OverToCss()
                _VisitedToCssCache = VisitedToCss()
                IsUpdated = False
            End If
            Select Case linksType
                Case EnuLinksType.Active
                    Return _ActiveToCssCache
                Case EnuLinksType.Normal
                    Return _NormalToCssCache
                Case EnuLinksType.Over
                    Return _OverToCssCache
                Case EnuLinksType.Visited
                    Return _VisitedToCssCache
                Case Else
                    Return String.Empty
            End Select
        End Function

        ''' <summary>
        ''' Dispatches to the parser for the requested state. A value outside the four members does
        ''' nothing.
        ''' </summary>
        Friend Sub FromCss(linksType As EnuLinksType, css As String)
            Select Case linksType
                Case EnuLinksType.Active
                    ActiveFromCss(css)
                Case EnuLinksType.Normal
                    NormalFromCss(css)
                Case EnuLinksType.Over
                    OverFromCss(css)
                Case EnuLinksType.Visited
                    VisitedFromCss(css)
            End Select
        End Sub

        ''' <summary>
        ''' Builds an RTF fragment from the cached CSS of one state, putting each declaration on a
        ''' new tabbed line. The name uses color table entry 1 and the separator entry 0. With
        ''' disableLink the value is plain text in entry 4; otherwise it becomes a HYPERLINK field
        ''' whose instruction is selectorId, a pipe and the property name, shown underlined in entry
        ''' 2.
        ''' </summary>
        Friend Function ToCssRtf(linksType As EnuLinksType, selectorId As String, Optional disableLink As Boolean = False) As String
            Dim css As String = ToCss(linksType)
            Dim res As New Text.StringBuilder
            Dim cssProperties As String() = css.Split(";"c)
            For Each cssProperty As String In cssProperties
                Dim cssValues As String() = cssProperty.Split(":"c)
                ' Only exact name:value pairs are rendered. The empty fragment after the final
                ' semicolon is skipped, and so is any declaration whose value contains a colon.
                If cssValues.Length = 2 Then
                    'Name Value;  
                    res.Append("\line\tab\cf1 " & cssValues(0) & "\cf0 : ")
                    If disableLink Then
                        res.Append("\cf4 " & cssValues(1))
                    Else
                        ' For example, with css "color:red;" and selectorId "a1" this appends a
                        ' field whose instruction is HYPERLINK "a1|color" and whose visible text
                        ' is red, followed by a semicolon.
                        res.Append("{\field{\*\fldinst HYPERLINK """ & selectorId & "|" + cssValues(0) & """}{\fldrslt{\ul\cf2 " & cssValues(1) & "}}}")
                    End If
                    res.Append(";")
                End If
            Next
            Return res.ToString
        End Function

        ''' <summary>
        ''' Emits declarations in a fixed order (color, font-style, font-variant, font-weight,
        ''' font-size, font-family, text-decoration), each built by StylesUtils.ConcatCSSValue from
        ''' the name, the value and a semicolon. Reading NormalColor and NormalFont here creates
        ''' them if they did not exist yet.
        ''' </summary>
        Private Function NormalToCss() As String
            Dim res As New Text.StringBuilder
            res.Append(StylesUtils.ConcatCSSValue("color:", NormalColor.ToCss, ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-style:", CssEnumConverter.FontStyleToCss(NormalFont.Style), ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-variant:", CssEnumConverter.FontVariantToCss(NormalFont.Variante), ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-weight:", CssEnumConverter.FontWeightToCss(NormalFont.Weight), ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-size:", NormalFont.Size.ToCss, ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-family:", NormalFont.Family, ";"))
            res.Append(StylesUtils.ConcatCSSValue("text-decoration:", CssEnumConverter.TextDecorationToCss(NormalTextDecoration), ";"))
            Return res.ToString
        End Function

        ''' <summary>
        ''' Same layout as NormalToCss, built from the over-state properties.
        ''' </summary>
        Private Function OverToCss() As String
            Dim res As New Text.StringBuilder
            res.Append(StylesUtils.ConcatCSSValue("color:", OverColor.ToCss, ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-style:", CssEnumConverter.FontStyleToCss(OverFont.Style), ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-variant:", CssEnumConverter.FontVariantToCss(OverFont.Variante), ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-weight:", CssEnumConverter.FontWeightToCss(OverFont.Weight), ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-size:", OverFont.Size.ToCss, ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-family:", OverFont.Family, ";"))
            res.Append(StylesUtils.ConcatCSSValue("text-decoration:", CssEnumConverter.TextDecorationToCss(OverTextDecoration), ";"))
            Return res.ToString
        End Function

        ''' <summary>
        ''' Same layout as NormalToCss, built from the active-state properties.
        ''' </summary>
        Private Function ActiveToCss() As String
            Dim res As New Text.StringBuilder
            res.Append(StylesUtils.ConcatCSSValue("color:", ActiveColor.ToCss, ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-style:", CssEnumConverter.FontStyleToCss(ActiveFont.Style), ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-variant:", CssEnumConverter.FontVariantToCss(ActiveFont.Variante), ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-weight:", CssEnumConverter.FontWeightToCss(ActiveFont.Weight), ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-size:", ActiveFont.Size.ToCss, ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-family:", ActiveFont.Family, ";"))
            res.Append(StylesUtils.ConcatCSSValue("text-decoration:", CssEnumConverter.TextDecorationToCss(ActiveTextDecoration), ";"))
            Return res.ToString
        End Function

        ''' <summary>
        ''' Only the color falls back. When VisitedColor gives an empty or Nothing string, the
        ''' visited CSS takes its color from NormalColor, so an unset visited color shows the normal
        ''' link color. The font and decoration always come from the visited properties.
        ''' </summary>
        Private Function VisitedToCss() As String
            Dim res As New Text.StringBuilder
            Dim colorStr As String = VisitedColor.ToCss
            If String.IsNullOrEmpty(colorStr) Then
                res.Append(StylesUtils.ConcatCSSValue("color:", NormalColor.ToCss, ";"))
            Else
                res.Append(StylesUtils.ConcatCSSValue("color:", colorStr, ";"))
            End If
            res.Append(StylesUtils.ConcatCSSValue("font-style:", CssEnumConverter.FontStyleToCss(VisitedFont.Style), ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-variant:", CssEnumConverter.FontVariantToCss(VisitedFont.Variante), ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-weight:", CssEnumConverter.FontWeightToCss(VisitedFont.Weight), ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-size:", VisitedFont.Size.ToCss, ";"))
            res.Append(StylesUtils.ConcatCSSValue("font-family:", VisitedFont.Family, ";"))
            res.Append(StylesUtils.ConcatCSSValue("text-decoration:", CssEnumConverter.TextDecorationToCss(VisitedTextDecoration), ";"))
            Return res.ToString
        End Function

#End Region

    End Class

End Namespace
