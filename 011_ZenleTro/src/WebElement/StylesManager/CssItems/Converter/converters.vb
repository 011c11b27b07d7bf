' Converts between CSS text and the style objects for background-size, border-radius, box and text
' shadows, degrees, font sizes and rotations, and turns several CSS enum values into resource
' text. Each ExpandableObjectConverter subclass accepts String in both directions. Its ConvertFrom
' trims and lowercases the text where the code does so, splits it on spaces and fills a new object
' part by part. Its ConvertTo joins the parts back into one declaration, and any other source or
' destination type goes to the base class. Keyword lookups go through CssEnumConverter, and
' lengths and colors go through SharedConverter.TConvCssUnit and SharedConverter.TConvCssColor.
' The text-shadow converter reuses the box-shadow code by setting the ModeTextShadow flag in its
' constructor, before any conversion runs.
Imports System.ComponentModel
Imports zenleTro.WebElement.StylesManager.CssItems
Imports zenleTro.WebElement.StylesManager.CssItems.CssEnum

Namespace WebElement.StylesManager.CssItems.Converter


    ''' <summary>
    ''' Converter for a CssBGSize, which holds either a predefined keyword or an X and Y length
    ''' pair; ConvertTo writes back the form that ConvertFrom chose.
    ''' </summary>
    Public Class TConvCssBackgroundSize
        Inherits ExpandableObjectConverter

        Public Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destinationType As Type) As Boolean
            If destinationType Is GetType(String) Then
                Return True
            End If
            Return MyBase.CanConvertFrom(context, destinationType)
        End Function

        Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
            If sourceType Is GetType(String) Then
                Return True
            End If
            Return MyBase.CanConvertFrom(context, sourceType)
        End Function

        ''' <summary>
        ''' A Nothing value gives an empty CssBGSize. Any other non-string value is passed to the
        ''' base converter.
        ''' </summary>
        Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
            If value Is Nothing Then
                Return New CssBGSize()
            End If
            If TypeOf value Is String Then
                Dim bgSize As New CssBGSize()
                ' Lowercasing first lets the keyword lookup and the unit parsing work on a single
                ' case.
                Dim css As String = CStr(value).Trim().ToLower()
                Dim predefined As CssEnum.BGSize = CssEnumConverter.BGSizeFromCss(css)
                ' A recognised keyword wins, and both lengths are cleared so ConvertTo only emits
                ' the keyword. Anything unrecognised comes back as novalue and is treated as one
                ' or two lengths.
                If Not predefined.Equals(CssEnum.BGSize.novalue) Then
                    bgSize.Predefined = predefined
                    bgSize.X.SetCss(String.Empty)
                    bgSize.Y.SetCss(String.Empty)
                Else
                    ' The split is on single spaces, so "10px  20px" (two spaces) gives three
                    ' parts. No case below matches three parts, so X and Y keep their defaults.
                    Dim parts As String() = css.Split(" "c)
                    If parts.Length > 0 Then
                        ' One part sets only the width and clears the height, for example "50%"
                        ' gives X=50% and an empty Y. Two parts set width then height, and three
                        ' or more parts set neither.
                        Select Case parts.Length
                            Case 1
                                bgSize.X.SetCss(parts(0))
                                bgSize.Y.SetCss(String.Empty)
                            Case 2
                                bgSize.X.SetCss(parts(0))
                                bgSize.Y.SetCss(parts(1))
                        End Select
                        ' Any unit that is set and is not a percentage is forced to pixel through
                        ' Unit_NoValConversion. A width parsed with another non-percentage unit
                        ' keeps its number but is then written with px; a unit of 0 is left alone.
                        If bgSize.X.Unit <> 0 AndAlso bgSize.X.Unit <> CssEnum.Unit.percentage Then
                            bgSize.X.Unit_NoValConversion = CssEnum.Unit.pixel
                        End If
                        If bgSize.Y.Unit <> 0 AndAlso bgSize.Y.Unit <> CssEnum.Unit.percentage Then
                            bgSize.Y.Unit_NoValConversion = CssEnum.Unit.pixel
                        End If
                    End If
                End If
                Return bgSize
            End If
            Return MyBase.ConvertFrom(context, culture, value)
        End Function

        ''' <summary>
        ''' Returns the keyword when Predefined is non-zero. Otherwise it returns "X Y", or "X"
        ''' alone when Y is empty, or an empty string when X is empty.
        ''' </summary>
        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
            If value Is Nothing Then
                Return String.Empty
            End If
            If destinationType Is GetType(String) Then
                Dim bgSize As CssBGSize = CType(value, CssBGSize)
                If bgSize.Predefined = 0 Then
                    ' Y is only written when X has a value, so a size with only Y set serialises
                    ' to an empty string.
                    If Not String.IsNullOrEmpty(bgSize.X.Value) Then
                        If Not String.IsNullOrEmpty(bgSize.Y.Value) Then
                            Return bgSize.X.ToCss() & " " & bgSize.Y.ToCss()
                        Else
                            Return bgSize.X.ToCss()
                        End If
                    Else
                        Return String.Empty
                    End If
                Else
                    Return CssEnumConverter.BGSizeToCss(bgSize.Predefined)
                End If
            End If
            Return MyBase.ConvertTo(context, culture, value, destinationType)
        End Function

    End Class

    ''' <summary>
    ''' Converter for a CssBorderRadius holding four corner lengths, read and written in CSS order:
    ''' top-left, top-right, bottom-right, bottom-left.
    ''' </summary>
    Public Class TConvCssBorderRadius
        Inherits ExpandableObjectConverter

        Public Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destinationType As Type) As Boolean
            If destinationType Is GetType(String) Then
                Return True
            End If
            Return MyBase.CanConvertFrom(context, destinationType)
        End Function

        Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
            If sourceType Is GetType(String) Then
                Return True
            End If
            Return MyBase.CanConvertFrom(context, sourceType)
        End Function

        Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
            If value Is Nothing Then
                Return New CssSpacing()
            End If
            If TypeOf value Is String Then
                Dim radius As New CssBorderRadius()
                Dim css As String = CStr(value)
                css = css.Trim()
                css = css.ToLower()
                ' The single-space split assigns parts to corners by position.
                Dim parts As String() = css.Split(" "c)
                If parts.Length = 0 Then
                    radius.TopLeft.SetCss(css)
                    radius.TopRight.SetCss(css)
                    radius.BottomRight.SetCss(css)
                    radius.BottomLeft.SetCss(css)
                Else
                    If parts.Length > 0 Then
                        radius.TopLeft.SetCss(parts(0))
                    End If
                    If parts.Length > 1 Then
                        radius.TopRight.SetCss(parts(1))
                    End If
                    If parts.Length > 2 Then
                        radius.BottomRight.SetCss(parts(2))
                    End If
                    If parts.Length > 3 Then
                        radius.BottomLeft.SetCss(parts(3))
                    End If
                End If
                Return radius
            End If
            Return MyBase.ConvertFrom(context, culture, value)
        End Function

        ''' <summary>
        ''' Each corner is serialised through its own ToCss. A radius with no corners set gives an
        ''' empty string rather than "0px 0px 0px 0px".
        ''' </summary>
        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
            If value Is Nothing Then
                Return String.Empty
            End If
            If destinationType Is GetType(String) Then
                Dim radius As CssBorderRadius = CType(value, CssBorderRadius)
                Dim topLeft As String = radius.TopLeft.ToCss()
                Dim topRight As String = radius.TopRight.ToCss()
                Dim bottomRight As String = radius.BottomRight.ToCss()
                Dim bottomLeft As String = radius.BottomLeft.ToCss()
                If String.IsNullOrEmpty(topLeft) And String.IsNullOrEmpty(topRight) And String.IsNullOrEmpty(bottomRight) And String.IsNullOrEmpty(bottomLeft) Then
                    Return String.Empty
                End If
                ' Once any corner has a value, every empty corner is written as 0px so the output
                ' always has four values. For example, only top-left "5px" gives "5px 0px 0px
                ' 0px". Each piece is prefixed with a space, and the final Trim removes the
                ' leading one.
                Dim result As String = ""
                If Not String.IsNullOrEmpty(topLeft) Then
                    result = result & " " & topLeft
                Else
                    result &= " 0px"
                End If
                If Not String.IsNullOrEmpty(topRight) Then
                    result = result & " " & topRight
                Else
                    result &= " 0px"
                End If
                If Not String.IsNullOrEmpty(bottomRight) Then
                    result = result & " " & bottomRight
                Else
                    result &= " 0px"
                End If
                If Not String.IsNullOrEmpty(bottomLeft) Then
                    result = result & " " & bottomLeft
                Else
                    result &= " 0px"
                End If
                Return result.Trim()
            End If
            Return MyBase.ConvertTo(context, culture, value, destinationType)
        End Function

    End Class

    ''' <summary>
    ''' Converter for box-shadow text. In text-shadow mode the same code handles text-shadow, which
    ''' has no spread and no inset.
    ''' </summary>
    Public Class TConvCssBoxShadow
        Inherits ExpandableObjectConverter

        ''' <summary>
        ''' Set only by TConvCssTextShadow's constructor. It decides the object type created, the
        ''' maximum part count (4 instead of 6), and whether spread and inset are read and written.
        ''' </summary>
        Protected ModeTextShadow As Boolean

        ''' <summary>
        ''' Turns a length into an integer pixel string using the number that
        ''' TConvCssUnit.ExtractNumberRegExp finds. Text with no number gives "0px", and the unit in
        ''' the input is discarded.
        ''' </summary>
        Protected Function ForceIntPxValue(ByVal cssVal As String, Optional ByVal handleImportant As Boolean = True) As String
            Dim number As String = TConvCssUnit.ExtractNumberRegExp(cssVal)
            If String.IsNullOrEmpty(number) Then
                Return "0px"
            End If
            ' A number with a leading zero is passed through Integer.Parse to drop the zeros, so
            ' "007" becomes "7" and the result is "7px"; a single "0" is left as is.
            If number.Length > 1 AndAlso number(0) = "0" Then
                number = Integer.Parse(number).ToString()
            End If
            ' The !important marker is kept when asked, so "3px !important" comes back as "3px
            ' !important".
            If handleImportant AndAlso cssVal.Contains("!important") Then
                Return number & "px !important"
            Else
                Return number & "px"
            End If
        End Function

        Public Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destinationType As Type) As Boolean
            If destinationType Is GetType(String) Then
                Return True
            End If
            Return MyBase.CanConvertFrom(context, destinationType)
        End Function

        Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
            If sourceType Is GetType(String) Then
                Return True
            End If
            Return MyBase.CanConvertFrom(context, sourceType)
        End Function

        ''' <summary>
        ''' Parses "h v [blur] [spread] [color] [inset]" by padding and rearranging the parts into a
        ''' fixed layout, then reading fixed positions. Any exception in this routine is reported
        ''' and replaced by a new empty CssBoxShadow.
        ''' </summary>
        Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
            If value Is Nothing Then
                Return New CssBoxShadow()
            End If
            Try
                If TypeOf value Is String Then
                    ' In box mode textShadow points to the same object as boxShadow, so the
                    ' horizontal, vertical, blur and color values set through textShadow land on
                    ' the returned CssBoxShadow.
                    Dim boxShadow As CssBoxShadow = Nothing
                    Dim textShadow As CssTextShadow = Nothing
                    If Not ModeTextShadow Then
                        boxShadow = New CssBoxShadow()
                        textShadow = boxShadow
                    Else
                        textShadow = New CssTextShadow()
                    End If
                    Dim css As String = CStr(value)
                    ' The marker is removed before splitting so it is not mistaken for a part. It
                    ' is added back to the first part further down.
                    Dim isImportant As Boolean = css.Contains("!important")
                    If isImportant Then
                        css = css.Replace("!important", "")
                    End If
                    css = css.Trim()
                    ' Collapsing runs of spaces keeps the split from producing empty parts between
                    ' values.
                    css = zenleTro.Tools.Various.RemoveMultipleSpaces(css.ToLower())
                    Dim parts As String() = css.Split(" "c)
                    Dim count As Integer = parts.Length
                    ' maxParts is the full layout size: h, v, blur, spread, color and inset for
                    ' box shadows, and h, v, blur and color for text shadows.
                    Dim maxParts As Integer = 6
                    If ModeTextShadow Then
                        maxParts = 4
                    End If
                    Dim colorFound As Integer = 0
                    Dim insetCount As Integer = 0
                    ' Inputs shorter than the full layout are padded here. Inputs that already
                    ' have maxParts or more parts take the Else branch unchanged.
                    If count > 0 And count < maxParts Then
                        colorFound = 0
                        ' The inset keyword is only recognised as the last part.
                        If parts(count - 1) = "inset" Then
                            insetCount = 1
                        End If
                        ' In box mode, five non-inset parts can only mean h, v, blur, spread and
                        ' color, so the last one is taken as the color without looking at it.
                        If Not ModeTextShadow AndAlso count - insetCount >= maxParts - 1 Then
                            colorFound = 1
                        End If
                        If colorFound = 0 Then
                            ' Otherwise the last non-inset part counts as a color if it starts
                            ' with "#" or with a character ordered at or after "A". Letters in
                            ' names such as "red" or "rgb(...)" pass this test, while digits and a
                            ' minus sign sort before "A" and fail it.
                            Dim lastPart As String = parts(count - 1 - insetCount)
                            If Not String.IsNullOrEmpty(lastPart) Then
                                If lastPart(0) = "#" OrElse lastPart(0) >= "A" Then
                                    colorFound = 1
                                End If
                            End If
                        End If
                        ' With inset present, the array is widened to maxParts and rebuilt so that
                        ' inset is last and the color is just before it. Black is used when no
                        ' color was given. For example, "red inset" becomes "1px 1px 1px 1px red
                        ' inset", and "2px 3px 4px 5px inset" becomes "2px 3px 4px 5px #000000
                        ' inset".
                        If insetCount > 0 Then
                            ReDim Preserve parts(maxParts - 1)
                            parts(maxParts - 1) = parts(count - 1)
                            If colorFound <> 0 Then
                                parts(maxParts - 2) = parts(count - 2)
                            Else
                                parts(maxParts - 2) = "#000000"
                            End If
                            ' The slots between the given lengths and the color are filled with
                            ' 1px. When the input was only a color plus inset, filling starts at
                            ' slot 0, because the given color has already been copied to its final
                            ' slot.
                            Dim firstFill As Integer = count - 1
                            If colorFound <> 0 And count <= 2 Then
                                firstFill = 0
                            End If
                            For index As Integer = firstFill To maxParts - 3
                                parts(index) = "1px"
                            Next
                            count = maxParts
                        End If
                    Else
                        colorFound = 1
                        If Not ModeTextShadow Then
                            insetCount = 1
                        End If
                    End If
                    ' The color always sits just before any inset part. A color the shared
                    ' converter cannot parse is ignored and leaves Color unchanged.
                    Try
                        If colorFound <> 0 Then
                            textShadow.Color = CType(SharedConverter.TConvCssColor.ConvertFrom(parts(count - 1 - insetCount)), Color)
                        End If
                    Catch ex As Exception
                    End Try
                    ' Putting the marker back on the first part makes ForceIntPxValue keep it in
                    ' HShadow. ConvertTo later moves it to the end of the whole declaration.
                    If count > 0 Then
                        If isImportant Then
                            parts(0) &= " !important"
                        End If
                    End If
                    ' Every length goes through ForceIntPxValue, so all shadow lengths are stored
                    ' as whole pixels.
                    Select Case count
                        ' An empty input splits into one empty part. That clears HShadow and
                        ' leaves the other fields at their defaults.
                        Case 1
                            If Not String.IsNullOrEmpty(parts(0)) Then
                                textShadow.HShadow.SetCss(ForceIntPxValue(parts(0), True))
                            Else
                                textShadow.HShadow.SetCss("")
                            End If
                        Case 2
                            textShadow.HShadow.SetCss(ForceIntPxValue(parts(0), True))
                            textShadow.VShadow.SetCss(ForceIntPxValue(parts(1), True))
                        ' Three parts mean h, v and blur, unless the third was detected as a
                        ' color. For example, "2px 3px red" sets only h and v, and red was already
                        ' stored as the color.
                        Case 3
                            textShadow.HShadow.SetCss(ForceIntPxValue(parts(0), True))
                            textShadow.VShadow.SetCss(ForceIntPxValue(parts(1), True))
                            If colorFound = 0 Then
                                textShadow.Blur.SetCss(ForceIntPxValue(parts(2), True))
                            End If
                        ' Four parts without a color are h, v, blur and spread, and spread is only
                        ' read in box mode. With a color, the fourth part is the color.
                        Case 4
                            textShadow.HShadow.SetCss(ForceIntPxValue(parts(0), True))
                            textShadow.VShadow.SetCss(ForceIntPxValue(parts(1), True))
                            textShadow.Blur.SetCss(ForceIntPxValue(parts(2), True))
                            If colorFound = 0 AndAlso Not ModeTextShadow Then
                                boxShadow.Spread.SetCss(ForceIntPxValue(parts(count - 1), True))
                            End If
                        Case 5
                            textShadow.HShadow.SetCss(ForceIntPxValue(parts(0), True))
                            textShadow.VShadow.SetCss(ForceIntPxValue(parts(1), True))
                            textShadow.Blur.SetCss(ForceIntPxValue(parts(2), True))
                            boxShadow.Spread.SetCss(ForceIntPxValue(parts(3), True))
                        ' Six parts occur only in box mode, after inset padding or when exactly
                        ' six parts were given. Slot 4 holds the color already read, and slot 5
                        ' holds the inset keyword.
                        Case 6
                            textShadow.HShadow.SetCss(ForceIntPxValue(ForceIntPxValue(parts(0), True), True))
                            textShadow.VShadow.SetCss(ForceIntPxValue(ForceIntPxValue(parts(1), True), True))
                            textShadow.Blur.SetCss(ForceIntPxValue(parts(2), True))
                            boxShadow.Spread.SetCss(ForceIntPxValue(parts(3), True))
                            boxShadow.Inset = CssEnumConverter.InsetFromCss(parts(5))
                    End Select
                    Return textShadow
                End If
                Return MyBase.ConvertFrom(context, culture, value)
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
                Return New CssBoxShadow()
            End Try
        End Function

        ''' <summary>
        ''' Writes h, v, blur, spread in box mode, then color and inset in box mode, skipping empty
        ''' pieces so unset parts leave no extra spaces.
        ''' </summary>
        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
            If value Is Nothing Then
                Return String.Empty
            End If
            If destinationType Is GetType(String) Then
                ' In box mode the value is a CssBoxShadow, and the first cast works because
                ' CssBoxShadow is assigned to a CssTextShadow variable in ConvertFrom.
                Dim textShadow As CssTextShadow = CType(value, CssTextShadow)
                Dim boxShadow As CssBoxShadow = Nothing
                If Not ModeTextShadow Then
                    boxShadow = CType(value, CssBoxShadow)
                End If
                Dim result As String = ""
                ' HShadow is appended without a leading space even when it is empty. The final
                ' Trim removes the space this leaves before the next piece.
                Dim hShadow As String = CStr(SharedConverter.TConvCssUnit.ConvertTo(textShadow.HShadow, GetType(String)))
                result &= hShadow
                Dim vShadow As String = CStr(SharedConverter.TConvCssUnit.ConvertTo(textShadow.VShadow, GetType(String)))
                If Not String.IsNullOrEmpty(vShadow) Then
                    result = result & " " & vShadow
                End If
                Dim blur As String = CStr(SharedConverter.TConvCssUnit.ConvertTo(textShadow.Blur, GetType(String)))
                If Not String.IsNullOrEmpty(blur) Then
                    result = result & " " & blur
                End If
                Dim colorCss As String
                If Not ModeTextShadow Then
                    Dim spread As String = CStr(SharedConverter.TConvCssUnit.ConvertTo(boxShadow.Spread, GetType(String)))
                    If Not String.IsNullOrEmpty(spread) Then
                        result = result & " " & spread
                    End If
                End If
                colorCss = CStr(SharedConverter.TConvCssColor.ConvertTo(textShadow.Color, GetType(String)))
                If Not String.IsNullOrEmpty(colorCss) Then
                    result = result & " " & colorCss
                End If
                ' A non-zero Inset means inset was set, and only then is its keyword written.
                If Not ModeTextShadow AndAlso boxShadow.Inset <> 0 Then
                    result = result & " " & CssEnumConverter.InsetToCss(boxShadow.Inset)
                End If
                ' An !important carried in any unit string is removed where it is and added once
                ' at the end. For example, "3px !important 4px" becomes "3px  4px !important"
                ' before trimming.
                If result.Contains("!important") Then
                    result = result.Replace("!important", "") & " !important"
                End If
                Return result.Trim()
            End If
            Return MyBase.ConvertTo(context, culture, value, destinationType)
        End Function

    End Class

    ''' <summary>
    ''' Converter for an angle stored as an integer string and written with a "deg" suffix.
    ''' </summary>
    Public Class TConvCssDegree
        Inherits ExpandableObjectConverter

        Public Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destinationType As Type) As Boolean
            If destinationType Is GetType(String) Then
                Return True
            End If
            Return MyBase.CanConvertFrom(context, destinationType)
        End Function

        Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
            If sourceType Is GetType(String) Then
                Return True
            End If
            Return MyBase.CanConvertFrom(context, sourceType)
        End Function

        Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
            If value Is Nothing Then
                Return New CssDegree()
            End If
            If TypeOf value Is String Then
                Dim degree As New CssDegree()
                Dim css As String = CStr(value)
                If String.IsNullOrEmpty(css) Then
                    Return degree
                End If
                css = css.ToLower()
                ' Removing "deg" leaves just the number, so "45deg" gives "45". Surrounding spaces
                ' are left in the text, and Integer.TryParse accepts leading and trailing spaces
                ' by default.
                Dim number As String = css.Replace("deg", "")
                Dim parsed As Integer
                ' Only integer angles are kept. "45.5deg" or "abc" fail the parse and give a
                ' CssDegree with no value.
                If Integer.TryParse(number, parsed) Then
                    degree.Value = number
                End If
                Return degree
            End If
            Return MyBase.ConvertFrom(context, culture, value)
        End Function

        ''' <summary>
        ''' An empty Value gives an empty string, so an unset angle is never written as a bare
        ''' "deg".
        ''' </summary>
        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
            If value Is Nothing Then
                Return String.Empty
            End If
            If destinationType Is GetType(String) Then
                Dim degree As CssDegree = CType(value, CssDegree)
                If Not String.IsNullOrEmpty(degree.Value) Then
                    Return degree.Value & "deg"
                Else
                    Return String.Empty
                End If
            End If
            Return MyBase.ConvertTo(context, culture, value, destinationType)
        End Function

    End Class

    ''' <summary>
    ''' Converter for font-size, which is either a keyword from CssEnum.FontSize or an ordinary
    ''' length.
    ''' </summary>
    Public Class TConvCssFontSize
        Inherits ExpandableObjectConverter

        Public Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destinationType As Type) As Boolean
            If destinationType Is GetType(String) Then
                Return True
            End If
            Return MyBase.CanConvertFrom(context, destinationType)
        End Function

        Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
            If sourceType Is GetType(String) Then
                Return True
            End If
            Return MyBase.CanConvertFrom(context, sourceType)
        End Function

        Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
            If value Is Nothing Then
                Return New CssUnit()
            End If
            If TypeOf value Is String Then
                Dim sizeItem As New CssFontSize()
                Dim css As String = CStr(value)
                css = css.Trim()
                css = css.ToLower()
                ' The keyword is looked up first. A result of 0 means the text is not a keyword
                ' and is parsed as a length by the shared unit converter.
                Dim predefined As CssEnum.FontSize = CssEnumConverter.FontSizeFromCss(css)
                sizeItem.FontSize = predefined
                ' When a keyword matched, Size is left at its default, so a keyword font size
                ' carries no length.
                If predefined = 0 Then
                    Dim unit As CssUnit = CType(SharedConverter.TConvCssUnit.ConvertFrom(css), CssUnit)
                    sizeItem.Size = unit
                End If
                Return sizeItem
            End If
            Return MyBase.ConvertFrom(context, culture, value)
        End Function

        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
            If value Is Nothing Then
                Return String.Empty
            End If
            If destinationType Is GetType(String) Then
                Dim sizeItem As CssFontSize = CType(value, CssFontSize)
                ' FontSize 0 means a length, which is written by the shared unit converter;
                ' otherwise the keyword text from CssEnumConverter is returned.
                If sizeItem.FontSize = 0 Then
                    Return SharedConverter.TConvCssUnit.ConvertTo(sizeItem.Size, GetType(String))
                Else
                    Return CssEnumConverter.FontSizeToCss(sizeItem.FontSize)
                End If
            End If
            Return MyBase.ConvertTo(context, culture, value, destinationType)
        End Function

    End Class

    ''' <summary>
    ''' Converter for the CSS rotate() transform, storing only the angle inside the parentheses.
    ''' </summary>
    Public Class TConvCssRotation
        Inherits ExpandableObjectConverter

        Public Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destinationType As Type) As Boolean
            If destinationType Is GetType(String) Then
                Return True
            End If
            Return MyBase.CanConvertFrom(context, destinationType)
        End Function

        Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
            If sourceType Is GetType(String) Then
                Return True
            End If
            Return MyBase.CanConvertFrom(context, sourceType)
        End Function

        Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
            If value Is Nothing Then
                Return New CssRotation()
            End If
            If TypeOf value Is String Then
                Dim rotation As New CssRotation()
                Dim css As String = CStr(value)
                If String.IsNullOrEmpty(css) Then
                    Return New CssRotation()
                End If
                ' The wrapper text is removed wherever it appears, so "rotate(45deg)" leaves
                ' "45deg" for the Angle to parse. Text without the wrapper, such as "45deg", is
                ' accepted too.
                css = css.Trim()
                css = css.Replace("rotate(", "")
                css = css.Replace(")", "")
                ' "rotate()" has nothing left after stripping and yields an empty CssRotation.
                If String.IsNullOrEmpty(css) Then
                    Return New CssRotation()
                End If
                rotation.Angle.SetCss(css)
                Return rotation
            End If
            Return MyBase.ConvertFrom(context, culture, value)
        End Function

        ''' <summary>
        ''' The angle is wrapped back in rotate(...) only when it has a value, so ConvertTo returns
        ''' what ConvertFrom accepts.
        ''' </summary>
        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
            If value Is Nothing Then
                Return String.Empty
            End If
            If destinationType Is GetType(String) Then
                Dim rotation As CssRotation = CType(value, CssRotation)
                If Not String.IsNullOrEmpty(rotation.Angle.Value) Then
                    Return "rotate(" & rotation.Angle.ToCss() & ")"
                Else
                    Return String.Empty
                End If
            End If
            Return MyBase.ConvertTo(context, culture, value, destinationType)
        End Function

    End Class

    ''' <summary>
    ''' Text-shadow converter that shares all parsing and writing with the box-shadow converter. The
    ''' flag it sets limits input to four parts and drops spread and inset.
    ''' </summary>
    Public Class TConvCssTextShadow
        Inherits TConvCssBoxShadow

        ''' <summary>
        ''' The flag is set here, before any conversion can use it, because every branch in the base
        ''' class reads it.
        ''' </summary>
        Public Sub New()
            ModeTextShadow = True
        End Sub

    End Class

    ''' <summary>
    ''' Enum converter for cursor values that keeps EnumConverter's parsing and replaces its output
    ''' with resource text for each value.
    ''' </summary>
    Public Class TConvCssEnumCursor
        Inherits EnumConverter

        Public Sub New()
            MyBase.New(GetType(CssEnum.Cursor))
        End Sub

        ''' <summary>
        ''' Each known cursor value returns its own resource string, whatever destinationType is
        ''' requested.
        ''' </summary>
        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
            If TypeOf value Is CssEnum.Cursor Then
                Select Case CType(value, CssEnum.Cursor)
                    Case CssEnum.Cursor.auto : Return My.Resources.Text.Style._0016
                    Case CssEnum.Cursor.cdefault : Return My.Resources.Text.Style._0017
                    Case CssEnum.Cursor.colresize : Return My.Resources.Text.Style._0018
                    Case CssEnum.Cursor.eresize : Return My.Resources.Text.Style._0019
                    Case CssEnum.Cursor.help : Return My.Resources.Text.Style._0020
                    Case CssEnum.Cursor.move : Return My.Resources.Text.Style._0021
                    Case CssEnum.Cursor.neresize : Return My.Resources.Text.Style._0022
                    Case CssEnum.Cursor.nodrop : Return My.Resources.Text.Style._0023
                    Case CssEnum.Cursor.notallowed : Return My.Resources.Text.Style._0024
                    Case CssEnum.Cursor.nresize : Return My.Resources.Text.Style._0025
                    Case CssEnum.Cursor.nwresize : Return My.Resources.Text.Style._0026
                    Case CssEnum.Cursor.pointer : Return My.Resources.Text.Style._0027
                    Case CssEnum.Cursor.progress : Return My.Resources.Text.Style._0028
                    Case CssEnum.Cursor.rowresize : Return My.Resources.Text.Style._0029
                    Case CssEnum.Cursor.seresize : Return My.Resources.Text.Style._0030
                    Case CssEnum.Cursor.sresize : Return My.Resources.Text.Style._0031
                    Case CssEnum.Cursor.swresize : Return My.Resources.Text.Style._0032
                    Case CssEnum.Cursor.text : Return My.Resources.Text.Style._0033
                    Case CssEnum.Cursor.wait : Return My.Resources.Text.Style._0034
                    Case CssEnum.Cursor.wresize : Return My.Resources.Text.Style._0035
                    Case CssEnum.Cursor.crosshair : Return My.Resources.Text.Style._0036
                End Select
            End If
            ' Values outside the listed cases, and any non-Cursor value, give an empty string
            ' instead of falling back to the base converter.
            Return ""
        End Function

    End Class

    ''' <summary>
    ''' Resource text for the two attachment values; any other value gives an empty string.
    ''' </summary>
    Public Class TConvCssEnumAttachment
        Inherits EnumConverter

        Public Sub New()
            MyBase.New(GetType(CssEnum.Attachment))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
            If TypeOf value Is CssEnum.Attachment Then
                Select Case CType(value, CssEnum.Attachment)
                    Case CssEnum.Attachment.fixed : Return My.Resources.Text.Style._0001
                    Case CssEnum.Attachment.scroll : Return My.Resources.Text.Style._0002
                End Select
            End If
            Return ""
        End Function

    End Class

    ''' <summary>
    ''' Resource text for the ltr and rtl direction values; any other value gives an empty string.
    ''' </summary>
    Public Class TConvCssEnumDirection
        Inherits EnumConverter

        Public Sub New()
            MyBase.New(GetType(CssEnum.Direction))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
            If TypeOf value Is CssEnum.Direction Then
                Select Case CType(value, CssEnum.Direction)
                    Case CssEnum.Direction.ltr : Return My.Resources.Text.Style._0037
                    Case CssEnum.Direction.rtl : Return My.Resources.Text.Style._0038
                End Select
            End If
            Return ""
        End Function

    End Class

    ''' <summary>
    ''' Resource text for the six listed display values; unlisted values give an empty string.
    ''' </summary>
    Public Class TConvCssEnumDisplay
        Inherits EnumConverter

        Public Sub New()
            MyBase.New(GetType(CssEnum.Display))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
            If TypeOf value Is CssEnum.Display Then
                Select Case CType(value, CssEnum.Display)
                    Case CssEnum.Display.block : Return My.Resources.Text.Style._0039
                    Case CssEnum.Display.inline : Return My.Resources.Text.Style._0040
                    Case CssEnum.Display.none : Return My.Resources.Text.Style._0041
                    Case CssEnum.Display.inline_block : Return My.Resources.Text.Style._0114
                    Case CssEnum.Display.table : Return My.Resources.Text.Style._0115
                    Case CssEnum.Display.table_cell : Return My.Resources.Text.Style._0116
                End Select
            End If
            Return ""
        End Function

    End Class

    ''' <summary>
    ''' Resource text for the four clear values; any other value gives an empty string.
    ''' </summary>
    Public Class TConvCssEnumClear
        Inherits EnumConverter

        Public Sub New()
            MyBase.New(GetType(CssEnum.Clear))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
            If TypeOf value Is CssEnum.Clear Then
                Select Case CType(value, CssEnum.Clear)
                    Case CssEnum.Clear.both : Return My.Resources.Text.Style._0012
                    Case CssEnum.Clear.left : Return My.Resources.Text.Style._0013
                    Case CssEnum.Clear.right : Return My.Resources.Text.Style._0014
                    Case CssEnum.Clear.none : Return My.Resources.Text.Style._0015
                End Select
            End If
            Return ""
        End Function

    End Class

    ''' <summary>
    ''' Resource text for the nine listed border styles, with dble standing for the double style;
    ''' unlisted values give an empty string.
    ''' </summary>
    Public Class TConvCssEnumBorderStyle
        Inherits EnumConverter

        Public Sub New()
            MyBase.New(GetType(CssEnum.BorderStyle))
        End Sub

        Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
            If TypeOf value Is CssEnum.BorderStyle Then
                Select Case CType(value, CssEnum.BorderStyle)
                    Case CssEnum.BorderStyle.dashed : Return My.Resources.Text.Style._0003
                    Case CssEnum.BorderStyle.dble : Return My.Resources.Text.Style._0004
                    Case CssEnum.BorderStyle.dotted : Return My.Resources.Text.Style._0005
                    Case CssEnum.BorderStyle.groove : Return My.Resources.Text.Style._0006
                    Case CssEnum.BorderStyle.inset : Return My.Resources.Text.Style._0007
                    Case CssEnum.BorderStyle.none : Return My.Resources.Text.Style._0008
                    Case CssEnum.BorderStyle.outset : Return My.Resources.Text.Style._0009
                    Case CssEnum.BorderStyle.ridge : Return My.Resources.Text.Style._0010
                    Case CssEnum.BorderStyle.solid : Return My.Resources.Text.Style._0011
                End Select
            End If
            Return ""
        End Function

    End Class

End Namespace
