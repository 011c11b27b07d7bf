' Style items for a background and a border, each a child of a CssBase that it reports changes to.
' Composite properties are created on first read with the item's own style name and owner. Every
' setter brackets its change with OnBeforeUpdate and OnAfterUpdate, and all but ImageLink skip
' values equal to the current one. Both items read and write CSS shorthand through SetCss and
' ToCss. The border relies on TConvCssBorder in both directions, while the background builds and
' parses its text itself.
Imports System
Imports System.ComponentModel
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.Xml.Serialization
Imports System.Drawing
Imports System.Drawing.Design

Namespace WebElement.StylesManager.CssItems
''' <summary>
''' The background settings of one Styles. Changes are reported to the owning CssBase with the
''' Background style name; lazily created children are attached to the same owner.
''' </summary>
<Serializable, TypeConverter(GetType(ZenleTro.WebElement.StylesManager.CssItems.Converter.TConvCssBackground)),  [ReadOnly](True)>Public Class CssBackground
        Inherits Common.CssBaseChildren
        Implements IDisposable
        Private _Color As CssColor
        Private _Repeat As CssEnum.Repeat
        Private _Attachment As String
        Private _Position As CssPosition
        Private _Size As CssBGSize
        Private _ImageUrl As String
        Private _ImageLink As LinksManager.Link
        ''' <summary>
        ''' Only the image link is disposed; other fields are reset. If the object is used
        ''' afterwards, the lazy getters recreate an empty colour, link, position and size.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If _ImageLink IsNot Nothing Then _ImageLink.Dispose()
            _Color = Nothing
            _Repeat = CssEnum.Repeat.novalue
            _Attachment = Nothing
            _Position = Nothing
            _Size = Nothing
            _ImageUrl = Nothing
            _ImageLink = Nothing
        End Sub
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Only this constructor links the item to an owner. The parameterless one leaves it
        ''' unattached, which SetCss relies on for its scratch copy.
        ''' </summary>
        Public Sub New(ByVal styleName As Common.CssBase.EnuStyleName, ByRef cssBase As Common.CssBase)
            AttachUpdate(styleName, cssBase)
        End Sub
        <TypeConverter(GetType(ZenleTro.TConvCssColor2)), NotifyParentProperty(True)>
        <Common.LocalizableDescrAtt("_0040_D"), Common.LocalizableNameAtt("_0040_N")> Public Property Color() As CssColor
            Get
                ' Created on first read with this item's style name and owner, so the getter never
                ' returns Nothing; Position and Size below work the same way.
                If _Color Is Nothing Then _Color = New CssColor(StyleName, CssBase)
                Return _Color
            End Get
            Set(ByVal value As CssColor)
                ' Object.Equals skips the update pair when the value is unchanged, so the owner
                ' hears nothing.
                If Not Equals(_Color, value) Then
                    OnBeforeUpdate()
                    _Color = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property
        <Common.LocalizableDescrAtt("_0041_D"), Editor(GetType(ZenleTro.WebElement.Editors.UITypeLinkFileSkin), GetType(System.Drawing.Design.UITypeEditor)),
         TypeConverter(GetType(ZenleTro.WebElement.Editors.Converter.TConvLinkFile)), Common.LocalizableNameAtt("_0041_N")>
        Public Property ImageLink As LinksManager.Link
            Get
                If _ImageLink Is Nothing Then _ImageLink = New LinksManager.Link
                Return _ImageLink
            End Get
            Set(ByVal value As LinksManager.Link)
                ' There is no equality check here, so assigning the same link still notifies the
                ' owner.
                OnBeforeUpdate()
                _ImageLink = value
                OnAfterUpdate()
            End Set
        End Property
        <Common.LocalizableDescrAtt("_0042_D"), Common.LocalizableNameAtt("_0042_N")>
        Public Property Repeat() As CssEnum.Repeat
            Get
                Return _Repeat
            End Get
            Set(ByVal value As CssEnum.Repeat)
                If Not Equals(_Repeat, value) Then
                    OnBeforeUpdate()
                    _Repeat = value
                    OnAfterUpdate()
                End If
            End Set
        End Property
        <Common.LocalizableNameAtt("_0043_N"), Common.LocalizableDescrAtt("_0043_D")>
        Public Property Position As CssPosition
            Get
                If _Position Is Nothing Then _Position = New CssPosition(StyleName, CssBase)
                Return _Position
            End Get
            Set(ByVal value As CssPosition)
                If Not Equals(_Position, value) Then
                    OnBeforeUpdate()
                    _Position = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property
        <Common.LocalizableNameAtt("_0051_N"), Common.LocalizableDescrAtt("_0051_D")>
        Public Property Size As CssBGSize
            Get
                If _Size Is Nothing Then _Size = New CssBGSize(StyleName, CssBase)
                Return _Size
            End Get
            Set(ByVal value As CssBGSize)
                If Not Equals(_Size, value) Then
                    OnBeforeUpdate()
                    _Size = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property
        <Common.LocalizableDescrAtt("_0044_D"), Common.LocalizableNameAtt("_0044_N")>
        Public Property Attachment() As CssEnum.Attachment
            Get
                Return CType(_Attachment, CssEnum.Attachment)
            End Get
            Set(ByVal value As CssEnum.Attachment)
                ' The comparison reads through the getter, so both sides are enum values.
                If Not Equals(Attachment, value) Then
                    OnBeforeUpdate()
                    _Attachment = value
                    OnAfterUpdate()
                End If
            End Set
        End Property
        ''' <summary>
        ''' The background without its picture, in shorthand order: colour, repeat, attachment,
        ''' position and, after a slash, the size. For example "#FF0000 no-repeat 0px 0px / cover".
        ''' The picture needs a page to become a relative link, so it is left to Styles.ToCss.
        ''' </summary>
        Public Function ToShortCss() As String
            ' Each part is added only when non-empty, so an unset repeat or attachment leaves no
            ' gap in the joined text.
            Dim parts As New List(Of String)
            Dim css As String = Color.ToCss
            If Not String.IsNullOrEmpty(css) Then parts.Add(css)
            css = CssEnumConverter.RepeatToCss(Repeat)
            If Not String.IsNullOrEmpty(css) Then parts.Add(css)
            css = CssEnumConverter.AttachmentToCss(Attachment)
            If Not String.IsNullOrEmpty(css) Then parts.Add(css)
            Dim positionCss As String = Position.ToCss
            Dim sizeCss As String = Size.ToCss
            ' Example: size "cover" with no position writes "0% 0% / cover".
            If Not String.IsNullOrEmpty(sizeCss) Then
                ' CSS only accepts a size right after a position.
                If String.IsNullOrEmpty(positionCss) Then positionCss = "0% 0%"
                parts.Add(positionCss & " / " & sizeCss)
            ElseIf Not String.IsNullOrEmpty(positionCss) Then
                parts.Add(positionCss)
            End If
            Return String.Join(" ", parts)
        End Function
        ''' <summary>
        ''' ToCss is the picture-free shorthand, which is also what SetCss compares against before
        ''' parsing.
        ''' </summary>
        Public Overrides Function ToCss() As String
            Return ToShortCss()
        End Function
        ''' <summary>
        ''' Reads the shorthand written by ToShortCss: repeat and attachment keywords are picked
        ''' out, a part after "/" is the size, a part that reads as a colour is the colour and the
        ''' rest is the position. The picture is left as it is.
        ''' </summary>
        Public Overrides Sub SetCss(ByVal value As String)
            ' Text equal to the current output exits before any parsing or notification.
            If Object.Equals(ToCss(), value) Then Exit Sub
            ' Built without an owner, so filling it reports nothing; its parts are copied over at
            ' the end.
            Dim parsed As New CssBackground
            Dim sizeText As String = String.Empty
            Dim text As String = If(value, String.Empty)
            ' Only the first slash splits off the size. "red repeat-x 10px 20px / cover" gives
            ' size text "cover" and "red repeat-x 10px 20px " for the rest.
            Dim slash As Integer = text.IndexOf("/"c)
            If slash >= 0 Then
                sizeText = text.Substring(slash + 1).Trim
                text = text.Substring(0, slash)
            End If
            Dim positionParts As New List(Of String)
            For Each part As String In text.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                ' Repeat and attachment keywords are tested before the colour check. Words
                ' matching none of the tests are collected in order as position text, so "red"
                ' becomes the colour (a known colour name) and "10px 20px" the position.
                If CssEnumConverter.RepeatFromCss(part) <> CssEnum.Repeat.novalue Then
                    parsed.Repeat = CssEnumConverter.RepeatFromCss(part)
                ElseIf CssEnumConverter.AttachmentFromCss(part) <> CssEnum.Attachment.novalue Then
                    parsed.Attachment = CssEnumConverter.AttachmentFromCss(part)
                ElseIf part.StartsWith("#") OrElse part.StartsWith("rgb", StringComparison.OrdinalIgnoreCase) OrElse System.Drawing.Color.FromName(part).IsKnownColor Then
                    parsed.Color.SetCss(part)
                Else
                    positionParts.Add(part)
                End If
            Next
            If positionParts.Count > 0 Then parsed.Position.SetCss(String.Join(" ", positionParts))
            If Not String.IsNullOrEmpty(sizeText) Then parsed.Size.SetCss(sizeText)
            ' Every part is assigned, so a colour, repeat, attachment, position or size absent
            ' from the text is reset to the empty parsed value. The outer pair wraps the setters'
            ' own pairs.
            OnBeforeUpdate()
            Color = parsed.Color
            Repeat = parsed.Repeat
            Attachment = parsed.Attachment
            Position = parsed.Position
            Size = parsed.Size
            OnAfterUpdate()
        End Sub
    End Class
    <Serializable, TypeConverter(GetType(ZenleTro.WebElement.StylesManager.CssItems.Converter.TConvCssBorder))>
    Public Class CssBorder
        Inherits Common.CssBaseChildren
        Implements IDisposable
        Private _Width As CssUnit
        Private _Style As CssEnum.BorderStyle
        Private _Color As CssColor
        Public Sub New()
        End Sub
        Public Sub New(ByVal styleName As Common.CssBase.EnuStyleName, ByRef cssBase As Common.CssBase)
            AttachUpdate(styleName, cssBase)
        End Sub
        ''' <summary>
        ''' After Dispose the style reads as unset, and Width and Color are recreated empty on next
        ''' read.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If _Width IsNot Nothing Then _Width.Dispose()
            If _Color IsNot Nothing Then _Color.Dispose()
            _Width = Nothing
            _Style = CssEnum.BorderStyle.novalue
            _Color = Nothing
        End Sub
        ''' <summary>
        ''' Two borders are equal when their CSS text is identical.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            ' Object.Equals calls this override, so the setters treat borders with the same CSS
            ' text as unchanged. Two borders with an unset style both write empty text and so
            ' compare equal, whatever their width or colour.
            If Not TypeOf obj Is CssBorder Then Return False
            Return String.Equals(ToCss, CType(obj, CssBorder).ToCss)
        End Function
        <Common.LocalizableNameAtt("_0045_N"), Common.LocalizableDescrAtt("_0045_D")>
        Public Property Width As CssUnit
            Get
                If _Width Is Nothing Then _Width = New CssUnit(StyleName, CssBase)
                Return _Width
            End Get
            Set(ByVal value As CssUnit)
                If Not Equals(_Width, value) Then
                    OnBeforeUpdate()
                    _Width = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property
        <TypeConverter(GetType(ZenleTro.TConvCssColor2)),
        Common.LocalizableNameAtt("_0046_N"), Common.LocalizableDescrAtt("_0046_D")>
        Public Property Color As CssColor
            Get
                If _Color Is Nothing Then _Color = New CssColor(StyleName, CssBase)
                Return _Color
            End Get
            Set(ByVal value As CssColor)
                If Not Equals(_Color, value) Then
                    OnBeforeUpdate()
                    _Color = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property
        <Common.LocalizableDescrAtt("_0047_D"), Common.LocalizableNameAtt("_0047_N")>
        Public Property Style As CssEnum.BorderStyle
            Get
                Return _Style
            End Get
            Set(ByVal value As CssEnum.BorderStyle)
                If Not Equals(_Style, value) Then
                    OnBeforeUpdate()
                    _Style = value
                    OnAfterUpdate()
                End If
            End Set
        End Property
        ''' <summary>
        ''' Because TConvCssBorder does the formatting, a border with an unset style gives an empty
        ''' string even when width or colour are set.
        ''' </summary>
        Public Overrides Function ToCss() As String
            Return ZenleTro.WebElement.StylesManager.CssItems.Converter.SharedConverter.TConvCssBorder.ConvertTo(Me, GetType(String))
        End Function
        Public Overrides Sub SetCss(ByVal Value As String)
            ' Parsed values are copied through the setters inside one update pair, so the owner
            ' hears of the change once.
            If Object.Equals(ToCss(), Value) Then Exit Sub
            ' ConvertFrom lowercases the text and returns a new unattached border. The setters
            ' then replace only the parts that differ.
            Dim Obj As CssBorder = ZenleTro.WebElement.StylesManager.CssItems.Converter.SharedConverter.TConvCssBorder.ConvertFrom(Value)
            OnBeforeUpdate()
            Color = Obj.Color : Style = Obj.Style : Width = Obj.Width
            OnAfterUpdate()
        End Sub
    End Class
End Namespace
