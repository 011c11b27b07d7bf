' WEDataEdit is a serializable record of one page element's editing state. It holds the element's
' ID, size and offsets as CSS text, integer codes for resize, position and element type, attached
' template names, sort properties and centering mode. Its numeric values live in a JsValsAndUnits,
' created on first access and reached through EdRealJSValues. JsValsAndUnits stores named Double
' values and also uses them as coefficients to convert pixels into other CSS units.
' ConvertBetweenUnits first turns the source unit back into pixels and then calls ConvertToUnit,
' and CSSFullValueToUnit splits a CSS string into number and unit before calling
' ConvertBetweenUnits.
Namespace WebElement

    ''' <summary>
    ''' Classe destinée idéalement à gérer toutes les propriétés relatives aux éléments sélectionnés .
    ''' </summary>
    <System.Serializable()> _
    Friend NotInheritable Class WEDataEdit

        ''' <summary>
        ''' Template associé à un élément
        ''' </summary>
        Friend NotInheritable Class EdTemplate
            ''' <summary>
            ''' Stays Nothing until it is set by the named constructor or through EdName.
            ''' </summary>
            Private _EdName As String
            ''' <summary>
            ''' Nom du template
            ''' </summary>
            Public Property EdName() As String
                Get
                    Return _EdName
                End Get
                Set(ByVal value As String)
                    _EdName = value
                End Set
            End Property

            Public Sub New(ByVal name As String)
                _EdName = name
            End Sub

            ''' <summary>
            ''' Leaves EdName as Nothing; GetDataEdit builds templates through the named constructor
            ''' instead.
            ''' </summary>
            Public Sub New()
            End Sub

        End Class

        Private _EdID As String
        Private _EdWidth As String
        Private _EdHeight As String
        ''' <summary>
        ''' Four CSS values joined by ';' in the order min-width, max-width, min-height, max-height,
        ''' written and read by slot position in ModDataEditTools through EdMinMaxDimensions.
        ''' </summary>
        Private _EdMaxDimensions As String
        Private _EdTop As String
        Private _EdLeft As String
        Private _EdBottom As String
        Private _EdRight As String
        ''' <summary>
        ''' Integer copies of enumeration values: GetDataEdit fills EdTypeResize from the element's
        ''' TypeResize and EdTypePosition from the PositionType of the current media styles.
        ''' </summary>
        Private _EdTypeResize As Integer
        Private _EdTypePosition As Integer
        Private _EdElementType As Integer
        Private _EdTemplates As List(Of EdTemplate)
        Private _EdTemplateName As String
        ''' <summary>
        ''' Copied from the element's ParentID only when that is non-empty; combined with
        ''' EdTemplateName in EdTemplateID.
        ''' </summary>
        Private _EdParentID As String


        Private _EdLocked As Boolean
        Private _EdSelected As Boolean
        ''' <summary>
        ''' Filled by GetDataEdit from the element's property list for its
        ''' ElementInfo.SortPropertyList.
        ''' </summary>
        Private _EdSortProperty As List(Of WebElement.Elements.SortProperty)

        ''' <summary>
        ''' Copied from the base div's AutoCenter setting by GetDataEdit; SetAllDataEdit does not
        ''' write it back to the element.
        ''' </summary>
        Private _EdAutoCenter As StylesManager.StylesZone.EnuCenter

        ''' <summary>
        ''' Identifiant de l'élément
        ''' </summary>
        Public Property EdID() As String
            Get
                Return _EdID
            End Get
            Set(ByVal value As String)
                _EdID = value
            End Set
        End Property

        ''' <summary>
        ''' Largeur de l'élément (exprimée dans l'unité de l'élément) par défaut
        ''' </summary>
        Public Property EdWidth() As String
            Get
                Return _EdWidth
            End Get
            Set(ByVal value As String)
                _EdWidth = value
            End Set
        End Property

        ''' <summary>
        ''' Hauteur de l'élément (exprimé dans l'unité de l'élément) par défaut
        ''' </summary>
        Public Property EdHeight() As String
            Get
                Return _EdHeight
            End Get
            Set(ByVal value As String)
                _EdHeight = value
            End Set
        End Property


        Public Property EdMinMaxDimensions() As String
            Get
                Return _EdMaxDimensions
            End Get
            Set(value As String)
                _EdMaxDimensions = value
            End Set
        End Property

        ''' <summary>
        ''' Position Top
        ''' </summary>
        Public Property EdTop() As String
            Get
                Return _EdTop
            End Get
            Set(ByVal value As String)
                _EdTop = value
            End Set
        End Property

        ''' <summary>
        ''' Position Left
        ''' </summary>
        Public Property EdLeft() As String
            Get
                Return _EdLeft
            End Get
            Set(ByVal value As String)
                _EdLeft = value
            End Set
        End Property

        ''' <summary>
        ''' Position Bottom
        ''' </summary>
        Public Property EdBottom() As String
            Get
                Return _EdBottom
            End Get
            Set(ByVal value As String)
                _EdBottom = value
            End Set
        End Property

        ''' <summary>
        ''' Position Right
        ''' </summary>
        Public Property EdRight() As String
            Get
                Return _EdRight
            End Get
            Set(ByVal value As String)
                _EdRight = value
            End Set
        End Property

        ''' <summary>
        ''' Type de redimensionnement de l'élément
        ''' </summary>
        Public Property EdTypeResize() As Integer
            Get
                Return _EdTypeResize
            End Get
            Set(ByVal value As Integer)
                _EdTypeResize = value
            End Set
        End Property

        ''' <summary>
        ''' Type de positionnement de l'élément
        ''' </summary>
        Public Property EdTypePosition() As Integer
            Get
                Return _EdTypePosition
            End Get
            Set(ByVal value As Integer)
                _EdTypePosition = value
            End Set
        End Property

        ''' <summary>
        ''' Type de l'élément (div, section etc)
        ''' </summary>
        Public Property EdElementType() As Integer
            Get
                Return _EdElementType
            End Get
            Set(ByVal value As Integer)
                _EdElementType = value
            End Set
        End Property


        ''' <summary>
        ''' Liste des templates de l'élément
        ''' </summary>
        Public Property EdTemplates() As List(Of EdTemplate)
            Get
                ' Created on first read so callers can Add without a null check; assigning Nothing
                ' only makes the next read create an empty list again.
                If _EdTemplates Is Nothing Then
                    _EdTemplates = New List(Of EdTemplate)
                End If
                Return _EdTemplates
            End Get
            Set(ByVal value As List(Of EdTemplate))
                _EdTemplates = value
            End Set
        End Property

        ''' <summary>
        ''' Nom du template si l'élément est un template
        ''' </summary>
        Public Property EdTemplateName() As String
            Get
                Return _EdTemplateName
            End Get
            Set(ByVal value As String)
                _EdTemplateName = value
            End Set
        End Property


        ''' <summary>
        ''' EdParentID de l'élément synchronisé  (Uniquement si l'élément est un template)
        ''' </summary>
        Public Property EdParentID() As String
            Get
                Return _EdParentID
            End Get
            Set(ByVal value As String)
                _EdParentID = value
            End Set
        End Property

        ''' <summary>
        ''' ID de l'élément template synchronisé 
        ''' </summary>
        Public ReadOnly Property EdTemplateID() As String
            Get
                ' Joins parent ID and template name with an underscore: parent 'p1' and template
                ' 'header' give 'p1_header'. When neither is set the result is just '_', because
                ' concatenating Nothing yields an empty string.
                Return EdParentID & "_" & EdTemplateName
            End Get
        End Property

        ''' <summary>
        ''' Indique si l'élément est bloqué
        ''' </summary>
        Public Property EdLocked() As Boolean
            Get
                Return _EdLocked
            End Get
            Set(ByVal value As Boolean)
                _EdLocked = value
            End Set
        End Property

        ''' <summary>
        ''' Indique si l'élément est sélectionné
        ''' </summary>
        Public Property EdSelected() As Boolean
            Get
                Return _EdSelected
            End Get
            Set(ByVal value As Boolean)
                _EdSelected = value
            End Set
        End Property

        ''' <summary>
        ''' Propriété de l'élément pour le tri
        ''' </summary>
        Public Property EdSortProperty() As List(Of WebElement.Elements.SortProperty)
            Get
                ' Same lazy creation as EdTemplates, so this getter does not return Nothing.
                If _EdSortProperty Is Nothing Then
                    _EdSortProperty = New List(Of WebElement.Elements.SortProperty)
                End If
                Return _EdSortProperty
            End Get
            Set(ByVal value As List(Of WebElement.Elements.SortProperty))
                _EdSortProperty = value
            End Set
        End Property

        ''' <summary>
        ''' Centre par défaut pour la hauteur disponible pour les objet en absolu dans la page
        ''' </summary>
        Public Property EdAutoCenter() As StylesManager.StylesZone.EnuCenter
            Get
                Return _EdAutoCenter
            End Get
            Set(value As StylesManager.StylesZone.EnuCenter)
                _EdAutoCenter = value
            End Set
        End Property


        ''' <summary>
        ''' Created on first access through JsValsAndUnits, so EdRealJSValues can be read on a
        ''' freshly built record.
        ''' </summary>
        Private _JsUnitConverter As JsValsAndUnits

        Friend Property JsValsAndUnits() As JsValsAndUnits
            Get
                If _JsUnitConverter Is Nothing Then _JsUnitConverter = New JsValsAndUnits
                Return _JsUnitConverter
            End Get
            Set(value As JsValsAndUnits)
                _JsUnitConverter = value
            End Set
        End Property

        ''' <summary>
        ''' Propriétés et valeurs numériques absolues
        ''' </summary>
        Public Property EdRealJSValues As Dictionary(Of String, Double)
            Get
                ' Forwards to the converter. The setter stores the given dictionary instance
                ' itself, so after GetDataEdit the record and the element refer to the same
                ' dictionary.
                Return JsValsAndUnits.EdRealJSValues
            End Get
            Set(value As Dictionary(Of String, Double))
                JsValsAndUnits.EdRealJSValues = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Named Double values with unit conversion on top. Keys such as 'percentH', 'percentV' or a
    ''' unit name hold how many of that unit one pixel equals, because ConvertToUnit multiplies
    ''' pixels by them; other keys hold plain measurements.
    ''' </summary>
    <System.Serializable()> _
    Public NotInheritable Class JsValsAndUnits

        Private _JSValues As Dictionary(Of String, Double)

        Friend Property EdRealJSValues As Dictionary(Of String, Double)
            Get
                ' Created on first read, so Value, TryGetValue and Contains work on an empty
                ' dictionary rather than Nothing.
                If _JSValues Is Nothing Then _JSValues = New Dictionary(Of String, Double)
                Return _JSValues
            End Get
            Set(value As Dictionary(Of String, Double))
                _JSValues = value
            End Set
        End Property

        ''' <summary>
        ''' Shared and case-sensitive, which is why IsVerticalDimension lowers the name first; it
        ''' matches the words anywhere inside the name.
        ''' </summary>
        Private Shared _RegExpCSSHorizontal As New Text.RegularExpressions.Regex("left|right|width|padding|margin")

        Shared Function UnitFromCSS(cssPropVal As String) As String
            Return StylesManager.CssItems.Converter.TConvCssUnit.ExtractUnitRegExp(cssPropVal)
        End Function
        Shared Function NumberFromCSS(cssValue As String) As Double
            Return StylesManager.CssItems.Converter.TConvCssUnit.ExtractNumberRegExp(cssValue)
        End Function

        ' Séparateur conservateur pour les valeurs en javascript !
        Shared Function StoN(s As String) As Double
            ' Parses a number written with either '.' or ','. The separator that differs from
            ' Tools.Common.DecimalSeparator is swapped for it before Double.Parse: with ',' as
            ' that separator, '12.5' becomes '12,5'. Null or empty input gives 0, and other
            ' non-numeric text makes Double.Parse throw.
            If String.IsNullOrEmpty(s) Then Return 0
            Dim decEntry As String
            decEntry = Tools.Common.DecimalSeparator

            Dim decForCalcul As String = "."
            If decEntry = "." Then decForCalcul = ","

            If Not s.Contains(decForCalcul) Then Return Double.Parse(s)
            Return Double.Parse(s.Replace(decForCalcul, decEntry))
        End Function

        Shared Function NtoS(d As Double, Optional decimalDelimiter As String = ".") As String
            ' d.ToString follows the current culture, then the separator is forced. With '.' (the
            ' default), every ',' becomes '.', so 1,5 gives '1.5'; any other delimiter turns every
            ' '.' into ','. Nothing returns the culture text unchanged.
            Dim s As String = d.ToString
            If decimalDelimiter Is Nothing Then Return s
            Select Case decimalDelimiter
                Case "."
                    Return s.Replace(",", ".")
                Case Else
                    Return s.Replace(".", ",")
            End Select
        End Function

        Shared Function IsVerticalDimension(cssName As String) As Boolean
            If String.IsNullOrEmpty(cssName) Then Return False
            ' Any name containing left, right, width, padding or margin counts as horizontal, so
            ' 'margin-top' returns False. Everything else, such as 'top', 'height' or 'font-size',
            ' counts as vertical. Empty or Nothing returns False.
            cssName = cssName.ToLower
            ' Colonne horizontale ?
            If _RegExpCSSHorizontal.IsMatch(cssName) Then Return False
            ' Colonne Verticale
            Return True
        End Function

#Region "Réception des valeurs javascript"

        ''' <summary>
        ''' Default property: looks the name up in EdRealJSValues and returns valIfFail when it is
        ''' absent, so a missing key does not throw.
        ''' </summary>
        Default Public ReadOnly Property Value(propName As String, Optional valIfFail As Double = 0) As Double
            Get
                Dim tempVal As Double
                If EdRealJSValues.TryGetValue(propName, tempVal) Then Return tempVal
                Return valIfFail
            End Get
        End Property

        ''' <summary>
        ''' On a miss the dictionary sets val to 0 and False is returned.
        ''' </summary>
        Function TryGetValue(propName As String, ByRef val As Double) As Boolean
            Return EdRealJSValues.TryGetValue(propName, val)
        End Function

        Function Contains(propName As String) As Boolean
            Return EdRealJSValues.ContainsKey(propName)
        End Function

        Function ValInt(propName As String, Optional valIfFail As Integer = 0) As Integer
            ' Math.Round uses its default round-half-to-even rule, so 2.5 gives 2 and 3.5 gives 4;
            ' the text is then parsed back as Integer, and a value outside the Integer range makes
            ' the parse throw.
            Return Integer.Parse(CStr(Math.Round(Value(propName, valIfFail))))
        End Function

        Function ValStr(propName As String, Optional decimalDelimiter As String = ".") As String
            ' A missing name formats as '0', because Value is called without a fallback.
            Return NtoS(Value(propName), decimalDelimiter)
        End Function

#End Region

#Region "Conversion d'unités"

        ''' <summary>
        ''' Converts a pixel value by multiplying it with the coefficient stored under the unit
        ''' name, or under a percent key for '%'. Zero, an empty unit and 'px' return the input
        ''' unchanged. With precisionLimit the result is rounded to two decimals: 250 px with
        ''' percentH 0.1 gives 25, and 24 px with an 'em' coefficient of 0.0625 gives 1.5.
        ''' </summary>
        Function ConvertToUnit(valPx As Double, unit As String, Optional isVerticalDimension As Boolean = False,
          Optional valIfFail As Double = 0, Optional precisionLimit As Boolean = True) As Double

            ' Conversion vers le pixel
            If valPx = 0 Or String.IsNullOrEmpty(unit) Or unit = "px" Then Return valPx
            ' Recherche le coef de convertion
            Dim valConv As Double = 1.0
            ' Cas des multiples
            If unit = "%" Then
                ' For '%' the key depends on direction: 'percentV' for vertical properties,
                ' 'percentH' otherwise.
                If isVerticalDimension Then
                    valConv = Value("percentV", -1)
                Else
                    valConv = Value("percentH", -1)
                End If
            Else
                valConv = Value(unit, -1)
            End If
            ' A negative coefficient means the key was missing (the -1 fallback), and the pixel
            ' value is then returned as it is.
            If valConv < 0 Then Return valPx
            ' Conversion vers l'unité donnée
            If precisionLimit Then Return Math.Round(valPx * valConv * 100) * 0.01
            Return valPx * valConv
        End Function

        Function ConvertCSSPropertyToUnit(cssName As String, valPx As Double, unit As String, Optional valIfFail As Double = 0) As Double
            ' En fonction de la propriété CSS, on modifie la dimension du px si c'est vertical
            Dim isVertDim As Boolean = IsVerticalDimension(cssName)
            ' Direction comes from the CSS name, so with '%' a 'height' uses percentV and a
            ' 'width' uses percentH.
            Return ConvertToUnit(valPx, unit, isVertDim, valIfFail)
        End Function

        ' Convertion entre 2 unités 
        Function ConvertBetweenUnits(cssName As String, val As Double, unitFrom As String, unitTo As String, Optional valIfFail As Double = 0) As Double
            ' Incertitude sur les dimensions verticales/colonnes (Font-Size par exemple)
            Dim isVertDim As Boolean = IsVerticalDimension(cssName)
            ' 1) Obtenir la vraie valeur de l'unité à convertir 
            Dim valOfUnitFrom As Double = 1 / ConvertToUnit(1, unitFrom, isVertDim, 0, False)
            ' valOfUnitFrom is the number of pixels per source unit, the inverse of the unrounded
            ' one-pixel conversion; with 'em' at 0.0625 it is 16. Rounding is off in that call
            ' because 0.0625 would round to 0.06 and give about 16.67. A 'px', empty or unknown
            ' source unit yields 1.
            If valOfUnitFrom = 0 Then Return valIfFail
            ' Once in pixels, the value goes through the normal rounded conversion: 2em becomes 32
            ' px, then 3.2 for '%' with percentH 0.1.
            Return ConvertToUnit(val * valOfUnitFrom, unitTo, isVertDim, valIfFail)
        End Function

        Function CSSFullValueToUnit(cssName As String, cssValWithUnit As String, unitTo As String, Optional valIfFail As Double = 0) As Double
            ' Splits text such as '2em' into unit and number with the TConvCssUnit regex helpers,
            ' then converts between the two units for that property name.
            Dim unitFrom As String = UnitFromCSS(cssValWithUnit)
            Dim cssVal As Double = NumberFromCSS(cssValWithUnit)
            Return ConvertBetweenUnits(cssName, cssVal, unitFrom, unitTo, valIfFail)
        End Function

#End Region

    End Class


End Namespace
