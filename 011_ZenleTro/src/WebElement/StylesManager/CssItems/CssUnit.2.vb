' Holds CSS property values as editable objects: a font, a font size, a position, four-sided
' spacing, and a length unit that the other four reuse. Children nest, so CssFont holds a
' CssFontSize, which holds a CssUnit, while CssPosition and CssSpacing each hold CssUnits. Every
' object keeps a reference to one IUpdated owner, and each property setter other than IUpdated
' sets that owner's IsUpdated flag. Child objects are created lazily with the parent's owner, and
' children assigned through a setter are rebound to it. ToCss and SetCss convert to and from CSS
' text through the shared type converters, and Dispose disposes the children and resets the
' fields.
Imports ZenleTro.WebElement.Common
Imports ZenleTro.WebElement.StylesManager.CssItems.Converter

Namespace WebElement.StylesManager.CssItems
    ''' <summary>
    ''' Groups the font parts: three enum keywords, a nested CssFontSize and a free-text family;
    ''' unlike the other classes it has no ToCss or SetCss of its own.
    ''' </summary>
    <Serializable(), System.ComponentModel.TypeConverter(GetType(TConvCssFont))> _
    Public Class CssFont : Implements IDisposable : Implements IUpdatedChildren

#Region " New "
        ''' <summary>
        ''' Owner whose IsUpdated flag is raised on every change; when Nothing, changes are simply
        ''' not reported.
        ''' </summary>
        Private _IUpdated As IUpdated

        Public Sub New()
            MyBase.New()

        End Sub
        ''' <summary>
        ''' The owner passed here is also handed to any child created later by the Size getter.
        ''' </summary>
        Public Sub New(ByRef IUpdated As IUpdated)
            MyBase.New()
            Me._IUpdated = IUpdated
        End Sub
        ''' <summary>
        ''' Setting this does not reach a Size child that already exists, which keeps the owner it
        ''' was created or assigned with.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> _
        Public Property IUpdated() As IUpdated Implements IUpdatedChildren.IUpdated
            Get
                Return Me._IUpdated
            End Get
            Set(ByVal Value As IUpdated)
                Me._IUpdated = Value
            End Set
        End Property
#End Region

#Region " Dispose "
        ''' <summary>
        ''' Disposes the nested size before dropping it, then puts the enums back to novalue so a
        ''' disposed font reads as having no value set.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If Not Me._Size Is Nothing Then Me._Size.Dispose()
            Me._Style = CssEnum.FontStyle.novalue
            Me._Variant = CssEnum.FontVariant.novalue
            Me._Weight = CssEnum.FontWeight.novalue
            Me._Size = Nothing
            Me._Family = Nothing
        End Sub
#End Region

#Region " Properties "
        Private _Style As CssEnum.FontStyle
        <LocalizableDescrAtt("_0048_D"), _
        LocalizableNameAtt("_0048_N"), _
        System.ComponentModel.Category("_Att04")> _
        Public Property Style() As CssEnum.FontStyle
            Get
                Return Me._Style
            End Get
            Set(ByVal Value As CssEnum.FontStyle)
                Me._Style = Value
                ' Same notification pattern as every other setter here: the assignment is kept
                ' even without an owner, only the flag is skipped.
                If Not Me._IUpdated Is Nothing Then
                    Me._IUpdated.IsUpdated = True
                End If
            End Set
        End Property

        Private _Variant As CssEnum.FontVariant
        <LocalizableDescrAtt("_0049_D"), _
        LocalizableNameAtt("_0049_N"), _
        System.ComponentModel.Category("_Att04")> _
        Public Property Variante() As CssEnum.FontVariant
            Get
                Return Me._Variant
            End Get
            Set(ByVal Value As CssEnum.FontVariant)
                Me._Variant = Value
                If Not Me._IUpdated Is Nothing Then
                    Me._IUpdated.IsUpdated = True
                End If
            End Set
        End Property

        Private _Weight As CssEnum.FontWeight
        <LocalizableDescrAtt("_0050_D"), _
        LocalizableNameAtt("_0050_N"), _
        System.ComponentModel.Category("_Att04")> _
        Public Property Weight() As CssEnum.FontWeight
            Get
                Return Me._Weight
            End Get
            Set(ByVal Value As CssEnum.FontWeight)
                Me._Weight = Value
                If Not Me._IUpdated Is Nothing Then
                    Me._IUpdated.IsUpdated = True
                End If
            End Set
        End Property

        Private _Size As CssFontSize
        <LocalizableDescrAtt("_0051_D"), _
        LocalizableNameAtt("_0051_N"), _
        System.ComponentModel.Category("_Att04")> _
        Public Property Size() As CssFontSize
            Get
                ' Lazy creation means reading Size never returns Nothing, and the new child shares
                ' this font's current owner.
                If Me._Size Is Nothing Then Me._Size = New CssFontSize(Me._IUpdated)
                Return Me._Size
            End Get
            Set(ByVal Value As CssFontSize)
                ' The given object is adopted as is, not copied, and its owner is replaced by this
                ' font's; Value must not be Nothing because the next line writes to it.
                Me._Size = Value
                Value.IUpdated = Me._IUpdated
                If Not Me._IUpdated Is Nothing Then
                    Me._IUpdated.IsUpdated = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' Kept as plain text with its own converter for editing, so no list of allowed family
        ''' names is enforced here.
        ''' </summary>
        Private _Family As String
        <LocalizableDescrAtt("_0052_D"), _
        LocalizableNameAtt("_0052_N"), _
        System.ComponentModel.Category("_Att04"), _
        System.ComponentModel.TypeConverter(GetType(TConvCssFontFamily))> _
        Public Property Family() As String
            Get
                Return Me._Family
            End Get
            Set(ByVal Value As String)
                Me._Family = Value
                If Not Me._IUpdated Is Nothing Then
                    Me._IUpdated.IsUpdated = True
                End If
            End Set
        End Property

#End Region
    End Class

    ''' <summary>
    ''' Combines a keyword size (the enum) with an explicit length (a CssUnit); both are stored
    ''' independently and the converter decides how they become CSS text.
    ''' </summary>
    <Serializable(), System.ComponentModel.TypeConverter(GetType(TConvCssFontSize))> _
    Public Class CssFontSize : Implements IDisposable : Implements IUpdatedChildren

#Region " New "
        Private _IUpdated As IUpdated

        Public Sub New()
            MyBase.New()

        End Sub
        Public Sub New(ByRef IUpdated As IUpdated)
            MyBase.New()
            Me._IUpdated = IUpdated
        End Sub
        <System.ComponentModel.Browsable(False)> _
        Public Property IUpdated() As IUpdated Implements IUpdatedChildren.IUpdated
            Get
                Return Me._IUpdated
            End Get
            Set(ByVal Value As IUpdated)
                Me._IUpdated = Value
            End Set
        End Property
#End Region

#Region " Dispose "
        ''' <summary>
        ''' Disposes the length child first, then resets the keyword to novalue and drops the child.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If Not Me._Size Is Nothing Then Me._Size.Dispose()
            Me._FontSize = CssEnum.FontSize.novalue
            Me._Size = Nothing
        End Sub
#End Region

#Region " Properties "
        Private _FontSize As CssEnum.FontSize
        <LocalizableDescrAtt("_0060_D"), _
         LocalizableNameAtt("_0060_N"), _
         System.ComponentModel.Category("_Att04")> _
         Public Property FontSize() As CssEnum.FontSize
            Get
                Return Me._FontSize
            End Get
            Set(ByVal Value As CssEnum.FontSize)
                Me._FontSize = Value
                If Not Me._IUpdated Is Nothing Then
                    Me._IUpdated.IsUpdated = True
                End If
            End Set
        End Property

        Private _Size As CssUnit
        <LocalizableDescrAtt("_0051_D"), _
        LocalizableNameAtt("_0051_N"), _
        System.ComponentModel.Category("_Att04")> _
        Public Property Size() As CssUnit
            Get
                ' Created on first read with the current owner, so ToCss and SetCss never see a
                ' Nothing length.
                If Me._Size Is Nothing Then Me._Size = New CssUnit(Me._IUpdated)
                Return Me._Size
            End Get
            Set(ByVal Value As CssUnit)
                Me._Size = Value
                Value.IUpdated = Me._IUpdated
                If Not Me._IUpdated Is Nothing Then
                    Me._IUpdated.IsUpdated = True
                End If
            End Set
        End Property
#End Region

#Region "Set / Get Css"
        ''' <summary>
        ''' Serialisation is entirely delegated to the shared converter instance, the same converter
        ''' type that is attached to the class for designers.
        ''' </summary>
        Public Function ToCss() As String
            Return SharedConverter.TConvCssFontSize.ConvertTo(Me, GetType(String))
        End Function
        ''' <summary>
        ''' Parses into a temporary instance, then copies through the public setters so the owner is
        ''' flagged and the adopted length is rebound to this object's owner.
        ''' </summary>
        Public Sub SetCss(ByVal Value As String)
            Dim CssF As CssFontSize = SharedConverter.TConvCssFontSize.ConvertFrom(Value)
            Me.FontSize = CssF.FontSize
            ' Reading CssF.Size creates an empty unit if the parser left none, so the setter never
            ' receives Nothing.
            Me.Size = CssF.Size
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' Describes a position as either a predefined keyword or explicit X and Y lengths; the setters
    ''' keep the two forms from both being active.
    ''' </summary>
    <Serializable(), System.ComponentModel.TypeConverter(GetType(TConvCssPosition))> _
    Public Class CssPosition : Implements IDisposable : Implements IUpdatedChildren

#Region " New "
        Private _IUpdated As IUpdated

        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByRef IUpdated As IUpdated)
            MyBase.New()
            Me._IUpdated = IUpdated
        End Sub
        <System.ComponentModel.Browsable(False)> _
        Public Property IUpdated() As IUpdated Implements IUpdatedChildren.IUpdated
            Get
                Return Me._IUpdated
            End Get
            Set(ByVal Value As IUpdated)
                Me._IUpdated = Value
            End Set
        End Property
#End Region

#Region " Dispose "
        ''' <summary>
        ''' Disposes both coordinate units, then resets the keyword and drops the units.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If Not Me._X Is Nothing Then Me._X.Dispose()
            If Not Me._Y Is Nothing Then Me._Y.Dispose()
            Me._Predefined = CssEnum.Position.novalue
            Me._X = Nothing
            Me._Y = Nothing
        End Sub
#End Region

#Region " Properties "
        ''' <summary>
        ''' novalue means the position is given by X and Y instead of a keyword.
        ''' </summary>
        Private _Predefined As CssEnum.Position
        ''' <summary>
        ''' pre defined position
        ''' </summary>
        <localizableNameAtt("_0069_N"), _
        localizableDescrAtt("_0069_D")> _
        Public Property Predefined() As CssEnum.Position
            Get
                Return Me._Predefined
            End Get
            Set(ByVal Value As CssEnum.Position)
                Me._Predefined = Value
                ' Choosing any keyword zeroes both coordinates; this reads X and Y, so it creates
                ' them if they do not exist yet, and each Value change also flags the owner.
                If Value <> CssEnum.Position.novalue Then
                    X.Value = 0
                    Y.Value = 0
                End If
                If Not Me._IUpdated Is Nothing Then
                    Me._IUpdated.IsUpdated = True
                End If
            End Set
        End Property

        Private _X As CssUnit
        <LocalizableDescrAtt("_0070_D"), _
         localizableNameAtt("_0070_N")> _
         Public Property X() As CssUnit
            Get
                If Me._X Is Nothing Then Me._X = New CssUnit(Me._IUpdated)
                Return Me._X
            End Get
            Set(ByVal Value As CssUnit)
                Me._X = Value
                ' A coordinate above zero switches the keyword off; for example a unit with Value
                ' "15" gives GetNumber 15 and Predefined becomes novalue, while "0", "-5" or an
                ' empty value leave the keyword untouched.
                If Value.GetNumber > 0 Then
                    Predefined = CssEnum.Position.novalue
                End If
                ' The adopted unit takes this position's owner, as in the other child setters.
                Value.IUpdated = Me.IUpdated
                If Not Me._IUpdated Is Nothing Then
                    Me._IUpdated.IsUpdated = True
                End If
            End Set
        End Property

        Private _Y As CssUnit
        <localizableNameAtt("_0071_N"), _
        localizableDescrAtt("_0071_D")> _
        Public Property Y() As CssUnit
            Get
                If Me._Y Is Nothing Then Me._Y = New CssUnit(Me._IUpdated)
                Return Me._Y
            End Get
            Set(ByVal Value As CssUnit)
                Me._Y = Value
                If Value.GetNumber > 0 Then
                    Predefined = CssEnum.Position.novalue
                End If
                Value.IUpdated = Me.IUpdated
                If Not Me._IUpdated Is Nothing Then
                    Me._IUpdated.IsUpdated = True
                End If
            End Set
        End Property
#End Region

#Region "Set / Get Css"
        Public Function ToCss() As String
            Return SharedConverter.TConvCssPosition.ConvertTo(Me, GetType(String))
        End Function
        ''' <summary>
        ''' Order matters: Predefined is applied first, and if the parsed X or Y is above zero the
        ''' later assignment clears it again, so explicit coordinates win over a keyword from the
        ''' same text.
        ''' </summary>
        Public Sub SetCss(ByVal Value As String)
            Dim CssF As CssPosition = SharedConverter.TConvCssPosition.ConvertFrom(Value)
            Me.Predefined = CssF.Predefined
            Me.X = CssF.X
            Me.Y = CssF.Y
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' Holds four independent side lengths; unlike CssPosition no side affects another.
    ''' </summary>
    <Serializable(), System.ComponentModel.TypeConverter(GetType(TConvCssSpacing))> _
    Public Class CssSpacing : Implements IDisposable : Implements IUpdatedChildren

#Region " New "
        Private _IUpdated As IUpdated

        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByRef IUpdated As IUpdated)
            MyBase.New()
            Me._IUpdated = IUpdated
        End Sub
        <System.ComponentModel.Browsable(False)> _
        Public Property IUpdated() As IUpdated Implements IUpdatedChildren.IUpdated
            Get
                Return Me._IUpdated
            End Get
            Set(ByVal Value As IUpdated)
                Me._IUpdated = Value
            End Set
        End Property
#End Region

#Region " Dispose "
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Each side is disposed only if it was ever created, then all four references are
            ' dropped.
            If Not Me._Left Is Nothing Then Me._Left.Dispose()
            If Not Me._Right Is Nothing Then Me._Right.Dispose()
            If Not Me._Top Is Nothing Then Me._Top.Dispose()
            If Not Me._Bottom Is Nothing Then Me._Bottom.Dispose()
            Me._Left = Nothing
            Me._Right = Nothing
            Me._Top = Nothing
            Me._Bottom = Nothing
        End Sub
#End Region

#Region " Properties "
        Private _Left As CssUnit
        <LocalizableDescrAtt("_0053_D"), _
        localizableNameAtt("_0053_N")> _
        Public Property Left() As CssUnit
            Get
                ' Each side is created on first read with the current owner, so the converter can
                ' always read all four.
                If Me._Left Is Nothing Then Me._Left = New CssUnit(Me._IUpdated)
                Return Me._Left
            End Get
            Set(ByVal Value As CssUnit)
                ' The unit is adopted, not copied, and rebound to this spacing's owner; Value must
                ' not be Nothing.
                Me._Left = Value
                Value.IUpdated = Me._IUpdated
                If Not Me._IUpdated Is Nothing Then
                    Me._IUpdated.IsUpdated = True
                End If
            End Set
        End Property

        Private _Right As CssUnit
        <LocalizableDescrAtt("_0054_D"), _
        localizableNameAtt("_0054_N")> _
        Public Property Right() As CssUnit
            Get
                If Me._Right Is Nothing Then Me._Right = New CssUnit(Me._IUpdated)
                Return Me._Right
            End Get
            Set(ByVal Value As CssUnit)
                Me._Right = Value
                Value.IUpdated = Me._IUpdated
                If Not Me._IUpdated Is Nothing Then
                    Me._IUpdated.IsUpdated = True
                End If
            End Set
        End Property

        Private _Top As CssUnit
        <localizableDescrAtt("_0055_D"), _
        localizableNameAtt("_0055_N")> _
        Public Property Top() As CssUnit
            Get
                If Me._Top Is Nothing Then Me._Top = New CssUnit(Me._IUpdated)
                Return Me._Top
            End Get
            Set(ByVal Value As CssUnit)
                Me._Top = Value
                Value.IUpdated = Me._IUpdated
                If Not Me._IUpdated Is Nothing Then
                    Me._IUpdated.IsUpdated = True
                End If
            End Set
        End Property

        Private _Bottom As CssUnit
        <localizableDescrAtt("_0056_D"), _
        localizableNameAtt("_0056_N")> _
        Public Property Bottom() As CssUnit
            Get
                If Me._Bottom Is Nothing Then Me._Bottom = New CssUnit(Me._IUpdated)
                Return Me._Bottom
            End Get
            Set(ByVal Value As CssUnit)
                Me._Bottom = Value
                Value.IUpdated = Me._IUpdated
                If Not Me._IUpdated Is Nothing Then
                    Me._IUpdated.IsUpdated = True
                End If
            End Set
        End Property
#End Region

#Region "Set / Get Css"
        Public Function ToCss() As String
            Return SharedConverter.TConvCssSpacing.ConvertTo(Me, GetType(String))
        End Function
        ''' <summary>
        ''' Parses into a temporary instance and adopts its four units; each assignment flags the
        ''' owner separately, and reading the temporary's sides creates any the parser left empty.
        ''' </summary>
        Public Sub SetCss(ByVal Value As String)
            Dim CssF As CssSpacing = SharedConverter.TConvCssSpacing.ConvertFrom(Value)
            Me.Bottom = CssF.Bottom
            Me.Left = CssF.Left
            Me.Right = CssF.Right
            Me.Top = CssF.Top
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' One CSS length: a numeric text, a unit enum, an auto flag and an important flag; the
    ''' container classes read GetNumber to compare it with zero.
    ''' </summary>
    <Serializable(), System.ComponentModel.TypeConverter(GetType(TConvCssUnit))> _
    Public Class CssUnit : Implements IDisposable : Implements IUpdatedChildren

#Region " New "
        Private _IUpdated As IUpdated

        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByRef IUpdated As IUpdated)
            MyBase.New()
            Me._IUpdated = IUpdated
        End Sub
        <System.ComponentModel.Browsable(False)> _
        Public Property IUpdated() As IUpdated Implements IUpdatedChildren.IUpdated
            Get
                Return Me._IUpdated
            End Get
            Set(ByVal Value As IUpdated)
                Me._IUpdated = Value
            End Set
        End Property
#End Region

#Region " Dispose "
        ''' <summary>
        ''' Resets the unit to pixel instead of a novalue, since Unit is not reset to a neutral
        ''' value anywhere else.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Me._Number = Nothing
            Me._Unit = CssEnum.Unit.pixel
            Me._Auto = False
        End Sub
#End Region

#Region " Properties "
        ''' <summary>
        ''' Auto and an explicit number are kept apart: switching Auto on clears the number, while
        ''' switching it off leaves Value as it is.
        ''' </summary>
        Private _Auto As Boolean
        ''' <summary>
        ''' automatic size
        ''' </summary>
        <localizableNameAtt("_0057_N"), _
        localizableDescrAtt("_0057_D")> _
        Public Property Auto() As Boolean
            Get
                Return Me._Auto
            End Get
            Set(ByVal Value As Boolean)
                Me._Auto = Value
                If Value Then
                    ' Goes through the Value setter, so the owner is flagged once here and once
                    ' more below.
                    Me.Value = String.Empty
                End If
                If Not Me._IUpdated Is Nothing Then
                    Me._IUpdated.IsUpdated = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' Stored as text, not a number, so the converter can pass through whatever the CSS held;
        ''' GetNumber gives the integer reading.
        ''' </summary>
        Private _Number As String
        ''' <summary>
        ''' numeric value
        ''' </summary>
        <localizableNameAtt("_0059_N"), _
        localizableDescrAtt("_0059_D")> _
        Public Property Value() As String
            Get
                ' Normalises Nothing to an empty string and stores it, so Value never returns
                ' Nothing.
                If Me._Number Is Nothing Then Me._Number = String.Empty
                Return Me._Number
            End Get
            Set(ByVal Value As String)
                Me._Number = Value
                If Not Me._IUpdated Is Nothing Then
                    Me._IUpdated.IsUpdated = True
                End If
            End Set
        End Property

        Private _Unit As CssEnum.Unit
        ''' <summary>
        ''' size measurement unit
        ''' </summary>
        <localizableNameAtt("_0058_N"), _
        localizableDescrAtt("_0058_D"), _
        System.ComponentModel.TypeConverter(GetType(TconvCssEnumUnit))> _
        Public Property Unit() As CssEnum.Unit
            Get
                Return Me._Unit
            End Get
            Set(ByVal Value As CssEnum.Unit)
                Me._Unit = Value
                If Not Me._IUpdated Is Nothing Then
                    Me._IUpdated.IsUpdated = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' Stored separately from the length itself; it is left as it is by Dispose and not copied
        ''' by SetCss.
        ''' </summary>
        Private _Important As Boolean
        <localizableNameAtt("_0076_N"), _
         localizableDescrAtt("_0076_D")> _
         Public Property Important() As Boolean
            Get
                Return Me._Important
            End Get
            Set(ByVal Value As Boolean)
                Me._Important = Value
                If Not Me._IUpdated Is Nothing Then
                    Me._IUpdated.IsUpdated = True
                End If
            End Set
        End Property
#End Region

#Region " Public Methods "
        ''' <summary>
        ''' Returns the integer form of Value, or 0 when Value is not numeric; for example "12"
        ''' gives 12 and "" or "auto" gives 0, while CInt rounds "12.6" to 13 and raises
        ''' OverflowException for numeric text outside the Integer range.
        ''' </summary>
        Public Function GetNumber() As Integer
            If IsNumeric(Me.Value) Then
                Return CInt(Me.Value)
            End If
            Return 0
        End Function
#End Region

#Region "Set / Get Css"
        Public Function ToCss() As String
            Return SharedConverter.TConvCssUnit.ConvertTo(Me, GetType(String))
        End Function
        ''' <summary>
        ''' Auto is applied before Value, so the parsed Value always ends up stored even though
        ''' switching Auto on blanks it first.
        ''' </summary>
        Public Sub SetCss(ByVal Value As String)
            Dim CssF As CssUnit = SharedConverter.TConvCssUnit.ConvertFrom(Value)
            Me.Auto = CssF.Auto
            Me.Value = CssF.Value
            Me.Unit = CssF.Unit
        End Sub
#End Region
    End Class

End Namespace
