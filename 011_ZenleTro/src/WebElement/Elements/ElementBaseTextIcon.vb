' Abstract base for elements that show an icon beside their text. The icons are not kept in
' fields: the normal and hover icons live as background images in a named style zone of the skin.
' Icon and IconOver read the image link from that zone's default styles for their state. Setting
' either one goes through SetContentIcon or RemoveContentIcon, which change background, display,
' padding and line height together. TextIconZoneName must name an existing zone before a setter
' runs, because the getters tolerate a missing zone but both helpers use the zone without checking
' it.
Namespace WebElement.Elements
<Serializable()> _
Public MustInherit Class ElementBaseTextIcon
    Inherits DB.DBElem.WEDynamic

    ''' <summary>
    ''' Marked NonSerialized, so this is not stored with the element and reads Nothing after
    ''' deserialization until it is assigned again.
    ''' </summary>
    <NonSerialized()> _
    Private _TextIconZoneName As String

    Public Sub New(ByVal elementType As EnuElementType, ByVal uniqueName As String, ByRef page As Page, ByVal parentID As String, ByVal templateName As String)
        MyBase.New(elementType, uniqueName, page, parentID, templateName)
    End Sub


    ''' <summary>
    ''' Nom de la zone de style associée au bouton.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Protected Friend Property TextIconZoneName() As String
        Get
            Return Me._TextIconZoneName
        End Get
        Set(ByVal value As String)
            Me._TextIconZoneName = value
        End Set
    End Property

#Region "Icône"
    <Common.LocalizableElemCatAtt(Common.LocalizableElemCatAtt.EnumWECategory.Behavior), _
       Common.LocalizableNameAtt("_0097_N"), _
       Common.LocalizableDescrAtt("_0097_D"), _
       System.ComponentModel.Editor(GetType(Editors.UITypeLinkFile), GetType(System.Drawing.Design.UITypeEditor)), _
       System.ComponentModel.TypeConverter(GetType(Editors.Converter.TConvLinkFile)), _
       Common.Attributes.ConfigBiblio(True, False, False, False, False), _
        Common.Attributes.PageUpdateMode(Common.Attributes.PageUpdateMode.EnuUpdateMode.OnlyCss)> _
    Public Property Icon() As LinksManager.Link
        Get
            Dim zone As StylesManager.StylesZone
            zone = StylesSkin.GetZone(Me.TextIconZoneName)
            ' Returns Nothing when no zone has that name. Only the DEFAULT styles of the Normal
            ' state are read.
            If zone IsNot Nothing Then Return zone.GetStyles([DEFAULT], StylesManager.StylesZone.EnuStyleState.Normal).Background.ImageLink
            Return Nothing
        End Get
        Set(ByVal value As LinksManager.Link)
            ' Only a non-null link that reports itself empty clears the icon. Any other value,
            ' including Nothing, is passed to SetContentIcon.
            If value IsNot Nothing AndAlso value.IsEmpty(Nothing) Then
                RemoveContentIcon(StylesManager.StylesZone.EnuStyleState.Normal)
            Else
                SetContentIcon(value, StylesManager.StylesZone.EnuStyleState.Normal)
            End If
        End Set
    End Property
    <Common.LocalizableElemCatAtt(Common.LocalizableElemCatAtt.EnumWECategory.Behavior), _
           Common.LocalizableNameAtt("_0098_N"), _
           Common.LocalizableDescrAtt("_0098_D"), _
           System.ComponentModel.Editor(GetType(Editors.UITypeLinkFile), GetType(System.Drawing.Design.UITypeEditor)), _
           System.ComponentModel.TypeConverter(GetType(Editors.Converter.TConvLinkFile)), _
           Common.Attributes.ConfigBiblio(True, False, False, False, False), _
             Common.Attributes.PageUpdateMode(Common.Attributes.PageUpdateMode.EnuUpdateMode.ElementWithCss)> _
    Public Property IconOver() As LinksManager.Link
        Get
            Dim zone As StylesManager.StylesZone
            zone = StylesSkin.GetZone(Me.TextIconZoneName)
            If zone IsNot Nothing Then Return zone.GetStyles([DEFAULT], StylesManager.StylesZone.EnuStyleState.Over).Background.ImageLink
            Return Nothing
        End Get
        Set(ByVal value As LinksManager.Link)
            ' Same rule as Icon, applied to the hover (Over) state of the same zone.
            If value IsNot Nothing AndAlso value.IsEmpty(Nothing) Then
                RemoveContentIcon(StylesManager.StylesZone.EnuStyleState.Over)
            Else
                SetContentIcon(value, StylesManager.StylesZone.EnuStyleState.Over)
            End If
        End Set
    End Property

    Protected Friend Sub SetContentIcon(ByVal icon As LinksManager.Link, ByVal state As StylesManager.StylesZone.EnuStyleState)
        Dim zone As StylesManager.StylesZone
        zone = StylesSkin.GetZone(Me.TextIconZoneName)
        ' Writes straight into the zone's DEFAULT styles for the given state, so every element
        ' that shares this zone name sees the change.
        With zone.GetStyles([DEFAULT], state)
            .Background.ImageLink = icon
            .Background.Repeat = StylesManager.CssItems.CssEnum.Repeat.no_repeat
            .Display = StylesManager.CssItems.CssEnum.Display.inline_block
            ' With a 16x16 image, padding-left becomes 18 (width plus 2) and line-height becomes
            ' 16, so the text starts just past the icon. If the size is empty, padding and line
            ' height keep their previous values.
            If Not icon.ImageSize.IsEmpty Then
                .Padding.Left.Value = icon.ImageSize.Width + 2
                .LineHeight.Value = icon.ImageSize.Height
            End If
        End With
    End Sub

    ''' <summary>
    ''' Resets each property that SetContentIcon sets back to its unset value, so a removed icon
    ''' leaves no padding, line height or display behind.
    ''' </summary>
    Protected Friend Sub RemoveContentIcon(ByVal state As StylesManager.StylesZone.EnuStyleState)
        Dim zone As StylesManager.StylesZone
        zone = StylesSkin.GetZone(Me.TextIconZoneName)
        With zone.GetStyles([DEFAULT], state)
            .Background.ImageLink = Nothing
            .Background.Repeat = StylesManager.CssItems.CssEnum.Repeat.novalue
            .Padding.Left.Value = String.Empty
            .LineHeight.Value = String.Empty
            .Display = StylesManager.CssItems.CssEnum.Display.novalue
        End With
    End Sub


#End Region

End Class
End Namespace
