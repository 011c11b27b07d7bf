' Fills the unset CSS properties of a new skin from an older skin, zone by zone and state by
' state, so the new skin only has to state what changes. Merge walks each zone of the new skin,
' looks up the zone with the same key in the old skin, and skips zones the old skin lacks. For
' each matching zone it first completes the link styles (active, normal, over and visited colour,
' font and decoration), then the Styles object of each style state. A property counts as unset
' when it holds its blank marker: Color.Empty, an empty ToCss string, a novalue enum member,
' TextDecoration.none or an opacity of 0. The new skin is changed in place and returned.
Imports ZenleTro.WebElement.StylesManager.CssItems.CssEnum
Imports ZenleTro.WebElement.StylesManager.CssItems
Namespace WebElement.StylesManager
Public NotInheritable Class StylesMerge

    ''' <summary>
    ''' For every zone key that both skins share, FindStyles must return a Styles object for each
    ''' state in EnuStyleStateList on both sides, because OldStyles and NewStyles are used without a
    ''' Nothing check. Zones that exist only in the old skin are not carried over, because the loop
    ''' runs over the new skin's zones alone.
    ''' </summary>
    Friend Shared Function Merge(ByVal NewSkin As StylesSkinBase, ByVal OldSkin As StylesSkinBase) As StylesSkinModel
        Dim NewStylesZonesModel As KeyValuePair(Of String, StylesZone)
        Dim OldStylesZone As StylesZone
        Dim NewStyles As Styles
        Dim NewStylesLinks As StylesLinks
        Dim OldStyles As Styles
        Dim OldStylesLinks As StylesLinks
        Dim state As StylesZone.EnuStyleState
        For Each NewStylesZonesModel In NewSkin.StylesZones
            OldStylesZone = OldSkin.FindStylesZone(NewStylesZonesModel.Key)
            ' For example, if the new skin has zones "Header" and "Footer" and the old one only
            ' has "Header", "Header" is merged and "Footer" stays exactly as the new skin defines
            ' it.
            If OldStylesZone Is Nothing Then 'Zona de estilo completamente nueva
                Continue For
            End If

            ' The link block below does not use state, so it works on the same StylesLinks objects
            ' on every pass. Only the Styles part further down changes with the state.
            For Each state In StylesZone.EnuStyleStateList
                'diccionarios para acceso a objetos
                NewStylesLinks = NewStylesZonesModel.Value.StylesLinks
                OldStylesLinks = OldStylesZone.StylesLinks
                ' Each link state (Active, Normal, Over, Visited) gets the same seven checks:
                ' colour, font family, size, style, variant, weight and text decoration. A field
                ' is copied from the old links only when the new one is blank.
                With NewStylesLinks
                    If .ActiveColor.Equals(Color.Empty) Then .ActiveColor = OldStylesLinks.ActiveColor
                    If String.IsNullOrEmpty(.ActiveFont.Family) Then .ActiveFont.Family = OldStylesLinks.ActiveFont.Family
                    If String.IsNullOrEmpty(.ActiveFont.Size.ToCss) Then .ActiveFont.Size = OldStylesLinks.ActiveFont.Size
                    If CssEnum.FontStyle.novalue.Equals(.ActiveFont.Style) Then .ActiveFont.Style = OldStylesLinks.ActiveFont.Style
                    If CssEnum.FontVariant.novalue.Equals(.ActiveFont.Variante) Then .ActiveFont.Variante = OldStylesLinks.ActiveFont.Variante
                    If CssEnum.FontWeight.novalue.Equals(.ActiveFont.Weight) Then .ActiveFont.Weight = OldStylesLinks.ActiveFont.Weight
                    ' TextDecoration.none is the blank marker here, so a new skin cannot switch
                    ' off a decoration the old skin set. A new value of none with an old value of
                    ' underline ends as underline.
                    If CssEnum.TextDecoration.none.Equals(.ActiveTextDecoration) Then .ActiveTextDecoration = OldStylesLinks.ActiveTextDecoration

                    If .NormalColor.Equals(Color.Empty) Then .NormalColor = OldStylesLinks.NormalColor
                    If String.IsNullOrEmpty(.NormalFont.Family) Then .NormalFont.Family = OldStylesLinks.NormalFont.Family
                    If String.IsNullOrEmpty(.NormalFont.Size.ToCss) Then .NormalFont.Size = OldStylesLinks.NormalFont.Size
                    If CssEnum.FontStyle.novalue.Equals(.NormalFont.Style) Then .NormalFont.Style = OldStylesLinks.NormalFont.Style
                    If CssEnum.FontVariant.novalue.Equals(.NormalFont.Variante) Then .NormalFont.Variante = OldStylesLinks.NormalFont.Variante
                    If CssEnum.FontWeight.novalue.Equals(.NormalFont.Weight) Then .NormalFont.Weight = OldStylesLinks.NormalFont.Weight
                    If CssEnum.TextDecoration.none.Equals(.NormalTextDecoration) Then .NormalTextDecoration = OldStylesLinks.NormalTextDecoration

                    If .OverColor.Equals(Color.Empty) Then .OverColor = OldStylesLinks.OverColor
                    If String.IsNullOrEmpty(.OverFont.Family) Then .OverFont.Family = OldStylesLinks.OverFont.Family
                    If String.IsNullOrEmpty(.OverFont.Size.ToCss) Then .OverFont.Size = OldStylesLinks.OverFont.Size
                    If CssEnum.FontStyle.novalue.Equals(.OverFont.Style) Then .OverFont.Style = OldStylesLinks.OverFont.Style
                    If CssEnum.FontVariant.novalue.Equals(.OverFont.Variante) Then .OverFont.Variante = OldStylesLinks.OverFont.Variante
                    If CssEnum.FontWeight.novalue.Equals(.OverFont.Weight) Then .OverFont.Weight = OldStylesLinks.OverFont.Weight
                    If CssEnum.TextDecoration.none.Equals(.OverTextDecoration) Then .OverTextDecoration = OldStylesLinks.OverTextDecoration

                    If .VisitedColor.Equals(Color.Empty) Then .VisitedColor = OldStylesLinks.VisitedColor
                    If String.IsNullOrEmpty(.VisitedFont.Family) Then .VisitedFont.Family = OldStylesLinks.VisitedFont.Family
                    If String.IsNullOrEmpty(.VisitedFont.Size.ToCss) Then .VisitedFont.Size = OldStylesLinks.VisitedFont.Size
                    If CssEnum.FontStyle.novalue.Equals(.VisitedFont.Style) Then .VisitedFont.Style = OldStylesLinks.VisitedFont.Style
                    If CssEnum.FontVariant.novalue.Equals(.VisitedFont.Variante) Then .VisitedFont.Variante = OldStylesLinks.VisitedFont.Variante
                    If CssEnum.FontWeight.novalue.Equals(.VisitedFont.Weight) Then .VisitedFont.Weight = OldStylesLinks.VisitedFont.Weight
                    If CssEnum.TextDecoration.none.Equals(.VisitedTextDecoration) Then .VisitedTextDecoration = OldStylesLinks.VisitedTextDecoration
                End With

                ' Styles are matched by state, so the old skin's values for one state only ever
                ' fill the new skin's values for that same state.
                NewStyles = NewStylesZonesModel.Value.FindStyles(state)
                OldStyles = OldStylesZone.FindStyles(state)

                'Siempre se tratará de la misma zona de estilo(mismo objeto(dictionary)) 
                'por lo tanto la propiedad posición debe ser identica pues sera relativa  (en principio)
                'pero en la cabecera puede cambiar

                With NewStyles
                    ' Position fields are inherited for every zone except the one keyed exactly
                    ' "BaseDiv" (a case-sensitive comparison). That zone keeps its Left, Top and
                    ' Right as the new skin gives them.
                    If Not String.Equals(NewStylesZonesModel.Key, "BaseDiv") Then
                        ' PositionType is taken from the old styles only when the old one is
                        ' absolute, and then it overrides whatever the new skin set. Any other old
                        ' position mode leaves the new value untouched.
                        If OldStyles.PositionType = PositionMode.absolute Then .PositionType = OldStyles.PositionType
                        If String.IsNullOrEmpty(.Left.ToCss) Then .Left = OldStyles.Left
                        If String.IsNullOrEmpty(.Top.ToCss) Then .Top = OldStyles.Top
                        If String.IsNullOrEmpty(.Right.ToCss) Then .Right = OldStyles.Right
                        If String.IsNullOrEmpty(.Bottom.ToCss) Then .Bottom = OldStyles.Bottom
                    End If

                    'BACKGROUND
                    'imagen de fondo
                    If .Background.ImageLink.IsEmpty(Nothing) Then .Background.ImageLink = Serialization.Clone(OldStyles.Background.ImageLink)
                    ' The background image link above is tested with IsEmpty and passed through
                    ' Serialization.Clone. The remaining background fields are assigned directly
                    ' from the old styles.
                    If CssEnum.Attachment.novalue.Equals(.Background.Attachment) Then .Background.Attachment = OldStyles.Background.Attachment
                    If .Background.Color.Equals(Color.Empty) Then .Background.Color = OldStyles.Background.Color
                    If String.IsNullOrEmpty(.Background.Position.ToCss) Then .Background.Position = OldStyles.Background.Position
                    If CssEnum.Repeat.novalue.Equals(.Background.Repeat) Then .Background.Repeat = OldStyles.Background.Repeat
                    If String.IsNullOrEmpty(.Height.ToCss) Then .Height = OldStyles.Height
                    If String.IsNullOrEmpty(.Width.ToCss) Then .Width = OldStyles.Width
                    If String.IsNullOrEmpty(.Border.ToCss) Then .Border = OldStyles.Border
                    If String.IsNullOrEmpty(.BorderBottom.ToCss) Then .BorderBottom = OldStyles.BorderBottom
                    If String.IsNullOrEmpty(.BorderLeft.ToCss) Then .BorderLeft = OldStyles.BorderLeft
                    If String.IsNullOrEmpty(.BorderRight.ToCss) Then .BorderRight = OldStyles.BorderRight
                    If String.IsNullOrEmpty(.BorderTop.ToCss) Then .BorderTop = OldStyles.BorderTop
                    ' Bottom is checked again here, outside the BaseDiv guard. So a BaseDiv zone
                    ' with an empty Bottom still takes the old Bottom, even though its Left, Top
                    ' and Right are not inherited. For other zones this line has no further
                    ' effect, since it could only assign the same old value again.
                    If String.IsNullOrEmpty(.Bottom.ToCss) Then .Bottom = OldStyles.Bottom
                    If CssEnum.Clear.novalue.Equals(.Clear) Then .Clear = OldStyles.Clear
                    If .Color.Equals(Color.Empty) Then .Color = OldStyles.Color
                    If CssEnum.Cursor.novalue.Equals(.Cursor) Then .Cursor = OldStyles.Cursor
                    If CssEnum.Direction.novalue.Equals(.Direction) Then .Direction = OldStyles.Direction
                    If CssEnum.Display.novalue.Equals(.Display) Then .Display = OldStyles.Display
                    If CssEnum.Float.novalue.Equals(.Float) Then .Float = OldStyles.Float
                    If String.IsNullOrEmpty(.Font.Family) Then .Font.Family = OldStyles.Font.Family
                    If String.IsNullOrEmpty(.Font.Size.ToCss) Then .Font.Size = OldStyles.Font.Size
                    If CssEnum.FontStyle.novalue.Equals(.Font.Style) Then .Font.Style = OldStyles.Font.Style
                    If CssEnum.FontVariant.novalue.Equals(.Font.Variante) Then .Font.Variante = OldStyles.Font.Variante
                    If CssEnum.FontWeight.novalue.Equals(.Font.Weight) Then .Font.Weight = OldStyles.Font.Weight
                    If String.IsNullOrEmpty(.LetterSpacing.ToCss) Then .LetterSpacing = OldStyles.LetterSpacing
                    If String.IsNullOrEmpty(.LineHeight.ToCss) Then .LineHeight = OldStyles.LineHeight
                    If String.IsNullOrEmpty(.Margin.ToCss) Then .Margin = OldStyles.Margin
                    If String.IsNullOrEmpty(.MaxHeight.ToCss) Then .MaxHeight = OldStyles.MaxHeight
                    If String.IsNullOrEmpty(.MaxWidth.ToCss) Then .MaxWidth = OldStyles.MaxWidth
                    If String.IsNullOrEmpty(.MinHeight.ToCss) Then .MinHeight = OldStyles.MinHeight
                    If String.IsNullOrEmpty(.MinWidth.ToCss) Then .MinWidth = OldStyles.MinWidth
                    ' Opacity 0 counts as unset, so a new skin asking for zero opacity gets the
                    ' old opacity instead, unless the old one is 0 as well.
                    If .Opacity.Equals(0) Then .Opacity = OldStyles.Opacity
                    If CssEnum.Overflow.novalue.Equals(.Overflow) Then .Overflow = OldStyles.Overflow
                    ' Overflow, OverflowX and OverflowY are filled independently, so an old
                    ' OverflowX can end up next to an Overflow set by the new skin.
                    If CssEnum.Overflow.novalue.Equals(.OverflowX) Then .OverflowX = OldStyles.OverflowX
                    If CssEnum.Overflow.novalue.Equals(.OverflowY) Then .OverflowY = OldStyles.OverflowY
                    If String.IsNullOrEmpty(.Padding.ToCss) Then .Padding = OldStyles.Padding
                    If CssEnum.TextAlign.novalue.Equals(.TextAlign) Then .TextAlign = OldStyles.TextAlign
                    ' As with the link styles, a new TextDecoration of none is replaced by the old
                    ' decoration whenever the old one is set.
                    If CssEnum.TextDecoration.none.Equals(.TextDecoration) Then .TextDecoration = OldStyles.TextDecoration
                    If String.IsNullOrEmpty(.TextIndent.ToCss) Then .TextIndent = OldStyles.TextIndent
                    If CssEnum.TextTransform.novalue.Equals(.TextTransform) Then .TextTransform = OldStyles.TextTransform
                    If CssEnum.VerticalAlign.novalue.Equals(.VerticalAlign) Then .VerticalAlign = OldStyles.VerticalAlign
                    If CssEnum.Visibility.novalue.Equals(.Visibility) Then .Visibility = OldStyles.Visibility
                    If CssEnum.WhiteSpace.novalue.Equals(.WhiteSpace) Then .WhiteSpace = OldStyles.WhiteSpace
                    If String.IsNullOrEmpty(.WordSpacing.ToCss) Then .WordSpacing = OldStyles.WordSpacing
                End With
            Next
        Next

        ' The result is the same NewSkin object the caller passed in, now with its blanks filled
        ' from OldSkin.
        Return NewSkin
    End Function

End Class
End Namespace
