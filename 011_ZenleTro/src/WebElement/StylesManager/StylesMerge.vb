' Fills unset style values of a new skin or zone from a matching old one, so a newly built skin
' inherits whatever it does not set itself. MergeSkin pairs zones by key and hands each pair to
' MergeZone. When MergeZone gets no media key, it calls itself once for each media key of the new
' zone. For each media key and each style state, it copies an old value into the new styles
' wherever the new value counts as unset, and for the "DEFAULT" media key it does the same for the
' link styles. Values already set in the new zone are kept, except PositionType, which an absolute
' old value overrides.
Imports zenleTro.WebElement.StylesManager.CssItems

Namespace WebElement.StylesManager
    Public NotInheritable Class StylesMerge

#Region "Skin"

        ''' <summary>
        ''' Only zones whose key exists in both skins are merged. A zone found only in the new skin
        ''' is left as it is, and a zone found only in the old skin is not carried over. The new
        ''' skin is changed in place and returned.
        ''' </summary>
        Friend Shared Function MergeSkin(ByVal newSkin As StylesSkinBase, ByVal oldSkin As StylesSkinBase) As StylesSkinModel
            For Each newStyleKeyValue In newSkin.Zones
                Dim oldStyle = oldSkin.GetZone(newStyleKeyValue.Key)
                If oldStyle IsNot Nothing Then
                    ' Passing no media key makes MergeZone walk every media key of the new zone,
                    ' and False leaves LockUpdateEvents untouched.
                    MergeZone(newStyleKeyValue.Value, oldStyle, False)
                End If
            Next
            ' CType on a reference type throws InvalidCastException when newSkin is not actually a
            ' StylesSkinModel.
            Return CType(newSkin, StylesSkinModel)
        End Function

#End Region

#Region "StylesZone"

        ''' <summary>
        ''' Merges oldStylesZone into newStylesZone in place and returns newStylesZone. The locals
        ''' newLinks and newStyles below hold the old zone's values, so they are the source, and the
        ''' With target is the new zone. When lockUpdateEvents is True, LockUpdateEvents on each
        ''' target is set before its batch of assignments and cleared after it.
        ''' </summary>
        Friend Shared Function MergeZone(ByVal newStylesZone As StylesZone, ByVal oldStylesZone As StylesZone, ByVal lockUpdateEvents As Boolean, Optional ByVal mediaKey As String = Nothing) As StylesZone
            If String.IsNullOrEmpty(mediaKey) Then
                ' Media keys come from the new zone only, so a media key that exists only in the
                ' old zone is never merged.
                Dim mediaKeys = newStylesZone.GetMediaKeys(False)
                For Each key As String In mediaKeys
                    MergeZone(newStylesZone, oldStylesZone, lockUpdateEvents, key)
                Next
            Else
                ' Every style state is visited for this media key, so each pair of media key and
                ' state is merged separately.
                For Each istate In StylesZone.EnuStyleStateListValues
                    ''For Linkbase :: DEFAULT
                    If String.Equals(mediaKey, "DEFAULT") Then
                        ' This links block sits inside the state loop, so for "DEFAULT" it runs
                        ' once per state. Since it only fills blanks, passes after the first can
                        ' only change fields that were blank in both zones.
                        With newStylesZone.StylesLinks
                            Dim newLinks = oldStylesZone.StylesLinks
                            If lockUpdateEvents Then
                                .LockUpdateEvents = True
                            End If
                            '
                            If .ActiveColor.Color.Equals(Color.Empty) Then .ActiveColor = newLinks.ActiveColor
                            ' A link value counts as unset when its colour is Color.Empty, its
                            ' font family or size text is empty, or its enum is novalue. Each font
                            ' part is filled on its own, so a new font with only a size set still
                            ' picks up the old family, style, variant and weight. The same rule
                            ' repeats for the normal, over and visited link states below.
                            If String.IsNullOrEmpty(.ActiveFont.Family) Then .ActiveFont.Family = newLinks.ActiveFont.Family
                            If String.IsNullOrEmpty(.ActiveFont.Size.ToCss) Then .ActiveFont.Size = newLinks.ActiveFont.Size
                            If .ActiveFont.Style.Equals(CssEnum.FontStyle.novalue) Then .ActiveFont.Style = newLinks.ActiveFont.Style
                            If .ActiveFont.Variante.Equals(CssEnum.FontVariant.novalue) Then .ActiveFont.Variante = newLinks.ActiveFont.Variante
                            If .ActiveFont.Weight.Equals(CssEnum.FontWeight.novalue) Then .ActiveFont.Weight = newLinks.ActiveFont.Weight
                            If .ActiveTextDecoration.Equals(CssEnum.TextDecoration.novalue) Then .ActiveTextDecoration = newLinks.ActiveTextDecoration
                            '
                            If .NormalColor.Color.Equals(Color.Empty) Then .NormalColor = newLinks.NormalColor
                            If String.IsNullOrEmpty(.NormalFont.Family) Then .NormalFont.Family = newLinks.NormalFont.Family
                            If String.IsNullOrEmpty(.NormalFont.Size.ToCss) Then .NormalFont.Size = newLinks.NormalFont.Size
                            If .NormalFont.Style.Equals(CssEnum.FontStyle.novalue) Then .NormalFont.Style = newLinks.NormalFont.Style
                            If .NormalFont.Variante.Equals(CssEnum.FontVariant.novalue) Then .NormalFont.Variante = newLinks.NormalFont.Variante
                            If .NormalFont.Weight.Equals(CssEnum.FontWeight.novalue) Then .NormalFont.Weight = newLinks.NormalFont.Weight
                            If .NormalTextDecoration.Equals(CssEnum.TextDecoration.novalue) Then .NormalTextDecoration = newLinks.NormalTextDecoration
                            '
                            If .OverColor.Color.Equals(Color.Empty) Then .OverColor = newLinks.OverColor
                            If String.IsNullOrEmpty(.OverFont.Family) Then .OverFont.Family = newLinks.OverFont.Family
                            If String.IsNullOrEmpty(.OverFont.Size.ToCss) Then .OverFont.Size = newLinks.OverFont.Size
                            If .OverFont.Style.Equals(CssEnum.FontStyle.novalue) Then .OverFont.Style = newLinks.OverFont.Style
                            If .OverFont.Variante.Equals(CssEnum.FontVariant.novalue) Then .OverFont.Variante = newLinks.OverFont.Variante
                            If .OverFont.Weight.Equals(CssEnum.FontWeight.novalue) Then .OverFont.Weight = newLinks.OverFont.Weight
                            If .OverTextDecoration.Equals(CssEnum.TextDecoration.novalue) Then .OverTextDecoration = newLinks.OverTextDecoration
                            '
                            If .VisitedColor.Color.Equals(Color.Empty) Then .VisitedColor = newLinks.VisitedColor
                            If String.IsNullOrEmpty(.VisitedFont.Family) Then .VisitedFont.Family = newLinks.VisitedFont.Family
                            If String.IsNullOrEmpty(.VisitedFont.Size.ToCss) Then .VisitedFont.Size = newLinks.VisitedFont.Size
                            If .VisitedFont.Style.Equals(CssEnum.FontStyle.novalue) Then .VisitedFont.Style = newLinks.VisitedFont.Style
                            If .VisitedFont.Variante.Equals(CssEnum.FontVariant.novalue) Then .VisitedFont.Variante = newLinks.VisitedFont.Variante
                            If .VisitedFont.Weight.Equals(CssEnum.FontWeight.novalue) Then .VisitedFont.Weight = newLinks.VisitedFont.Weight
                            If .VisitedTextDecoration.Equals(CssEnum.TextDecoration.novalue) Then .VisitedTextDecoration = newLinks.VisitedTextDecoration
                            '
                            If lockUpdateEvents Then .LockUpdateEvents = False
                        End With
                    End If
                    'Fornormal Styles
                    With newStylesZone.GetStyles(mediaKey, istate)
                        ' GetStyles gives each zone's styles for this media key and state; the new
                        ' zone's styles are the With target.
                        Dim newStyles = oldStylesZone.GetStyles(mediaKey, istate)
                        If lockUpdateEvents Then .LockUpdateEvents = True
                        ' For a zone whose Config.Name is "BaseDiv", the position fields in this
                        ' block are not merged, but Bottom is still filled by the later Bottom
                        ' line.
                        If Not String.Equals(newStylesZone.Config.Name, "BaseDiv") Then
                            ' PositionType is taken from the old styles whenever the old one is
                            ' absolute, even if the new styles already set another mode. A
                            ' non-absolute old mode is never copied.
                            If newStyles.PositionType = CssEnum.PositionMode.absolute Then .PositionType = newStyles.PositionType
                            ' A measure counts as unset when its ToCss gives an empty string.
                            If String.IsNullOrEmpty(.Left.ToCss) Then .Left = newStyles.Left
                            If String.IsNullOrEmpty(.Top.ToCss) Then .Top = newStyles.Top
                            If String.IsNullOrEmpty(.Right.ToCss) Then .Right = newStyles.Right
                            If String.IsNullOrEmpty(.Bottom.ToCss) Then .Bottom = newStyles.Bottom
                        End If
                        '
                        If .Background.ImageLink.IsEmpty() Then .Background.ImageLink = Serialization.Clone(Of zenleTro.WebElement.LinksManager.Link)(newStyles.Background.ImageLink)
                        If .Background.Attachment.Equals(CssEnum.Attachment.novalue) Then .Background.Attachment = newStyles.Background.Attachment
                        If .Background.Color.Color.Equals(Color.Empty) Then .Background.Color = newStyles.Background.Color
                        If String.IsNullOrEmpty(.Background.Position.ToCss) Then .Background.Position = newStyles.Background.Position
                        If String.IsNullOrEmpty(.Background.Size.ToCss) Then .Background.Size = newStyles.Background.Size
                        If .Background.Repeat.Equals(CssEnum.Repeat.novalue) Then .Background.Repeat = newStyles.Background.Repeat
                        ' Example: a new Width whose ToCss is "" with an old Width of "100px"
                        ' gives the new styles 100px, while a new Width of "50%" is kept and the
                        ' old value ignored.
                        If String.IsNullOrEmpty(.Height.ToCss) Then .Height = newStyles.Height
                        If String.IsNullOrEmpty(.Width.ToCss) Then .Width = newStyles.Width
                        If String.IsNullOrEmpty(.Border.ToCss) Then .Border = newStyles.Border
                        If String.IsNullOrEmpty(.BorderBottom.ToCss) Then .BorderBottom = newStyles.BorderBottom
                        If String.IsNullOrEmpty(.BorderLeft.ToCss) Then .BorderLeft = newStyles.BorderLeft
                        If String.IsNullOrEmpty(.BorderRight.ToCss) Then .BorderRight = newStyles.BorderRight
                        If String.IsNullOrEmpty(.BorderTop.ToCss) Then .BorderTop = newStyles.BorderTop
                        If String.IsNullOrEmpty(.Bottom.ToCss) Then .Bottom = newStyles.Bottom
                        If .Clear.Equals(CssEnum.Clear.novalue) Then .Clear = newStyles.Clear
                        If .Color.Color.Equals(Color.Empty) Then .Color = newStyles.Color
                        If .Cursor.Equals(CssEnum.Cursor.novalue) Then .Cursor = newStyles.Cursor
                        If .Direction.Equals(CssEnum.Direction.novalue) Then .Direction = newStyles.Direction
                        If .Display.Equals(CssEnum.Display.novalue) Then .Display = newStyles.Display
                        If .Float.Equals(CssEnum.Float.novalue) Then .Float = newStyles.Float
                        If String.IsNullOrEmpty(.Font.Family) Then .Font.Family = newStyles.Font.Family
                        If String.IsNullOrEmpty(.Font.Size.ToCss) Then .Font.Size = newStyles.Font.Size
                        If .Font.Style.Equals(CssEnum.FontStyle.novalue) Then .Font.Style = newStyles.Font.Style
                        If .Font.Variante.Equals(CssEnum.FontVariant.novalue) Then .Font.Variante = newStyles.Font.Variante
                        If .Font.Weight.Equals(CssEnum.FontWeight.novalue) Then .Font.Weight = newStyles.Font.Weight
                        If String.IsNullOrEmpty(.LetterSpacing.ToCss) Then .LetterSpacing = newStyles.LetterSpacing
                        If String.IsNullOrEmpty(.LineHeight.ToCss) Then .LineHeight = newStyles.LineHeight
                        If String.IsNullOrEmpty(.Margin.ToCss) Then .Margin = newStyles.Margin
                        If String.IsNullOrEmpty(.MaxHeight.ToCss) Then .MaxHeight = newStyles.MaxHeight
                        If String.IsNullOrEmpty(.MaxWidth.ToCss) Then .MaxWidth = newStyles.MaxWidth
                        If String.IsNullOrEmpty(.MinHeight.ToCss) Then .MinHeight = newStyles.MinHeight
                        If String.IsNullOrEmpty(.MinWidth.ToCss) Then .MinWidth = newStyles.MinWidth
                        ' An opacity of exactly 100 is treated as unset, so a new value of 100
                        ' takes the old opacity, for example 40. Any other new value is kept.
                        If .Opacity.Equals(100) Then .Opacity = newStyles.Opacity
                        If .Overflow.Equals(CssEnum.Overflow.novalue) Then .Overflow = newStyles.Overflow
                        If .OverflowX.Equals(CssEnum.Overflow.novalue) Then .OverflowX = newStyles.OverflowX
                        If .OverflowY.Equals(CssEnum.Overflow.novalue) Then .OverflowY = newStyles.OverflowY
                        If String.IsNullOrEmpty(.Padding.ToCss) Then .Padding = newStyles.Padding
                        If .TextAlign.Equals(CssEnum.TextAlign.novalue) Then .TextAlign = newStyles.TextAlign
                        ' Here TextDecoration.none, not novalue, marks the value as unset, so an
                        ' explicit none in the new styles is replaced by the old decoration.
                        If .TextDecoration.Equals(CssEnum.TextDecoration.none) Then .TextDecoration = newStyles.TextDecoration
                        If String.IsNullOrEmpty(.TextIndent.ToCss) Then .TextIndent = newStyles.TextIndent
                        If .TextTransform.Equals(CssEnum.TextTransform.novalue) Then .TextTransform = newStyles.TextTransform
                        If .VerticalAlign.Equals(CssEnum.VerticalAlign.novalue) Then .VerticalAlign = newStyles.VerticalAlign
                        If .Visibility.Equals(CssEnum.Visibility.novalue) Then .Visibility = newStyles.Visibility
                        If .WhiteSpace.Equals(CssEnum.WhiteSpace.novalue) Then .WhiteSpace = newStyles.WhiteSpace
                        If String.IsNullOrEmpty(.WordSpacing.ToCss) Then .WordSpacing = newStyles.WordSpacing
                        If String.IsNullOrEmpty(.BoxShadow.ToCss) Then .BoxShadow = newStyles.BoxShadow
                        If String.IsNullOrEmpty(.TextShadow.ToCss) Then .TextShadow = newStyles.TextShadow
                        If String.IsNullOrEmpty(.BorderRadius.ToCss) Then .BorderRadius = newStyles.BorderRadius
                        If String.IsNullOrEmpty(.Rotation.ToCss) Then .Rotation = newStyles.Rotation
                        If .BorderCollapse.Equals(CssEnum.BorderCollapse.novalue) Then .BorderCollapse = newStyles.BorderCollapse
                        If Not .BoxSizing And newStyles.BoxSizing Then .BoxSizing = newStyles.BoxSizing
                        If lockUpdateEvents Then .LockUpdateEvents = False
                    End With
                Next
            End If
            ' The same object that was passed in is returned, after all recursive media-key passes
            ' have written into it.
            Return newStylesZone
        End Function

#End Region

    End Class
End Namespace
