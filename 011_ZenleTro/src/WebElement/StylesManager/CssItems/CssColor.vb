' Models a CSS colour as a System.Drawing.Color, an optional opacity and the HTML text of the
' colour. It converts to and from CSS text through the shared TConvCssColor2 instance. Each setter
' that changes a value wraps the change in OnBeforeUpdate and OnAfterUpdate from the base class.
' SetCss calls the Color and Opacity setters inside its own pair of those calls, so notifications
' nest. Equality and comparison work on the CSS text from ToCss, not on the fields.
Imports System.ComponentModel
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.StylesManager.CSSItems.Converter

Namespace WebElement.StylesManager.CssItems

    ''' <summary>
    ''' Représente une couleur CSS.
    ''' </summary>
    ''' 
    <Serializable()>
    <TypeConverter(GetType(TConvCssColor2))>
    Public Class CssColor
        Inherits Common.CssBaseChildren
        Implements IDisposable
        Implements IComparable

        Private _Color As Color
        ''' <summary>
        ''' Nothing stands for no opacity setting; the setter stores only values strictly between 0
        ''' and 100.
        ''' </summary>
        Private _Opacity As Nullable(Of Integer)
        ''' <summary>
        ''' The Color and ColorEx setters both keep this HTML text in step with _Color. The
        ''' constructors that take a Color, or no argument, leave it unset.
        ''' </summary>
        Private _ColorEx As String

        Public Sub New()
            'Rien
        End Sub

        Public Sub New(ByVal color As Color)
            _Color = color
        End Sub

        Public Sub New(ByVal styleName As CssBase.EnuStyleName, ByRef cssBase As CssBase)
            AttachUpdate(styleName, cssBase)
        End Sub

        ''' <summary>
        ''' Equality rests on CompareTo, which means two colours are equal when their ToCss text
        ''' matches.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            Return CompareTo(obj) = 0
        End Function

        'Interface
        Public Sub Dispose() Implements System.IDisposable.Dispose
            _Color = Nothing
            _Opacity = Nothing
        End Sub


        ''' <summary>
        ''' Returns only 0 or -1, never 1, so it separates equal from different but gives no
        ''' ordering. Any object that is not a CssColor, including Nothing, counts as different.
        ''' </summary>
        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            If TypeOf (obj) Is CssColor = False Then
                Return -1
            End If

            Dim c = DirectCast(obj, CssColor)

            ' Comparaison
            If Not Me.ToCss.Equals(c.ToCss) Then
                Return -1
            End If

            ' OK

            Return 0
        End Function

        ''' <summary>
        ''' Couleur RGB.
        ''' </summary>
        <LocalizableNameAtt("_0169_N")>
        <LocalizableDescrAtt("_0169_D")>
        <TypeConverter(GetType(System.Web.UI.WebControls.WebColorConverter))>
        Public Property Color As Color
            Get
                Return _Color
            End Get
            Set(ByVal value As Color)
                If Not Object.Equals(_Color, value) Then
                    OnBeforeUpdate()
                    _Color = value
                    ' ToHtml gives the name for named colours and #RRGGBB otherwise. For example,
                    ' Color.FromArgb(255, 0, 0) gives "#FF0000".
                    _ColorEx = System.Drawing.ColorTranslator.ToHtml(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Facteur de transparence comprise entre 0 et 100 (transparent). S'il s'agit de 100 alors la valeur Nothing est conservée.
        ''' </summary>
        <LocalizableNameAtt("_0170_N")>
        <LocalizableDescrAtt("_0170_D")>
        Public Property Opacity As Nullable(Of Integer)
            Get
                Return _Opacity
            End Get
            Set(ByVal value As Nullable(Of Integer))

                ' Values at or outside the bounds become Nothing: 0 and 100 both turn into
                ' Nothing, while 50 is kept. A Nothing input makes the comparison Nothing, which
                ' counts as false, so Nothing stays Nothing.
                If value <= 0 OrElse value >= 100 Then
                    value = Nothing
                End If
                If Not Object.Equals(_Opacity, value) Then
                    OnBeforeUpdate()
                    _Opacity = value
                    OnAfterUpdate()
                End If

            End Set
        End Property

#Region "Propriétés NoJCPD"
        <Browsable(False)>
        Public Property ColorEx As String
            'Pas de focntionnalité de conversion ou autre
            'Champs dédié à la string inscrite dans le Designer
            'Réserver à la sérialisation listproperties (insersion via JCPD)
            'Calqué sur les sources Color

            Get
                Return _ColorEx
            End Get
            Set(value As String)
                If Not Object.Equals(_ColorEx, value) Then
                    OnBeforeUpdate()
                    ' FromHtml parses the text before _ColorEx is stored. A string it cannot parse
                    ' throws after OnBeforeUpdate has run, leaving both fields unchanged.
                    _Color = ColorTranslator.FromHtml(value)
                    _ColorEx = value
                    OnAfterUpdate()
                End If
            End Set
        End Property
#End Region

        Public Overrides Function ToCss() As String
            ' Because CSS output goes through the shared converter, ToCss, Equals and CompareTo
            ' all depend on how TConvCssColor2 writes a CssColor.
            Return CStr(Converter.SharedConverter.TConvCssColor2.ConvertTo(Me, GetType(String)))
        End Function

        Public Overrides Sub SetCss(ByVal value As String)

            ' Identical CSS text does nothing. Otherwise the text is parsed into a temporary
            ' CssColor, and its Color and Opacity are copied through the setters. That way the
            ' opacity passes the same 0 to 100 filter and _ColorEx is refreshed from the new
            ' colour.
            If Not Object.Equals(Me.ToCss(), value) Then

                Dim cc = DirectCast(Converter.SharedConverter.TConvCssColor2.ConvertFrom(value), CssColor)

                OnBeforeUpdate()

                Color = cc.Color
                Opacity = cc.Opacity

                OnAfterUpdate()

            End If

        End Sub

    End Class

End Namespace
