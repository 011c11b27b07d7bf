' Holds the CSS settings of one zone for one media key and state, turns a declaration string into
' typed settings and builds the declaration string back from them. Object settings (units,
' borders, colours, spacings, shadows) are created by their getters the first time they are read,
' with this instance as owner. Enum, number and text settings are plain fields. Each setter wraps
' a change in OnBeforeUpdate and OnAfterUpdate from CssBase. FromCss maps each known CSS name onto
' a property or a part of one and collects the rest in FreeCode, while BuildCss walks the settings
' in a fixed order and ends with FreeCode. ToCss caches that text until the update flag is raised
' or the resolved background image changes, and a new setting needs matching entries in FromCss,
' BuildCss, GetPropertyNameByCssName and Dispose.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports ZenleTro.WebElement.StylesManager.CssItems.Converter
Imports ZenleTro.WebElement.StylesManager.CssItems
Imports ZenleTro.WebElement.Common

Namespace WebElement.StylesManager
    <Serializable()> _
    Public Class Styles
        Inherits Common.CssBase
        Implements IDisposable, IUpdated

#Region " Declare variables "
        ''' <summary>
        ''' Own change flag, set True by the constructors so that the first ToCss builds the text.
        ''' Like the next two fields it is NonSerialized, so after deserialization it holds its
        ''' default value (False).
        ''' </summary>
        <NonSerialized()> Private _IsUpdated As Boolean
        ''' <summary>
        ''' The text built by the last ToCss call, returned again while no change has been flagged
        ''' and the image text is the same.
        ''' </summary>
        <NonSerialized()> Private _ToCssCache As String
        ''' <summary>
        ''' The resolved background image text used for the cached build. A different image text for
        ''' the current page forces a rebuild even when no change flag is set.
        ''' </summary>
        <NonSerialized()> Private _OldBackImage As String

        ''' <summary>
        ''' These object settings stay Nothing until their property getter is first read. BuildCss
        ''' reads them all, so after the first ToCss every one of them exists.
        ''' </summary>
        Private _Background As CssItems.CssBackground
        Private _Left As CssItems.CssUnit
        Private _Top As CssItems.CssUnit
        Private _Right As CssItems.CssUnit
        Private _Bottom As CssItems.CssUnit
        Private _Width As CssItems.CssUnit
        Private _Height As CssItems.CssUnit
        Private _Border As CssItems.CssBorder
        Private _BorderTop As CssItems.CssBorder
        Private _BorderLeft As CssItems.CssBorder
        Private _BorderRight As CssItems.CssBorder
        Private _BorderBottom As CssItems.CssBorder
        ''' <summary>
        ''' Enum settings are not created lazily; they start at the enum's zero value, and Dispose
        ''' sets them to their novalue member.
        ''' </summary>
        Private _Clear As CssItems.CssEnum.Clear
        Private _Color As CssItems.CssColor
        Private _Cursor As CssItems.CssEnum.Cursor
        Private _Direction As CssItems.CssEnum.Direction
        Private _Display As CssItems.CssEnum.Display
        Private _Float As CssItems.CssEnum.Float
        Private _Font As CssItems.CssFont
        Private _LetterSpacing As CssItems.CssUnit
        Private _LineHeight As CssItems.CssUnit
        Private _Margin As CssItems.CssSpacing
        Private _Padding As CssItems.CssSpacing
        Private _MaxHeight As CssItems.CssUnit
        Private _MaxWidth As CssItems.CssUnit
        Private _MinHeight As CssItems.CssUnit
        Private _MinWidth As CssItems.CssUnit
        ''' <summary>
        ''' 0 means unset and is read as 100. The setter keeps stored values between 1 and 100.
        ''' </summary>
        Private _Opacity As Integer
        Private _Overflow As CssItems.CssEnum.Overflow
        Private _OverflowX As CssItems.CssEnum.Overflow
        Private _OverflowY As CssItems.CssEnum.Overflow
        Private _TextAlign As CssItems.CssEnum.TextAlign
        Private _TextDecoration As CssItems.CssEnum.TextDecoration
        Private _TextIndent As CssItems.CssUnit
        Private _TextTransform As CssItems.CssEnum.TextTransform
        Private _VerticalAlign As CssItems.CssEnum.VerticalAlign
        Private _Visibility As CssItems.CssEnum.Visibility
        Private _WhiteSpace As CssItems.CssEnum.WhiteSpace
        Private _WordSpacing As CssItems.CssUnit
        Private _PositionType As CssItems.CssEnum.PositionMode
        Private _BoxShadow As CssItems.CssBoxShadow
        Private _TextShadow As CssItems.CssTextShadow
        Private _BorderRadius As CssItems.CssBorderRadius
        Private _Rotation As CssItems.CssRotation
        Private _BorderCollapse As CssItems.CssEnum.BorderCollapse
        ''' <summary>
        ''' Only True produces a declaration (box-sizing:border-box); False writes nothing.
        ''' </summary>
        Private _BoxSizing As Boolean
        ''' <summary>
        ''' Raw declaration text. FreeCode is appended last by BuildCss. The Before and After blocks
        ''' are written only by ToCssSerialization (escaped) and returned by ToCssBefore and
        ''' ToCssAfter.
        ''' </summary>
        Private _FreeCode As String
        Private _FreeCodeBefore As String
        Private _FreeCodeAfter As String


#End Region

#Region " Properties "

        ''' <summary>
        ''' Shadows the CssBase member so that IUpdated sees both flags. Setting it writes both, so
        ''' ToCss clearing it after a build also clears the base flag.
        ''' </summary>
        Public Shadows Property IsUpdated() As Boolean Implements Common.IUpdated.IsUpdated
            Get
                ' Items of the CssBase generation (units, fonts, spacings) report their changes
                ' through the CssBase flag.
                Return _IsUpdated OrElse MyBase.IsUpdated
            End Get
            Set(ByVal value As Boolean)
                _IsUpdated = value
                MyBase.IsUpdated = value
            End Set
        End Property

        ''' <summary>
        ''' Settings for positiontype
        ''' </summary>
        ''' <remarks></remarks>
        <Browsable(False)> _
        Public Property PositionType() As CssEnum.PositionMode
            Get
                ' Browsable(False) hides it from the property grid, yet FromCss and
                ' GetPropertyNameByCssName still map "position" to it.
                Return _PositionType
            End Get
            Set(ByVal Value As CssEnum.PositionMode)
                ' Every setter in this class follows the same steps: compare, call OnBeforeUpdate
                ' with the style name, store the value, then call OnAfterUpdate. A value equal to
                ' the current one triggers neither call.
                If Not Equals(_PositionType, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.PositionType)
                    _PositionType = Value
                    OnAfterUpdate(CssBase.EnuStyleName.PositionType)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for background
        ''' </summary>
        ''' <remarks></remarks>
        <[ReadOnly](True), _
        LocalizableCatAtt("_Att01"), _
        LocalizableNameAtt("_0001_N"), _
        LocalizableDescrAtt("_0001_D")> _
        Public Property Background() As CssItems.CssBackground
            Get
                ' The getter never returns Nothing. A missing item is created with its style name
                ' and Me as owner, so reading a setting is enough to bring it into existence.
                If _Background Is Nothing Then _Background = New CssItems.CssBackground(CssBase.EnuStyleName.Background, Me)
                Return _Background
            End Get
            Set(ByVal Value As CssItems.CssBackground)
                ' Object values are stored through OnIniUpdate, so the kept object is whatever it
                ' returns for this style name, which need not be Value itself.
                If Not Equals(_Background, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Background)
                    _Background = OnIniUpdate(Value, CssBase.EnuStyleName.Background)
                    OnAfterUpdate(CssBase.EnuStyleName.Background)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for border
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att02"), _
        LocalizableNameAtt("_0002_N"), _
        LocalizableDescrAtt("_0002_D")> _
        Public Property Border() As CssItems.CssBorder
            Get
                ' FromCss handles only the shorthand forms "border" and
                ' "border-top/left/right/bottom". Longhands such as border-width fall through to
                ' FreeCode.
                If _Border Is Nothing Then _Border = New CssItems.CssBorder(CssBase.EnuStyleName.Border, Me)
                Return _Border
            End Get
            Set(ByVal Value As CssItems.CssBorder)
                If Not Equals(_Border, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Border)
                    _Border = OnIniUpdate(Value, CssBase.EnuStyleName.Border)
                    OnAfterUpdate(CssBase.EnuStyleName.Border)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for border
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att02"), _
        LocalizableNameAtt("_0003_N"), _
        LocalizableDescrAtt("_0003_D")> _
        Public Property BorderTop() As CssItems.CssBorder
            Get
                ' The four side borders are separate objects from Border, each with its own style
                ' name and declaration.
                If _BorderTop Is Nothing Then _BorderTop = New CssItems.CssBorder(CssBase.EnuStyleName.BorderTop, Me)
                Return _BorderTop
            End Get
            Set(ByVal Value As CssItems.CssBorder)
                If Not Equals(_BorderTop, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.BorderTop)
                    _BorderTop = OnIniUpdate(Value, CssBase.EnuStyleName.BorderTop)
                    OnAfterUpdate(CssBase.EnuStyleName.BorderTop)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for border
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att02"), _
        LocalizableNameAtt("_0004_N"), _
        LocalizableDescrAtt("_0004_D")> _
        Public Property BorderLeft() As CssItems.CssBorder
            Get
                ' Created and stored the same way as BorderTop, under the BorderLeft style name.
                If _BorderLeft Is Nothing Then _BorderLeft = New CssItems.CssBorder(CssBase.EnuStyleName.BorderLeft, Me)
                Return _BorderLeft
            End Get
            Set(ByVal Value As CssItems.CssBorder)
                If Not Equals(_BorderLeft, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.BorderLeft)
                    _BorderLeft = OnIniUpdate(Value, CssBase.EnuStyleName.BorderLeft)
                    OnAfterUpdate(CssBase.EnuStyleName.BorderLeft)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for border
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att02"), _
        LocalizableNameAtt("_0005_N"), _
        LocalizableDescrAtt("_0005_D")> _
        Public Property BorderRight() As CssItems.CssBorder
            Get
                ' Created and stored the same way as BorderTop, under the BorderRight style name.
                If _BorderRight Is Nothing Then _BorderRight = New CssItems.CssBorder(CssBase.EnuStyleName.BorderRight, Me)
                Return _BorderRight
            End Get
            Set(ByVal Value As CssItems.CssBorder)
                If Not Equals(_BorderRight, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.BorderRight)
                    _BorderRight = OnIniUpdate(Value, CssBase.EnuStyleName.BorderRight)
                    OnAfterUpdate(CssBase.EnuStyleName.BorderRight)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for border
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att02"), _
        LocalizableNameAtt("_0006_N"), _
        LocalizableDescrAtt("_0006_D")> _
         Public Property BorderBottom() As CssItems.CssBorder
            Get
                ' Created and stored the same way as BorderTop, under the BorderBottom style name.
                If _BorderBottom Is Nothing Then _BorderBottom = New CssItems.CssBorder(CssBase.EnuStyleName.BorderBottom, Me)
                Return _BorderBottom
            End Get
            Set(ByVal Value As CssItems.CssBorder)
                If Not Equals(_BorderBottom, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.BorderBottom)
                    _BorderBottom = OnIniUpdate(Value, CssBase.EnuStyleName.BorderBottom)
                    OnAfterUpdate(CssBase.EnuStyleName.BorderBottom)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for bottom
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att03"), _
        LocalizableNameAtt("_0028_N"), _
        LocalizableDescrAtt("_0028_D")> _
            Public Property Bottom() As CssItems.CssUnit
            Get
                ' The offsets use the Position_ style names for single changes. Move sets all four
                ' under the combined LeftAndTop name.
                If _Bottom Is Nothing Then _Bottom = New CssItems.CssUnit(CssBase.EnuStyleName.Position_Bottom, Me)
                Return _Bottom
            End Get
            Set(ByVal Value As CssItems.CssUnit)
                If Not Equals(_Bottom, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Position_Bottom)
                    _Bottom = OnIniUpdate(Value, CssBase.EnuStyleName.Position_Bottom)
                    OnAfterUpdate(CssBase.EnuStyleName.Position_Bottom)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for right
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att03"), _
        LocalizableNameAtt("_0061_N"), _
        LocalizableDescrAtt("_0061_D")> _
            Public Property Right() As CssItems.CssUnit
            Get
                ' Same pattern as Bottom. The CSS name "right" maps to this property in FromCss,
                ' BuildCss and GetPropertyNameByCssName.
                If _Right Is Nothing Then _Right = New CssItems.CssUnit(CssBase.EnuStyleName.Position_Right, Me)
                Return _Right
            End Get
            Set(ByVal Value As CssItems.CssUnit)
                If Not Equals(_Right, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Position_Right)
                    _Right = OnIniUpdate(Value, CssBase.EnuStyleName.Position_Right)
                    OnAfterUpdate(CssBase.EnuStyleName.Position_Right)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for clear
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att03"), _
        LocalizableNameAtt("_0029_N"), _
        LocalizableDescrAtt("_0029_D")> _
            Public Property Clear() As CssEnum.Clear
            Get
                Return _Clear
            End Get
            Set(ByVal Value As CssEnum.Clear)
                ' Equals boxes both enum values and compares them, so assigning the same member
                ' again raises no update.
                If Not Equals(_Clear, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Clear)
                    _Clear = Value
                    OnAfterUpdate(CssBase.EnuStyleName.Clear)
                End If
            End Set
        End Property


        ''' <summary>
        ''' Settings for cursor
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att03"), _
        LocalizableNameAtt("_0030_N"), _
        LocalizableDescrAtt("_0030_D")> _
            Public Property Cursor() As CssEnum.Cursor
            Get
                Return _Cursor
            End Get
            Set(ByVal Value As CssEnum.Cursor)
                ' How CSS text maps to the enum members is decided by CssEnumConverter, both in
                ' FromCss and in BuildCss.
                If Not Equals(_Cursor, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Cursor)
                    _Cursor = Value
                    OnAfterUpdate(CssBase.EnuStyleName.Cursor)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for display
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att03"), _
        LocalizableNameAtt("_0031_N"), _
        LocalizableDescrAtt("_0031_D")> _
            Public Property Display() As CssEnum.Display
            Get
                Return _Display
            End Get
            Set(ByVal Value As CssEnum.Display)
                ' BuildCss writes display as the first declaration.
                If Not Equals(_Display, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Display)
                    _Display = Value
                    OnAfterUpdate(CssBase.EnuStyleName.Display)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for float
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att03"), _
        LocalizableNameAtt("_0032_N"), _
        LocalizableDescrAtt("_0032_D")> _
            Public Property Float() As CssEnum.Float
            Get
                Return _Float
            End Get
            Set(ByVal Value As CssEnum.Float)
                ' Written by BuildCss just after direction, in the font group, and read by FromCss
                ' through FloatFromCss.
                If Not Equals(_Float, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Float)
                    _Float = Value
                    OnAfterUpdate(CssBase.EnuStyleName.Float)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for left
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att03"), _
        LocalizableNameAtt("_0033_N"), _
        LocalizableDescrAtt("_0033_D")> _
            Public Property Left() As CssItems.CssUnit
            Get
                ' Created lazily like the other offsets. Move sets it as part of one LeftAndTop
                ' change.
                If _Left Is Nothing Then _Left = New CssItems.CssUnit(CssBase.EnuStyleName.Position_Left, Me)
                Return _Left
            End Get
            Set(ByVal Value As CssItems.CssUnit)
                If Not Equals(_Left, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Position_Left)
                    _Left = OnIniUpdate(Value, CssBase.EnuStyleName.Position_Left)
                    OnAfterUpdate(CssBase.EnuStyleName.Position_Left)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for overflow
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att03"), _
        LocalizableNameAtt("_0034_N"), _
        LocalizableDescrAtt("_0034_D")> _
            Public Property Overflow() As CssEnum.Overflow
            Get
                Return _Overflow
            End Get
            Set(ByVal Value As CssEnum.Overflow)
                ' Overflow, OverflowX and OverflowY share one enum and one converter pair but are
                ' stored and written separately.
                If Not Equals(_Overflow, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Overflow)
                    _Overflow = Value
                    OnAfterUpdate(CssBase.EnuStyleName.Overflow)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for overflow
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att03"), _
        LocalizableNameAtt("_0035_N"), _
        LocalizableDescrAtt("_0035_D")> _
            Public Property OverflowX() As CssEnum.Overflow
            Get
                Return _OverflowX
            End Get
            Set(ByVal Value As CssEnum.Overflow)
                If Not Equals(_OverflowX, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.OverflowX)
                    _OverflowX = Value
                    OnAfterUpdate(CssBase.EnuStyleName.OverflowX)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for overflow
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att03"), _
        LocalizableNameAtt("_0036_N"), _
        LocalizableDescrAtt("_0036_D")> _
            Public Property OverflowY() As CssEnum.Overflow
            Get
                Return _OverflowY
            End Get
            Set(ByVal Value As CssEnum.Overflow)
                If Not Equals(_OverflowY, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.OverflowY)
                    _OverflowY = Value
                    OnAfterUpdate(CssBase.EnuStyleName.OverflowY)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for top
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att03"), _
        LocalizableNameAtt("_0037_N"), _
        LocalizableDescrAtt("_0037_D")> _
            Public Property Top() As CssItems.CssUnit
            Get
                ' Created lazily under the Position_Top style name. Move sets it together with the
                ' other three offsets.
                If _Top Is Nothing Then _Top = New CssItems.CssUnit(CssBase.EnuStyleName.Position_Top, Me)
                Return _Top
            End Get
            Set(ByVal Value As CssItems.CssUnit)
                If Not Equals(_Top, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Position_Top)
                    _Top = OnIniUpdate(Value, CssBase.EnuStyleName.Position_Top)
                    OnAfterUpdate(CssBase.EnuStyleName.Position_Top)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for visibility
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att03"), _
        LocalizableNameAtt("_0039_N"), _
        LocalizableDescrAtt("_0039_D")> _
            Public Property Visibility() As CssEnum.Visibility
            Get
                Return _Visibility
            End Get
            Set(ByVal Value As CssEnum.Visibility)
                ' Visibility is written as its own declaration by BuildCss; no other setting in
                ' this class depends on it.
                If Not Equals(_Visibility, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Visibility)
                    _Visibility = Value
                    OnAfterUpdate(CssBase.EnuStyleName.Visibility)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for color
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att04"), _
        LocalizableNameAtt("_0007_N"), _
        LocalizableDescrAtt("_0007_D"), _
        TypeConverter(GetType(TConvCssColor2))> _
            Public Property Color() As CssItems.CssColor
            Get
                ' The property grid edits this through TConvCssColor2, while FromCss fills it with
                ' SetCss on the object returned by the getter.
                If _Color Is Nothing Then _Color = New CssItems.CssColor(CssBase.EnuStyleName.Color, Me)
                Return _Color
            End Get
            Set(ByVal Value As CssItems.CssColor)
                If Not Equals(_Color, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Color)
                    _Color = OnIniUpdate(Value, CssBase.EnuStyleName.Color)
                    OnAfterUpdate(CssBase.EnuStyleName.Color)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for direction
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att04"), _
        LocalizableNameAtt("_0008_N"), _
        LocalizableDescrAtt("_0008_D")> _
            Public Property Direction() As CssEnum.Direction
            Get
                Return _Direction
            End Get
            Set(ByVal Value As CssEnum.Direction)
                If Not Equals(_Direction, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Direction)
                    _Direction = Value
                    OnAfterUpdate(CssBase.EnuStyleName.Direction)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for font
        ''' </summary>
        ''' <remarks></remarks>
        <[ReadOnly](True), _
        LocalizableCatAtt("_Att04"), _
        LocalizableNameAtt("_0009_N"), _
        LocalizableDescrAtt("_0009_D")> _
            Public Property Font() As CssItems.CssFont
            Get
                ' Marked ReadOnly for the grid; its parts (Style, Variante, Weight, Size, Family)
                ' are set one by one by FromCss.
                If _Font Is Nothing Then _Font = New CssItems.CssFont(CssBase.EnuStyleName.Font, Me)
                Return _Font
            End Get
            Set(ByVal Value As CssItems.CssFont)
                If Not Equals(_Font, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Font)
                    _Font = OnIniUpdate(Value, CssBase.EnuStyleName.Font)
                    OnAfterUpdate(CssBase.EnuStyleName.Font)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for letter-spacing
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att04"), _
        LocalizableNameAtt("_0010_N"), _
        LocalizableDescrAtt("_0010_D")> _
            Public Property LetterSpacing() As CssItems.CssUnit
            Get
                ' Created lazily; FromCss passes the "letter-spacing" text to its SetCss.
                If _LetterSpacing Is Nothing Then _LetterSpacing = New CssItems.CssUnit(CssBase.EnuStyleName.LetterSpacing, Me)
                Return _LetterSpacing
            End Get
            Set(ByVal Value As CssItems.CssUnit)
                If Not Equals(_LetterSpacing, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.LetterSpacing)
                    _LetterSpacing = OnIniUpdate(Value, CssBase.EnuStyleName.LetterSpacing)
                    OnAfterUpdate(CssBase.EnuStyleName.LetterSpacing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for line-height
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att04"), _
        LocalizableNameAtt("_0011_N"), _
        LocalizableDescrAtt("_0011_D")> _
        Public Property LineHeight() As CssItems.CssUnit
            Get
                ' BuildCss writes line-height between font-size and font-family, not with the
                ' other unit settings.
                If _LineHeight Is Nothing Then _LineHeight = New CssItems.CssUnit(CssBase.EnuStyleName.LineHeight, Me)
                Return _LineHeight
            End Get
            Set(ByVal Value As CssItems.CssUnit)
                If Not Equals(_LineHeight, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.LineHeight)
                    _LineHeight = OnIniUpdate(Value, CssBase.EnuStyleName.LineHeight)
                    OnAfterUpdate(CssBase.EnuStyleName.LineHeight)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for text-align
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att04"), _
       LocalizableNameAtt("_0012_N"), _
       LocalizableDescrAtt("_0012_D")> _
        Public Property TextAlign() As CssEnum.TextAlign
            Get
                Return _TextAlign
            End Get
            Set(ByVal Value As CssEnum.TextAlign)
                If Not Equals(_TextAlign, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.TextAlign)
                    _TextAlign = Value
                    OnAfterUpdate(CssBase.EnuStyleName.TextAlign)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for vertical-align
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att04"), _
        LocalizableNameAtt("_0013_N"), _
        LocalizableDescrAtt("_0013_D")> _
        Public Property VerticalAlign() As CssEnum.VerticalAlign
            Get
                Return _VerticalAlign
            End Get
            Set(ByVal Value As CssEnum.VerticalAlign)
                If Not Equals(_VerticalAlign, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.VerticalAlign)
                    _VerticalAlign = Value
                    OnAfterUpdate(CssBase.EnuStyleName.VerticalAlign)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for text-decoration
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att04"), _
        LocalizableNameAtt("_0014_N"), _
        LocalizableDescrAtt("_0014_D")> _
        Public Property TextDecoration() As CssEnum.TextDecoration
            Get
                Return _TextDecoration
            End Get
            Set(ByVal Value As CssEnum.TextDecoration)
                If Not Equals(_TextDecoration, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.TextDecoration)
                    _TextDecoration = Value
                    OnAfterUpdate(CssBase.EnuStyleName.TextDecoration)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for text-indent
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att04"), _
        LocalizableNameAtt("_0015_N"), _
        LocalizableDescrAtt("_0015_D")> _
        Public Property TextIndent() As CssItems.CssUnit
            Get
                ' Created lazily; FromCss passes the "text-indent" text to its SetCss.
                If _TextIndent Is Nothing Then _TextIndent = New CssItems.CssUnit(CssBase.EnuStyleName.TextIndent, Me)
                Return _TextIndent
            End Get
            Set(ByVal Value As CssItems.CssUnit)
                If Not Equals(_TextIndent, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.TextIndent)
                    _TextIndent = OnIniUpdate(Value, CssBase.EnuStyleName.TextIndent)
                    OnAfterUpdate(CssBase.EnuStyleName.TextIndent)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for text-transform
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att04"), _
        LocalizableNameAtt("_0016_N"), _
        LocalizableDescrAtt("_0016_D")> _
        Public Property TextTransform() As CssEnum.TextTransform
            Get
                Return _TextTransform
            End Get
            Set(ByVal Value As CssEnum.TextTransform)
                If Not Equals(_TextTransform, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.TextTransform)
                    _TextTransform = Value
                    OnAfterUpdate(CssBase.EnuStyleName.TextTransform)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for white-space
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att04"), _
        LocalizableNameAtt("_0017_N"), _
        LocalizableDescrAtt("_0017_D")> _
        Public Property WhiteSpace() As CssEnum.WhiteSpace
            Get
                Return _WhiteSpace
            End Get
            Set(ByVal Value As CssEnum.WhiteSpace)
                If Not Equals(_WhiteSpace, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.WhiteSpace)
                    _WhiteSpace = Value
                    OnAfterUpdate(CssBase.EnuStyleName.WhiteSpace)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for word-spacing
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att04"), _
        LocalizableNameAtt("_0018_N"), _
        LocalizableDescrAtt("_0018_D")> _
            Public Property WordSpacing() As CssItems.CssUnit
            Get
                ' Created lazily; FromCss passes the "word-spacing" text to its SetCss.
                If _WordSpacing Is Nothing Then _WordSpacing = New CssItems.CssUnit(CssBase.EnuStyleName.WordSpacing, Me)
                Return _WordSpacing
            End Get
            Set(ByVal Value As CssItems.CssUnit)
                If Not Equals(_WordSpacing, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.WordSpacing)
                    _WordSpacing = OnIniUpdate(Value, CssBase.EnuStyleName.WordSpacing)
                    OnAfterUpdate(CssBase.EnuStyleName.WordSpacing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for height
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att05"), _
        LocalizableNameAtt("_0019_N"), _
        LocalizableDescrAtt("_0019_D")> _
        Public Property Height() As CssItems.CssUnit
            Get
                ' R_Height and GraphicHeight read this value; ReSize sets it together with Width
                ' under WidthAndHeight.
                If _Height Is Nothing Then _Height = New CssItems.CssUnit(CssBase.EnuStyleName.Height, Me)
                Return _Height
            End Get
            Set(ByVal Value As CssItems.CssUnit)
                If Not Equals(_Height, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Height)
                    _Height = OnIniUpdate(Value, CssBase.EnuStyleName.Height)
                    OnAfterUpdate(CssBase.EnuStyleName.Height)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for maxheight
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att05"), _
        LocalizableNameAtt("_0020_N"), _
        LocalizableDescrAtt("_0020_D")> _
        Public Property MaxHeight() As CssItems.CssUnit
            Get
                If _MaxHeight Is Nothing Then _MaxHeight = New CssItems.CssUnit(CssBase.EnuStyleName.MaxHeight, Me)
                Return _MaxHeight
            End Get
            Set(ByVal Value As CssItems.CssUnit)
                If Not Equals(_MaxHeight, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.MaxHeight)
                    _MaxHeight = OnIniUpdate(Value, CssBase.EnuStyleName.MaxHeight)
                    OnAfterUpdate(CssBase.EnuStyleName.MaxHeight)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for minheight
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att05"), _
        LocalizableNameAtt("_0021_N"), _
        LocalizableDescrAtt("_0021_D")> _
        Public Property MinHeight() As CssItems.CssUnit
            Get
                If _MinHeight Is Nothing Then _MinHeight = New CssItems.CssUnit(CssBase.EnuStyleName.MinHeight, Me)
                Return _MinHeight
            End Get
            Set(ByVal Value As CssItems.CssUnit)
                If Not Equals(_MinHeight, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.MinHeight)
                    _MinHeight = OnIniUpdate(Value, CssBase.EnuStyleName.MinHeight)
                    OnAfterUpdate(CssBase.EnuStyleName.MinHeight)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for width
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att05"), _
        LocalizableNameAtt("_0022_N"), _
        LocalizableDescrAtt("_0022_D")> _
        Public Property Width() As CssItems.CssUnit
            Get
                ' R_Width and GraphicWidth read this value; ReSize sets it together with Height
                ' under WidthAndHeight.
                If _Width Is Nothing Then _Width = New CssItems.CssUnit(CssBase.EnuStyleName.Width, Me)
                Return _Width
            End Get
            Set(ByVal Value As CssItems.CssUnit)
                If Not Equals(_Width, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Width)
                    _Width = OnIniUpdate(Value, CssBase.EnuStyleName.Width)
                    OnAfterUpdate(CssBase.EnuStyleName.Width)
                End If
            End Set
        End Property

        ''' <summary>
        ''' The width that applies to this media: its own value, else the one inherited from the
        ''' parent media or the model (R_Height likewise).
        ''' </summary>
        Friend ReadOnly Property R_Width() As CssItems.CssUnit
            Get
                ' Passing the Width getter ensures the unit object exists before ResolvedUnit
                ' checks it.
                Return ResolvedUnit(Width, NameOf(Width))
            End Get
        End Property

        Friend ReadOnly Property R_Height() As CssItems.CssUnit
            Get
                Return ResolvedUnit(Height, NameOf(Height))
            End Get
        End Property

        ''' <summary>
        ''' For example, when this media's width is empty and an inherited value of 300px is found,
        ''' that inherited unit is returned. When the own width is set, it wins without any lookup.
        ''' </summary>
        Private Function ResolvedUnit(own As CssItems.CssUnit, propertyName As String) As CssItems.CssUnit
            If Not IsEmptyValue(own) Then Return own
            ' propertyName must match the property's name, which NameOf keeps in step on a rename.
            ' Nothing means no inherited value was found.
            Dim inherited As InheritedValue = FindInheritedValue(propertyName)
            If inherited IsNot Nothing Then Return CType(inherited.Value, CssItems.CssUnit)
            ' With nothing inherited, the empty own unit is returned, so callers still receive a
            ' non-Nothing object.
            Return own
        End Function

        ''' <summary>
        ''' Settings for maxwidth
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att05"), _
        LocalizableNameAtt("_0023_N"), _
        LocalizableDescrAtt("_0023_D")> _
         Public Property MaxWidth() As CssItems.CssUnit
            Get
                If _MaxWidth Is Nothing Then _MaxWidth = New CssItems.CssUnit(CssBase.EnuStyleName.MaxWidth, Me)
                Return _MaxWidth
            End Get
            Set(ByVal Value As CssItems.CssUnit)
                If Not Equals(_MaxWidth, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.MaxWidth)
                    _MaxWidth = OnIniUpdate(Value, CssBase.EnuStyleName.MaxWidth)
                    OnAfterUpdate(CssBase.EnuStyleName.MaxWidth)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for minwidth
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att05"), _
        LocalizableNameAtt("_0024_N"), _
        LocalizableDescrAtt("_0024_D")> _
            Public Property MinWidth() As CssItems.CssUnit
            Get
                If _MinWidth Is Nothing Then _MinWidth = New CssItems.CssUnit(CssBase.EnuStyleName.MinWidth, Me)
                Return _MinWidth
            End Get
            Set(ByVal Value As CssItems.CssUnit)
                If Not Equals(_MinWidth, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.MinWidth)
                    _MinWidth = OnIniUpdate(Value, CssBase.EnuStyleName.MinWidth)
                    OnAfterUpdate(CssBase.EnuStyleName.MinWidth)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for margin
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att06"), _
        LocalizableNameAtt("_0026_N"), _
        LocalizableDescrAtt("_0026_D")> _
        Public Property Margin() As CssItems.CssSpacing
            Get
                ' Margin is parsed from the shorthand "margin" only. Sided forms such as
                ' margin-top have no case in FromCss and end in FreeCode.
                If _Margin Is Nothing Then _Margin = New CssItems.CssSpacing(CssBase.EnuStyleName.Margin, Me)
                Return _Margin
            End Get
            Set(ByVal Value As CssItems.CssSpacing)
                If Not Equals(_Margin, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Margin)
                    _Margin = OnIniUpdate(Value, CssBase.EnuStyleName.Margin)
                    OnAfterUpdate(CssBase.EnuStyleName.Margin)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for padding
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att06"), _
        LocalizableNameAtt("_0027_N"), _
        LocalizableDescrAtt("_0027_D")> _
               Public Property Padding() As CssItems.CssSpacing
            Get
                ' Same as Margin: only the "padding" shorthand is parsed into this object.
                If _Padding Is Nothing Then _Padding = New CssItems.CssSpacing(CssBase.EnuStyleName.Padding, Me)
                Return _Padding
            End Get
            Set(ByVal Value As CssItems.CssSpacing)
                If Not Equals(_Padding, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Padding)
                    _Padding = OnIniUpdate(Value, CssBase.EnuStyleName.Padding)
                    OnAfterUpdate(CssBase.EnuStyleName.Padding)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for opacity
        ''' </summary>
        ''' <remarks></remarks>
        <LocalizableCatAtt("_Att07"), _
        LocalizableNameAtt("_0025_N"), _
        LocalizableDescrAtt("_0025_D")> _
        Public Property Opacity() As Integer
            Get
                ' A stored 0 (the field default, and what Dispose leaves) is read as 100 and
                ' written back, so the getter never yields 0.
                If _Opacity = 0 Then _Opacity = 100
                Return _Opacity
            End Get
            Set(ByVal Value As Integer)
                ' Out-of-range input becomes fully opaque: 0, -5 and 150 all become 100, while 37
                ' stays 37.
                If Value <= 0 Or Value > 100 Then Value = 100
                If Not Equals(_Opacity, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Opacity)
                    _Opacity = Value
                    OnAfterUpdate(CssBase.EnuStyleName.Opacity)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for box-shadow
        ''' </summary>
        <[ReadOnly](True), _
        LocalizableCatAtt("_Att02"), _
        LocalizableNameAtt("_0112_N"), _
        LocalizableDescrAtt("_0112_D")> _
        Public Property BoxShadow() As CssItems.CssBoxShadow
            Get
                ' Marked ReadOnly for the grid; its content comes through its own object, for
                ' example from SetCss in FromCss.
                If _BoxShadow Is Nothing Then _BoxShadow = New CssItems.CssBoxShadow(CssBase.EnuStyleName.BoxShadow, Me)
                Return _BoxShadow
            End Get
            Set(ByVal Value As CssItems.CssBoxShadow)
                If Not Equals(_BoxShadow, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.BoxShadow)
                    _BoxShadow = OnIniUpdate(Value, CssBase.EnuStyleName.BoxShadow)
                    OnAfterUpdate(CssBase.EnuStyleName.BoxShadow)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for text-shadow
        ''' </summary>
        <[ReadOnly](True), _
        LocalizableCatAtt("_Att04"), _
        LocalizableNameAtt("_0113_N"), _
        LocalizableDescrAtt("_0113_D")> _
        Public Property TextShadow() As CssItems.CssTextShadow
            Get
                If _TextShadow Is Nothing Then _TextShadow = New CssItems.CssTextShadow(CssBase.EnuStyleName.TextShadow, Me)
                Return _TextShadow
            End Get
            Set(ByVal Value As CssItems.CssTextShadow)
                If Not Equals(_TextShadow, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.TextShadow)
                    _TextShadow = OnIniUpdate(Value, CssBase.EnuStyleName.TextShadow)
                    OnAfterUpdate(CssBase.EnuStyleName.TextShadow)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for border-radius
        ''' </summary>
        <[ReadOnly](True), _
        LocalizableCatAtt("_Att02"), _
        LocalizableNameAtt("_0118_N"), _
        LocalizableDescrAtt("_0118_D")> _
        Public Property BorderRadius() As CssItems.CssBorderRadius
            Get
                ' Created lazily; FromCss passes the whole "border-radius" value to its SetCss.
                If _BorderRadius Is Nothing Then _BorderRadius = New CssItems.CssBorderRadius(CssBase.EnuStyleName.BorderRadius, Me)
                Return _BorderRadius
            End Get
            Set(ByVal Value As CssItems.CssBorderRadius)
                If Not Equals(_BorderRadius, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.BorderRadius)
                    _BorderRadius = OnIniUpdate(Value, CssBase.EnuStyleName.BorderRadius)
                    OnAfterUpdate(CssBase.EnuStyleName.BorderRadius)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for the rotation (transform: rotate)
        ''' </summary>
        <[ReadOnly](True), _
        LocalizableCatAtt("_Att03"), _
        LocalizableNameAtt("_0120_N"), _
        LocalizableDescrAtt("_0120_D")> _
        Public Property Rotation() As CssItems.CssRotation
            Get
                ' Filled from the CSS "transform" declaration, so any transform text read by
                ' FromCss goes to this object.
                If _Rotation Is Nothing Then _Rotation = New CssItems.CssRotation(CssBase.EnuStyleName.Rotation, Me)
                Return _Rotation
            End Get
            Set(ByVal Value As CssItems.CssRotation)
                If Not Equals(_Rotation, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.Rotation)
                    _Rotation = OnIniUpdate(Value, CssBase.EnuStyleName.Rotation)
                    OnAfterUpdate(CssBase.EnuStyleName.Rotation)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settings for border-collapse
        ''' </summary>
        <LocalizableCatAtt("_Att02"), _
        LocalizableNameAtt("_0122_N"), _
        LocalizableDescrAtt("_0122_D")> _
        Public Property BorderCollapse() As CssEnum.BorderCollapse
            Get
                Return _BorderCollapse
            End Get
            Set(ByVal Value As CssEnum.BorderCollapse)
                If Not Equals(_BorderCollapse, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.BorderCollapse)
                    _BorderCollapse = Value
                    OnAfterUpdate(CssBase.EnuStyleName.BorderCollapse)
                End If
            End Set
        End Property

        ''' <summary>
        ''' True writes box-sizing:border-box, so padding and border are counted in the width and
        ''' height. False writes nothing.
        ''' </summary>
        <LocalizableCatAtt("_Att03"), _
        LocalizableNameAtt("_0124_N"), _
        LocalizableDescrAtt("_0124_D")> _
        Public Property BoxSizing() As Boolean
            Get
                Return _BoxSizing
            End Get
            Set(ByVal Value As Boolean)
                ' Equals on the boxed Booleans; only an actual change from True to False or back
                ' raises updates.
                If Not Equals(_BoxSizing, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.BoxSizing)
                    _BoxSizing = Value
                    OnAfterUpdate(CssBase.EnuStyleName.BoxSizing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Declarations the other properties do not cover, as "name:value;" text. They are written
        ''' after all other declarations.
        ''' </summary>
        <LocalizableCatAtt("_Att07"), _
        LocalizableNameAtt("_0151_N"), _
        LocalizableDescrAtt("_0151_D")> _
        Public Property FreeCode() As String
            Get
                Return _FreeCode
            End Get
            Set(ByVal Value As String)
                ' String.Equals treats Nothing and "" as different, so replacing Nothing with ""
                ' still raises both update calls.
                If Not String.Equals(_FreeCode, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.FreeCode)
                    _FreeCode = Value
                    OnAfterUpdate(CssBase.EnuStyleName.FreeCode)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Declarations of the :before pseudo-element of this zone and state.
        ''' </summary>
        <LocalizableCatAtt("_Att07"), _
        LocalizableNameAtt("_0152_N"), _
        LocalizableDescrAtt("_0152_D")> _
        Public Property FreeCodeBefore() As String
            Get
                Return _FreeCodeBefore
            End Get
            Set(ByVal Value As String)
                ' FromCss stores the unescaped text here, and ToCssBefore returns it trimmed.
                If Not String.Equals(_FreeCodeBefore, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.FreeCodeBefore)
                    _FreeCodeBefore = Value
                    OnAfterUpdate(CssBase.EnuStyleName.FreeCodeBefore)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Declarations of the :after pseudo-element of this zone and state.
        ''' </summary>
        <LocalizableCatAtt("_Att07"), _
        LocalizableNameAtt("_0153_N"), _
        LocalizableDescrAtt("_0153_D")> _
        Public Property FreeCodeAfter() As String
            Get
                Return _FreeCodeAfter
            End Get
            Set(ByVal Value As String)
                ' Same handling as FreeCodeBefore, for the :after block.
                If Not String.Equals(_FreeCodeAfter, Value) Then
                    OnBeforeUpdate(CssBase.EnuStyleName.FreeCodeAfter)
                    _FreeCodeAfter = Value
                    OnAfterUpdate(CssBase.EnuStyleName.FreeCodeAfter)
                End If
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Element settings that leave the styles as they are (Nomodif) or force a value.
        ''' </summary>
        Public Enum EnuIgnoreYesNo As Short
            ''' <summary>
            ''' Nomodif is 0, the default value of a Short field, so an unset setting of this type
            ''' leaves styles unchanged.
            ''' </summary>
            Nomodif = 0
            Yes = 1
            No = 2
        End Enum

        ''' <summary>
        ''' Same convention as EnuIgnoreYesNo, without the No member.
        ''' </summary>
        Public Enum EnuDefaultYes As Short
            Nomodif = 0
            Yes = 1
        End Enum

#Region " Constructor "
        Public Sub New()
            ' A new instance counts as changed, so the first ToCss builds the text instead of
            ' returning the empty cache.
            _IsUpdated = True
        End Sub

        ''' <summary>
        ''' Styles of a zone for one media query and state: empty values are looked up in the
        ''' parent styles and the model (CssBase).
        ''' </summary>
        Friend Sub New(ByVal stylesZone As StylesZone, ByVal mediaKey As String, ByVal state As StylesZone.EnuStyleState)
            ' Chains to New() so the change flag is raised before the zone, media key and state
            ' are set on the CssBase members.
            Me.New()
            ParentStylesZone = stylesZone
            Me.MediaKey = mediaKey
            StyleState = state
        End Sub

        Friend Sub New(ByVal stylesZone As StylesZone, ByVal mediaKey As String, ByVal state As StylesZone.EnuStyleState, ByVal css As String)
            Me.New(stylesZone, mediaKey, state)
            ' Parsing runs with LockUpdateEvents True, and the flag is set back to False once
            ' FromCss returns.
            LockUpdateEvents = True
            Me.FromCss(css)
            LockUpdateEvents = False
        End Sub

        ''' <summary>
        ''' Any exception raised while parsing, such as from the colour converter, propagates out of
        ''' this constructor.
        ''' </summary>
        Public Sub New(ByVal Css As String)
            ' Sets the flag itself instead of chaining to New(). No zone, media key or state is
            ' assigned, so those keep their CssBase defaults.
            _IsUpdated = True

            Me.FromCss(Css)
        End Sub

#End Region

#Region " Functions "

        ''' <summary>
        ''' Disposes the item objects listed below that exist, then resets the fields. Any property
        ''' read afterwards creates fresh items through its getter.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose

            ' Class Object
            If _Background IsNot Nothing Then _Background.Dispose()
            If _Left IsNot Nothing Then _Left.Dispose()
            If _Top IsNot Nothing Then _Top.Dispose()
            If _Width IsNot Nothing Then _Width.Dispose()
            If _Height IsNot Nothing Then _Height.Dispose()
            If _Border IsNot Nothing Then _Border.Dispose()
            If _BorderTop IsNot Nothing Then _BorderTop.Dispose()
            If _BorderLeft IsNot Nothing Then _BorderLeft.Dispose()
            If _BorderRight IsNot Nothing Then _BorderRight.Dispose()
            If _BorderBottom IsNot Nothing Then _BorderBottom.Dispose()
            If _Bottom IsNot Nothing Then _Bottom.Dispose()
            If _LetterSpacing IsNot Nothing Then _LetterSpacing.Dispose()
            If _LineHeight IsNot Nothing Then _LineHeight.Dispose()
            If _MaxHeight IsNot Nothing Then _MaxHeight.Dispose()
            If _MaxWidth IsNot Nothing Then _MaxWidth.Dispose()
            If _MinHeight IsNot Nothing Then _MinHeight.Dispose()
            If _MinWidth IsNot Nothing Then _MinWidth.Dispose()
            If _TextIndent IsNot Nothing Then _TextIndent.Dispose()
            If _WordSpacing IsNot Nothing Then _WordSpacing.Dispose()
            If _Color IsNot Nothing Then _Color.Dispose()
            If _BoxShadow IsNot Nothing Then _BoxShadow.Dispose()
            If _TextShadow IsNot Nothing Then _TextShadow.Dispose()
            If _BorderRadius IsNot Nothing Then _BorderRadius.Dispose()
            If _Rotation IsNot Nothing Then _Rotation.Dispose()
            ' Values
            _Background = Nothing
            _Left = Nothing
            _Top = Nothing
            _Width = Nothing
            _Height = Nothing
            _Border = Nothing
            _BorderTop = Nothing
            _BorderLeft = Nothing
            _BorderRight = Nothing
            _BorderBottom = Nothing
            _Bottom = Nothing
            ' Enum settings return to their novalue member instead of being released.
            _Clear = CssEnum.Clear.novalue
            _Color = Nothing
            _Cursor = CssEnum.Cursor.novalue
            _Direction = CssEnum.Direction.novalue
            _Display = CssEnum.Display.novalue
            _Float = CssEnum.Float.novalue
            _LetterSpacing = Nothing
            _LineHeight = Nothing
            _Margin = Nothing
            _Padding = Nothing
            _MaxHeight = Nothing
            _MaxWidth = Nothing
            _MinHeight = Nothing
            _MinWidth = Nothing
            ' Nothing on an Integer is 0, which the Opacity getter reads as 100.
            _Opacity = Nothing
            _Overflow = CssEnum.Overflow.novalue
            _OverflowX = CssEnum.Overflow.novalue
            _OverflowY = CssEnum.Overflow.novalue
            _TextAlign = CssEnum.TextAlign.novalue
            _TextDecoration = CssEnum.TextDecoration.novalue
            _TextIndent = Nothing
            _TextTransform = CssEnum.TextTransform.novalue
            _VerticalAlign = CssEnum.VerticalAlign.novalue
            _Visibility = CssEnum.Visibility.novalue
            _WhiteSpace = CssEnum.WhiteSpace.novalue
            _WordSpacing = Nothing
            ' Position goes back to relative, not to a novalue member like the other enums.
            _PositionType = CssEnum.PositionMode.relative
            _BoxShadow = Nothing
            _TextShadow = Nothing
            _BorderRadius = Nothing
            _Rotation = Nothing
            _BorderCollapse = CssEnum.BorderCollapse.novalue
            _BoxSizing = False
            _FreeCode = Nothing
            _FreeCodeBefore = Nothing
            _FreeCodeAfter = Nothing
        End Sub

        ''' <summary>
        ''' Reads a "name: value; name: value" list into the properties. Names are matched without
        ''' regard to case, and declarations no property covers are kept in FreeCode. When a name
        ''' appears twice, the later one is applied last.
        ''' </summary>
        Private Sub FromCss(ByVal Css As String)
            ' Nothing or "" leaves every setting as it is.
            If String.IsNullOrEmpty(Css) Then Exit Sub

            ' Ein Quellhtml kann http: enthalten, was nicht fälschlicherweise an den CssString weiter gegeben werden soll!
            Css = Css.Replace(":/", "!/")

            ' Collects the declarations that no case handles, for FreeCode.
            Dim freeCode As New System.Text.StringBuilder

            ' Every semicolon ends a declaration, so a value that itself contains one is cut at
            ' it. The empty piece after a final ";" is dropped by the length check below.
            Dim StyleParts() As String = Css.Split(";"c)
            For Each Part As String In StyleParts
                ' Splitting on every colon means known properties receive only PropertyValue(1),
                ' the text up to a second colon. Only the Else branch joins all pieces back
                ' together.
                Dim PropertyValue() As String = Part.Split(":"c)
                ' Pieces without a colon, such as blank text between two semicolons, are ignored.
                If PropertyValue.Length >= 2 Then
                    ' A declaration with nothing before or after the first colon, such as
                    ' "color:", is skipped.
                    If String.IsNullOrEmpty(PropertyValue(0)) Or String.IsNullOrEmpty(PropertyValue(1)) Then Continue For
                    Dim PropertyName As String = PropertyValue(0).Trim()
                    Dim Value As String = PropertyValue(1).Trim()

                    ' Lowercasing makes "Color", "COLOR" and "color" hit the same case.
                    Select Case PropertyName.ToLower
                        ' Enum settings go through their setters, so each change raises
                        ' OnBeforeUpdate and OnAfterUpdate. Unknown text becomes whatever the
                        ' converter returns.
                        Case "position" : Me.PositionType = CssItems.CssEnumConverter.PositionTypeFromCss(Value)
                        ' Object settings are filled with SetCss on the getter's object, so the
                        ' property setter and its update calls are not used here.
                        Case "left" : Me.Left.SetCss(Value)
                        Case "top" : Me.Top.SetCss(Value)
                        Case "width" : Me.Width.SetCss(Value)
                        Case "height" : Me.Height.SetCss(Value)
                        ' The colour converter accepts "#rrggbb", "#rgb", rgb()/rgba() and known
                        ' color names. Other text can make it throw, and that is not caught here.
                        Case "background-color" : Me.Background.Color.SetCss(Value)
                        ' Background parts are set on the lazily created Background object, not
                        ' through the Background setter.
                        Case "background-repeat" : Me.Background.Repeat = CssItems.CssEnumConverter.RepeatFromCss(Value)
                        Case "background-position" : Me.Background.Position.SetCss(Value)
                        Case "background-attachment" : Me.Background.Attachment = CssItems.CssEnumConverter.AttachmentFromCss(Value)
                        Case "border" : Me.Border.SetCss(Value)
                        Case "border-bottom" : Me.BorderBottom.SetCss(Value)
                        Case "border-top" : Me.BorderTop.SetCss(Value)
                        Case "border-left" : Me.BorderLeft.SetCss(Value)
                        Case "border-right" : Me.BorderRight.SetCss(Value)
                        Case "bottom" : Me.Bottom.SetCss(Value)
                        Case "right" : Me.Right.SetCss(Value)
                        Case "clear" : Me.Clear = CssItems.CssEnumConverter.ClearFromCss(Value)
                        Case "color" : Me.Color.SetCss(Value)
                        Case "cursor" : Me.Cursor = CssItems.CssEnumConverter.CursorFromCss(Value)
                        Case "direction" : Me.Direction = CssItems.CssEnumConverter.DirectionFromCss(Value)
                        Case "display" : Me.Display = CssItems.CssEnumConverter.DisplayFromCss(Value)
                        Case "float" : Me.Float = CssItems.CssEnumConverter.FloatFromCss(Value)
                        ' The font is filled part by part; there is no case for the "font"
                        ' shorthand, which therefore ends in FreeCode.
                        Case "font-style" : Me.Font.Style = CssItems.CssEnumConverter.FontStyleFromCss(Value)
                        Case "font-variant" : Me.Font.Variante = CssItems.CssEnumConverter.FontVariantFromCss(Value)
                        Case "font-weight" : Me.Font.Weight = CssItems.CssEnumConverter.FontWeightFromCss(Value)
                        Case "font-size" : Me.Font.Size.SetCss(Value)
                        ' The family text is kept exactly as written, including quotes and commas.
                        Case "font-family" : Me.Font.Family = Value
                        Case "letter-spacing" : Me.LetterSpacing.SetCss(Value)
                        Case "line-height" : Me.LineHeight.SetCss(Value)
                        Case "margin" : Me.Margin.SetCss(Value)
                        Case "padding" : Me.Padding.SetCss(Value)
                        Case "max-height" : Me.MaxHeight.SetCss(Value)
                        Case "max-width" : Me.MaxWidth.SetCss(Value)
                        Case "min-height" : Me.MinHeight.SetCss(Value)
                        Case "min-width" : Me.MinWidth.SetCss(Value)
                        ' Writing 0 first resets the setting to 100, because the setter turns 0
                        ' into fully opaque.
                        Case "opacity"
                            Me.Opacity = 0
                            Dim dValue As Decimal = 0
                            Dim culture As Globalization.CultureInfo = Globalization.CultureInfo.CreateSpecificCulture("en-US")
                            ' Only digits and a dot are accepted, with en-US rules. "0,5" or "-1"
                            ' fails to parse and leaves dValue at 0.
                            Decimal.TryParse(Value, Globalization.NumberStyles.AllowDecimalPoint, culture, dValue)
                            ' A failed parse or a value of 0 leaves Opacity at 100 from the reset
                            ' above.
                            If dValue = 0 Then Continue For
                            ' Values up to 1 are fractions and values above 1 are percentages.
                            ' 0.45 becomes 45, 45 stays 45, and 250 stays 250, which the setter
                            ' then turns into 100.
                            If dValue <= 1 Then dValue = dValue * 100
                            ' Convert.ToInt32 on a Decimal rounds halves to even: 0.125 gives
                            ' 12.5, which becomes 12.
                            Me.Opacity = Convert.ToInt32(dValue)

                        Case "overflow" : Me.Overflow = CssItems.CssEnumConverter.OverflowFromCss(Value)
                        Case "overflow-x" : Me.OverflowX = CssItems.CssEnumConverter.OverflowFromCss(Value)
                        Case "overflow-y" : Me.OverflowY = CssItems.CssEnumConverter.OverflowFromCss(Value)
                        Case "text-align" : Me.TextAlign = CssItems.CssEnumConverter.TextAlignFromCss(Value)
                        Case "text-decoration" : Me.TextDecoration = CssItems.CssEnumConverter.TextDecorationFromCss(Value)
                        Case "text-indent" : Me.TextIndent.SetCss(Value)
                        Case "text-transform" : Me.TextTransform = CssItems.CssEnumConverter.TextTransformFromCss(Value)
                        Case "vertical-align" : Me.VerticalAlign = CssItems.CssEnumConverter.VerticalAlignFromCss(Value)
                        Case "visibility" : Me.Visibility = CssItems.CssEnumConverter.VisibilityFromCss(Value)
                        Case "white-space" : Me.WhiteSpace = CssItems.CssEnumConverter.WhiteSpaceFromCss(Value)
                        Case "word-spacing" : Me.WordSpacing.SetCss(Value)
                        Case "background-size" : Me.Background.Size.SetCss(Value)
                        Case "box-shadow" : Me.BoxShadow.SetCss(Value)
                        Case "text-shadow" : Me.TextShadow.SetCss(Value)
                        Case "border-radius" : Me.BorderRadius.SetCss(Value)
                        Case "transform" : Me.Rotation.SetCss(Value)
                        Case "border-collapse" : Me.BorderCollapse = CssItems.CssEnumConverter.BorderCollapseFromCss(Value)
                        ' Any value other than border-box, in any letter case, sets False.
                        Case "box-sizing" : Me.BoxSizing = String.Equals(Value, "border-box", StringComparison.OrdinalIgnoreCase)
                        ' The pseudo-element blocks are kept escaped by ToCssSerialization.
                        Case FreeCodeBeforeName : Me.FreeCodeBefore = Uri.UnescapeDataString(Value)
                        ' UnescapeDataString reverses the escaping done by ToCssSerialization,
                        ' giving back the block's own colons and semicolons.
                        Case FreeCodeAfterName : Me.FreeCodeAfter = Uri.UnescapeDataString(Value)
                        ' The picture is a link of its own and filter only repeats the opacity.
                        Case "background-image", "filter"
                        Case Else
                            ' Any other declaration is kept as free code, with the "://" that was
                            ' masked above given back.
                            freeCode.Append(PropertyName & ":" & String.Join(":", PropertyValue, 1, PropertyValue.Length - 1).Trim().Replace("!/", ":/") & ";")

                    End Select
                End If
            Next Part
            ' FreeCode is replaced only when unknown declarations were found; otherwise any
            ' earlier FreeCode stays.
            If freeCode.Length > 0 Then Me.FreeCode = freeCode.ToString
        End Sub

        ''' <summary>
        ''' Names under which ToCssSerialization keeps the :before and :after blocks.
        ''' </summary>
        Private Const FreeCodeBeforeName As String = "free-code-before"
        ''' <summary>
        ''' Lowercase, because FromCss compares the lowercased declaration name with these
        ''' constants.
        ''' </summary>
        Private Const FreeCodeAfterName As String = "free-code-after"

        ''' <summary>
        ''' Builds the CSS used for the page. The background image is resolved against that page,
        ''' and the other declarations come from the cached BuildCss text.
        ''' </summary>
        Public Function ToCss(ByVal Page As Page) As String
            Dim BackImage As String = String.Empty
            ' The image is resolved on every call, even when the cache is returned, because its
            ' text depends on the page passed in.
            BackImage = Me.Background.ImageLink.ToCss(Page)

            ' Returns the cache only when nothing has changed since the last build and the
            ' resolved image text is the same as last time.
            If IsUpdated = False And String.Equals(_OldBackImage, BackImage) Then Return _ToCssCache

            ' Cleanse
            Me._ToCssCache = BuildCss(BackImage)
            ' The flag is cleared only after the new text is stored, so a later call returns
            ' exactly this build.
            Me.IsUpdated = False
            ' Remembering the image text lets the next call detect a different page resolving to a
            ' different image.
            Me._OldBackImage = BackImage
            Return Me._ToCssCache

        End Function

        ''' <summary>
        ''' The declarations as they are saved: everything but the background picture, which is
        ''' kept as a link of its own, and the :before and :after blocks as escaped values that
        ''' FromCss reads back.
        ''' </summary>
        Friend Function ToCssSerialization() As String
            ' Builds without the image and does not touch the cache or the change flag, so saving
            ' does not affect what ToCss returns.
            Dim Value As New System.Text.StringBuilder(BuildCss(String.Empty))
            ' Escaping turns the block's colons and semicolons into %3A and %3B, so FromCss reads
            ' the whole block back as the value of one declaration.
            If Not String.IsNullOrEmpty(FreeCodeBefore) Then Value.Append(FreeCodeBeforeName & ":" & Uri.EscapeDataString(FreeCodeBefore) & ";")
            ' Same as the :before block, under the after name.
            If Not String.IsNullOrEmpty(FreeCodeAfter) Then Value.Append(FreeCodeAfterName & ":" & Uri.EscapeDataString(FreeCodeAfter) & ";")
            Return Value.ToString
        End Function

        ''' <summary>
        ''' Declarations of the :before pseudo-element; empty when there are none.
        ''' </summary>
        Friend Function ToCssBefore() As String
            ' Nothing and "" both give an empty string.
            If String.IsNullOrEmpty(FreeCodeBefore) Then Return String.Empty
            Return FreeCodeBefore.Trim
        End Function

        ''' <summary>
        ''' Declarations of the :after pseudo-element; empty when there are none.
        ''' </summary>
        Friend Function ToCssAfter() As String
            ' Nothing and "" both give an empty string.
            If String.IsNullOrEmpty(FreeCodeAfter) Then Return String.Empty
            Return FreeCodeAfter.Trim
        End Function

        ''' <summary>
        ''' Empty when nothing would be saved and there is no background picture.
        ''' </summary>
        Friend Function IsEmpty() As Boolean
            ' Builds the full saved text on each call, and reading Background creates that object
            ' if it is missing.
            Return String.IsNullOrEmpty(ToCssSerialization()) AndAlso Background.ImageLink.IsEmpty()
        End Function

        ''' <summary>
        ''' The CSS as an RTF fragment with one line per declaration, in the layout of
        ''' StylesLinks.ToCssRtf. With disableLink False, each value is a HYPERLINK field whose target
        ''' is selectorId ("media|zone|state") and the name of the property that holds it, which the
        ''' CSS source view opens in the styles editor.
        ''' </summary>
        Friend Function ToCssRtf(ByVal page As Page, ByVal selectorId As String, Optional ByVal disableLink As Boolean = False) As String
            Dim res As New System.Text.StringBuilder
            ' Uses the page's ToCss output, so the cache rules of ToCss apply, and the image
            ' declaration is included.
            For Each cssProperty As String In ToCss(page).Split(";"c)
                Dim separator As Integer = cssProperty.IndexOf(":"c)
                ' IndexOf gives -1 for a piece without a colon (such as the empty text after the
                ' last ";") and 0 for a piece starting with one. Both are skipped.
                If separator <= 0 Then Continue For
                Dim cssName As String = cssProperty.Substring(0, separator)
                Dim cssValue As String = cssProperty.Substring(separator + 1)
                ' The \cf numbers index a colour table set up by the surrounding RTF.
                res.Append("\line\tab\cf1 " & cssName & "\cf0 : ")
                If disableLink Then
                    res.Append("\cf4 " & cssValue)
                Else
                    ' For example, with selectorId "all|header|hover" and cssName
                    ' "background-color", the link target is "all|header|hover|Background.Color"
                    ' and the shown text is the underlined value.
                    res.Append("{\field{\*\fldinst HYPERLINK """ & selectorId & "|" & GetPropertyNameByCssName(cssName) & """}{\fldrslt{\ul\cf2 " & cssValue & "}}}")
                End If
                res.Append(";")
            Next
            Return res.ToString
        End Function

        ''' <summary>
        ''' The property (as the property grid names it, e.g. "Background.Color") that writes a
        ''' CSS declaration. Declarations of no property belong to FreeCode.
        ''' </summary>
        Public Shared Function GetPropertyNameByCssName(ByVal cssName As String) As String
            ' Shared, so it can be used without an instance. The name is trimmed and lowercased
            ' before matching.
            Select Case cssName.Trim.ToLower
                Case "display" : Return "Display"
                Case "position" : Return "PositionType"
                Case "left" : Return "Left"
                Case "top" : Return "Top"
                Case "bottom" : Return "Bottom"
                Case "right" : Return "Right"
                Case "width" : Return "Width"
                Case "height" : Return "Height"
                ' Listed here although FromCss drops background-image, because ToCss writes it and
                ' the RTF view links it to the image setting.
                Case "background-image" : Return "Background.ImageLink"
                Case "background-color" : Return "Background.Color"
                Case "background-repeat" : Return "Background.Repeat"
                Case "background-position" : Return "Background.Position"
                Case "background-attachment" : Return "Background.Attachment"
                Case "background-size" : Return "Background.Size"
                Case "border" : Return "Border"
                Case "border-bottom" : Return "BorderBottom"
                Case "border-top" : Return "BorderTop"
                Case "border-left" : Return "BorderLeft"
                Case "border-right" : Return "BorderRight"
                Case "clear" : Return "Clear"
                Case "color" : Return "Color"
                Case "cursor" : Return "Cursor"
                Case "direction" : Return "Direction"
                Case "float" : Return "Float"
                Case "font-style" : Return "Font.Style"
                Case "font-variant" : Return "Font.Variante"
                Case "font-weight" : Return "Font.Weight"
                Case "font-size" : Return "Font.Size"
                Case "font-family" : Return "Font.Family"
                Case "line-height" : Return "LineHeight"
                Case "letter-spacing" : Return "LetterSpacing"
                Case "margin" : Return "Margin"
                Case "padding" : Return "Padding"
                Case "max-height" : Return "MaxHeight"
                Case "max-width" : Return "MaxWidth"
                Case "min-height" : Return "MinHeight"
                Case "min-width" : Return "MinWidth"
                ' Both map to Opacity because BuildCss writes both declarations from that one
                ' value.
                Case "opacity", "filter" : Return "Opacity"
                Case "overflow" : Return "Overflow"
                Case "overflow-x" : Return "OverflowX"
                Case "overflow-y" : Return "OverflowY"
                Case "text-align" : Return "TextAlign"
                Case "text-decoration" : Return "TextDecoration"
                Case "text-indent" : Return "TextIndent"
                Case "text-transform" : Return "TextTransform"
                Case "vertical-align" : Return "VerticalAlign"
                Case "visibility" : Return "Visibility"
                Case "white-space" : Return "WhiteSpace"
                Case "word-spacing" : Return "WordSpacing"
                Case "box-shadow" : Return "BoxShadow"
                Case "text-shadow" : Return "TextShadow"
                Case "border-radius" : Return "BorderRadius"
                Case "transform" : Return "Rotation"
                Case "border-collapse" : Return "BorderCollapse"
                Case "box-sizing" : Return "BoxSizing"
                ' Any unlisted name, including the free-code-before and free-code-after names,
                ' links to FreeCode.
                Case Else : Return "FreeCode"
            End Select
        End Function

        ''' <summary>
        ''' Sets the four offsets as one change (LeftAndTop), as the editor reports a move. An
        ''' empty value clears that offset.
        ''' </summary>
        Friend Sub Move(ByVal left As String, ByVal top As String, ByVal right As String, ByVal bottom As String)
            ' The offsets are set through SetCss on their objects between one pair of update
            ' calls, so the whole move is reported as a single LeftAndTop change.
            OnBeforeUpdate(CssBase.EnuStyleName.LeftAndTop)
            Me.Left.SetCss(left)
            Me.Top.SetCss(top)
            Me.Right.SetCss(right)
            Me.Bottom.SetCss(bottom)
            OnAfterUpdate(CssBase.EnuStyleName.LeftAndTop)
        End Sub

        ''' <summary>
        ''' Sets width and height as one change (WidthAndHeight), as the editor reports a resize.
        ''' </summary>
        Friend Sub ReSize(ByVal width As String, ByVal height As String)
            ' Same approach as Move, for the two size values, under WidthAndHeight.
            OnBeforeUpdate(CssBase.EnuStyleName.WidthAndHeight)
            Me.Width.SetCss(width)
            Me.Height.SetCss(height)
            OnAfterUpdate(CssBase.EnuStyleName.WidthAndHeight)
        End Sub

        ''' <summary>
        ''' The width in pixels. A width in another unit is converted with the sizes the editor
        ''' measured for the element; with useMeasured True, the measured width is taken when the
        ''' width cannot be converted (auto, or not measured yet gives 0).
        ''' </summary>
        Friend Function GraphicWidth(ByVal element As Elements.ElementBase, Optional ByVal useMeasured As Boolean = False) As Integer
            ' Starts at 0, which is what is returned when conversion fails and no measured value
            ' is taken.
            Dim value As Integer = 0
            ' TryGetNumberPx is tried first; the measured size is used only when conversion fails,
            ' useMeasured is True and an element is given.
            If Not Width.TryGetNumberPx(value, element) AndAlso useMeasured AndAlso element IsNot Nothing Then
                ' Math.Round rounds halves to even, so a measured 12.5 becomes 12 and 13.5 becomes
                ' 14.
                value = CInt(Math.Round(element.JSValsAndUnits("width", 0)))
            End If
            Return value
        End Function

        ''' <summary>
        ''' The height in pixels, as GraphicWidth does for the width.
        ''' </summary>
        Friend Function GraphicHeight(ByVal element As Elements.ElementBase, Optional ByVal useMeasured As Boolean = False) As Integer
            ' Starts at 0, as in GraphicWidth.
            Dim value As Integer = 0
            ' Same order of checks as GraphicWidth, against the Height setting.
            If Not Height.TryGetNumberPx(value, element) AndAlso useMeasured AndAlso element IsNot Nothing Then
                value = CInt(Math.Round(element.JSValsAndUnits("height", 0)))
            End If
            Return value
        End Function

        ''' <summary>
        ''' Writes each declaration through ConcatCSSValue in a fixed order. BackImage is the
        ''' already resolved image text, or empty in the saved form.
        ''' </summary>
        Private Function BuildCss(ByVal BackImage As String) As String
            Dim Value As New System.Text.StringBuilder

            ' Add Display Style
            Value.Append(StylesUtils.ConcatCSSValue("display:", CssEnumConverter.DisplayToCss(Me.Display), ";"))

            ' Add PositionStyle
            Value.Append(StylesUtils.ConcatCSSValue("position:", CssEnumConverter.PositionTypeToCss(Me.PositionType), ";"))

            ' Add Selectorbuilder Styles
            Value.Append(StylesUtils.ConcatCSSValue("left:", Left.ToCss(), ";"))
            ' Each unit's ToCss gives its CSS text; ConcatCSSValue joins it with the name and the
            ' ";".
            Value.Append(StylesUtils.ConcatCSSValue("top:", Top.ToCss(), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("bottom:", Bottom.ToCss(), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("right:", Right.ToCss(), ";"))
            ' The own Width of this media is written, not R_Width, so inherited values do not
            ' appear in this text.
            Value.Append(StylesUtils.ConcatCSSValue("width:", Width.ToCss(), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("height:", Height.ToCss(), ";"))

            ' Add Background Styles
            Value.Append(StylesUtils.ConcatCSSValue("background-image:", BackImage, ";"))
            ' An unset background colour renders as an empty string.
            Value.Append(StylesUtils.ConcatCSSValue("background-color:", Me.Background.Color.ToCss(), ";"))
            ' Reading Background through its getter creates the object, so the background parts
            ' always have an object to read.
            Value.Append(StylesUtils.ConcatCSSValue("background-repeat:", CssEnumConverter.RepeatToCss(Me.Background.Repeat), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("background-position:", Me.Background.Position.ToCss(), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("background-attachment:", CssEnumConverter.AttachmentToCss(Me.Background.Attachment), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("background-size:", Me.Background.Size.ToCss(), ";"))

            ' Add Border Styles
            Value.Append(StylesUtils.ConcatCSSValue("border:", Me.Border.ToCss(), ";"))
            ' The side declarations follow the border shorthand, so in the browser a set side
            ' overrides that side of the shorthand.
            Value.Append(StylesUtils.ConcatCSSValue("border-bottom:", Me.BorderBottom.ToCss(), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("border-top:", Me.BorderTop.ToCss(), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("border-left:", Me.BorderLeft.ToCss(), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("border-right:", Me.BorderRight.ToCss(), ";"))

            ' Add Display Styles
            Value.Append(StylesUtils.ConcatCSSValue("clear:", CssEnumConverter.ClearToCss(Me.Clear), ";"))

            ' Add Font Styles
            Value.Append(StylesUtils.ConcatCSSValue("color:", Me.Color.ToCss(), ";"))
            ' Cursor, direction and float sit in the font group but are plain enum settings.
            Value.Append(StylesUtils.ConcatCSSValue("cursor:", CssEnumConverter.CursorToCss(Me.Cursor), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("direction:", CssEnumConverter.DirectionToCss(Me.Direction), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("float:", CssEnumConverter.FloatToCss(Me.Float), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("font-style:", CssEnumConverter.FontStyleToCss(Me.Font.Style), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("font-variant:", CssEnumConverter.FontVariantToCss(Me.Font.Variante), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("font-weight:", CssEnumConverter.FontWeightToCss(Me.Font.Weight), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("font-size:", Me.Font.Size.ToCss(), ";"))
            ' Placed between font-size and font-family, keeping the order already used in saved
            ' text.
            Value.Append(StylesUtils.ConcatCSSValue("line-height:", Me.LineHeight.ToCss(), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("font-family:", Me.Font.Family, ";"))
            Value.Append(StylesUtils.ConcatCSSValue("letter-spacing:", Me.LetterSpacing.ToCss(), ";"))

            ' Add Spacing Styles
            Value.Append(StylesUtils.ConcatCSSValue("margin:", Me.Margin.ToCss(), ";"))
            ' Margin and padding come from CssSpacing objects, each written as one shorthand
            ' declaration.
            Value.Append(StylesUtils.ConcatCSSValue("padding:", Me.Padding.ToCss(), ";"))

            ' Add Dimension Styles
            Value.Append(StylesUtils.ConcatCSSValue("max-height:", Me.MaxHeight.ToCss(), ";"))
            ' The max and min limits follow width and height, which were written near the start.
            Value.Append(StylesUtils.ConcatCSSValue("max-width:", Me.MaxWidth.ToCss(), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("min-height:", Me.MinHeight.ToCss(), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("min-width:", Me.MinWidth.ToCss(), ";"))

            ' Add Opacity Styles
            If Me.Opacity > 0 And Me.Opacity < 100 Then
                ' For example, Opacity 45 gives the Double 0.45. Its ToString may use a comma
                ' under the current culture, hence the replace, and the result is "opacity:0.45;".
                ' Opacity 100 writes neither declaration.
                Value.Append(StylesUtils.ConcatCSSValue("opacity:", (Me.Opacity / 100).ToString().Replace(",", "."), ";"))
                ' The same value as a whole number, for example "filter:alpha(Opacity=45);".
                Value.Append(StylesUtils.ConcatCSSValue("filter:", "alpha(Opacity=" & Me.Opacity.ToString & ")", ";"))
            End If

            ' Add Overflow Styles
            Value.Append(StylesUtils.ConcatCSSValue("overflow:", CssEnumConverter.OverflowToCss(Me.Overflow), ";"))
            ' overflow-x and overflow-y follow the overflow shorthand, so in the browser they
            ' override it for their axis.
            Value.Append(StylesUtils.ConcatCSSValue("overflow-x:", CssEnumConverter.OverflowToCss(Me.OverflowX), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("overflow-y:", CssEnumConverter.OverflowToCss(Me.OverflowY), ";"))

            ' Add Text Styles
            Value.Append(StylesUtils.ConcatCSSValue("text-align:", CssEnumConverter.TextAlignToCss(Me.TextAlign), ";"))
            ' Each text setting is converted by its own CssEnumConverter function; the converter
            ' decides what text, if any, an unset member gives.
            Value.Append(StylesUtils.ConcatCSSValue("text-decoration:", CssEnumConverter.TextDecorationToCss(Me.TextDecoration), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("text-indent:", Me.TextIndent.ToCss(), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("text-transform:", CssEnumConverter.TextTransformToCss(Me.TextTransform), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("vertical-align:", CssEnumConverter.VerticalAlignToCss(Me.VerticalAlign), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("visibility:", CssEnumConverter.VisibilityToCss(Me.Visibility), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("white-space:", CssEnumConverter.WhiteSpaceToCss(Me.WhiteSpace), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("word-spacing:", Me.WordSpacing.ToCss(), ";"))

            ' Add Effects Styles
            Value.Append(StylesUtils.ConcatCSSValue("box-shadow:", Me.BoxShadow.ToCss(), ";"))
            ' The shadow, radius and rotation objects write their whole value through their own
            ' ToCss.
            Value.Append(StylesUtils.ConcatCSSValue("text-shadow:", Me.TextShadow.ToCss(), ";"))
            Value.Append(StylesUtils.ConcatCSSValue("border-radius:", Me.BorderRadius.ToCss(), ";"))
            ' Rotation is written under the CSS name transform, the same name FromCss reads it
            ' from.
            Value.Append(StylesUtils.ConcatCSSValue("transform:", Me.Rotation.ToCss(), ";"))
            ' Border-collapse comes last among the converted enum settings, just before the fixed
            ' box-sizing text.
            Value.Append(StylesUtils.ConcatCSSValue("border-collapse:", CssEnumConverter.BorderCollapseToCss(Me.BorderCollapse), ";"))
            ' Written directly rather than through ConcatCSSValue, as the text is fixed.
            If Me.BoxSizing Then Value.Append("box-sizing:border-box;")

            ' Free code comes last, so it overrides the declarations above.
            If Not String.IsNullOrEmpty(Me.FreeCode) Then
                ' Trimmed so that outer blanks do not end up inside the joined text.
                Dim freeCode As String = Me.FreeCode.Trim
                Value.Append(freeCode)
                ' Ensures the text ends in ";", so that text appended next, such as
                ' ToCssSerialization's blocks, starts a new declaration. For example, "z-index:3"
                ' becomes "z-index:3;".
                If Not freeCode.EndsWith(";") Then Value.Append(";")
            End If
            ' An instance with nothing set gives whatever ConcatCSSValue produces for empty
            ' values, and only the BoxSizing and opacity declarations are skipped outright.
            Return Value.ToString()

        End Function

        ''' <summary>
        ''' Returns the same fixed text for every instance, not the CSS. Use ToCss or
        ''' ToCssSerialization to get the declarations.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return "Styles CSS"
        End Function

#End Region

    End Class
End Namespace
