Imports System
Imports System.ComponentModel
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.Xml.Serialization
Imports System.Drawing
Imports System.Drawing.Design

Namespace WebElement.StylesManager.CssItems
''' <summary>
''' Every setter flags the attached IUpdated owner, and lazily created children receive the same
''' owner. Without an owner, changes are not reported.
''' </summary>
<Serializable, TypeConverter(GetType(ZenleTro.WebElement.StylesManager.CssItems.Converter.TConvCssBackground)),  [ReadOnly](True)>Public Class CssBackground : Implements IDisposable, Common.IUpdatedChildren
        Private _Color As Color
        Private _Repeat As CssEnum.Repeat
        Private _Attachment As String
        Private _Position As CssPosition
        Private _ImageUrl As String
        Private _ImageLink As LinksManager.Link
        Private _IUpdated As Common.IUpdated
        ''' <summary>
        ''' Only the image link is disposed; other fields are reset, and Color becomes Color.Empty.
        ''' If the object is used afterwards, the lazy getters recreate an empty link and position.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If _ImageLink IsNot Nothing Then _ImageLink.Dispose()
            _Color = Nothing
            _Repeat = CssEnum.Repeat.novalue
            _Attachment = Nothing
            _Position = Nothing
            _ImageUrl = Nothing
            _ImageLink = Nothing
        End Sub
        Public Sub New()
        End Sub
        Public Sub New(ByRef IUpdated As Common.IUpdated)
            _IUpdated = IUpdated
        End Sub
        <Browsable(False)> Public Property IUpdated As Common.IUpdated Implements Common.IUpdatedChildren.IUpdated
            Get
                Return _IUpdated
            End Get
            Set(ByVal value As Common.IUpdated)
                _IUpdated = value
            End Set
        End Property
        <TypeConverter(GetType(ZenleTro.WebElement.StylesManager.CssItems.Converter.TConvCssColor)), NotifyParentProperty(True)>
        <Common.LocalizableDescrAtt("_0040_D"), Common.LocalizableNameAtt("_0040_N")> Public Property Color() As Color
            Get
                Return _Color
            End Get
            Set(ByVal value As Color)
                _Color = value
                If _IUpdated IsNot Nothing Then _IUpdated.IsUpdated = True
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
                _ImageLink = value
                If _IUpdated IsNot Nothing Then _IUpdated.IsUpdated = True
            End Set
        End Property
        <Common.LocalizableDescrAtt("_0042_D"), Common.LocalizableNameAtt("_0042_N")>
        Public Property Repeat() As CssEnum.Repeat
            Get
                Return _Repeat
            End Get
            Set(ByVal value As CssEnum.Repeat)
                _Repeat = value
                If _IUpdated IsNot Nothing Then _IUpdated.IsUpdated = True
            End Set
        End Property
        <Common.LocalizableNameAtt("_0043_N"), Common.LocalizableDescrAtt("_0043_D")>
        Public Property Position As CssPosition
            Get
                ' Created with the owner current at first read. A later owner change does not
                ' reach a position that already exists.
                If _Position Is Nothing Then _Position = New CssPosition(_IUpdated)
                Return _Position
            End Get
            Set(ByVal value As CssPosition)
                _Position = value
                ' Setting Nothing throws here, before the owner is flagged.
                value.IUpdated = _IUpdated
                If _IUpdated IsNot Nothing Then _IUpdated.IsUpdated = True
            End Set
        End Property
        <Common.LocalizableDescrAtt("_0044_D"), Common.LocalizableNameAtt("_0044_N")>
        Public Property Attachment() As CssEnum.Attachment
            Get
                ' The attachment is held as text and cast back to the enum on every read.
                Return CType(_Attachment, CssEnum.Attachment)
            End Get
            Set(ByVal value As CssEnum.Attachment)
                _Attachment = value
                If _IUpdated IsNot Nothing Then _IUpdated.IsUpdated = True
            End Set
        End Property
    End Class
    ''' <summary>
    ''' A border shorthand value. Text conversion in both directions goes through TConvCssBorder.
    ''' </summary>
    <Serializable, TypeConverter(GetType(ZenleTro.WebElement.StylesManager.CssItems.Converter.TConvCssBorder))>
    Public Class CssBorder : Implements IDisposable, Common.IUpdatedChildren
        Private _Width As CssUnit
        Private _Style As CssEnum.BorderStyle
        Private _Color As Color
        Private _IUpdated As Common.IUpdated
        Public Sub New()
        End Sub
        Public Sub New(ByRef IUpdated As Common.IUpdated)
            _IUpdated = IUpdated
        End Sub
        <Browsable(False)> Public Property IUpdated As Common.IUpdated Implements Common.IUpdatedChildren.IUpdated
            Get
                Return _IUpdated
            End Get
            Set(ByVal value As Common.IUpdated)
                _IUpdated = value
            End Set
        End Property
        ''' <summary>
        ''' After Dispose the style reads as unset, and Width is recreated empty on next read.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If _Width IsNot Nothing Then _Width.Dispose()
            _Width = Nothing
            _Style = CssEnum.BorderStyle.novalue
            _Color = Nothing
        End Sub
        <Common.LocalizableNameAtt("_0045_N"), Common.LocalizableDescrAtt("_0045_D")>
        Public Property Width As CssUnit
            Get
                ' Created with the owner current at first read. A later owner change does not
                ' reach an existing Width.
                If _Width Is Nothing Then _Width = New CssUnit(_IUpdated)
                Return _Width
            End Get
            Set(ByVal value As CssUnit)
                _Width = value
                ' Setting Nothing throws here, before the owner is flagged.
                value.IUpdated = _IUpdated
                If _IUpdated IsNot Nothing Then _IUpdated.IsUpdated = True
            End Set
        End Property
        <TypeConverter(GetType(ZenleTro.WebElement.StylesManager.CssItems.Converter.TConvCssColor)),
        Common.LocalizableNameAtt("_0046_N"), Common.LocalizableDescrAtt("_0046_D")>
        Public Property Color As Color
            Get
                Return _Color
            End Get
            Set(ByVal value As Color)
                _Color = value
                If _IUpdated IsNot Nothing Then _IUpdated.IsUpdated = True
            End Set
        End Property
        <Common.LocalizableDescrAtt("_0047_D"), Common.LocalizableNameAtt("_0047_N")>
        Public Property Style As CssEnum.BorderStyle
            Get
                Return _Style
            End Get
            Set(ByVal value As CssEnum.BorderStyle)
                _Style = value
                If _IUpdated IsNot Nothing Then _IUpdated.IsUpdated = True
            End Set
        End Property
        ''' <summary>
        ''' Returns empty text while Style is unset.
        ''' </summary>
        Public Function ToCss() As String
            Return ZenleTro.WebElement.StylesManager.CssItems.Converter.SharedConverter.TConvCssBorder.ConvertTo(Me, GetType(String))
        End Function
        Public Sub SetCss(ByVal Value As String)
            ' Parsed values are copied through the setters, so each one flags the owner. The
            ' parsed Width, created without an owner, is re-attached to this one. Obj.Width is
            ' never Nothing because its getter creates it.
            Dim Obj As CssBorder = ZenleTro.WebElement.StylesManager.CssItems.Converter.SharedConverter.TConvCssBorder.ConvertFrom(Value)
            Color = Obj.Color : Style = Obj.Style : Width = Obj.Width
        End Sub
    End Class
End Namespace
