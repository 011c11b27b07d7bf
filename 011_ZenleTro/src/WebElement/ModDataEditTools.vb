' Moves element geometry between the styles model and WEDataEdit records. GetDataEdit builds one
' record per element from the styles of the page's current media key. It renders CSS values as
' text with '.' decimals and a unit kept on zero, and it shares the element's numeric value
' dictionary. SetAllDataEdit goes the other way for a given media key: it finds each record's
' element by ID, moves absolutely positioned ones and resizes according to the element's resize
' mode. The min/max helpers pack the four min/max dimensions of the default base styles into one
' ';'-separated string and unpack it by position.
Imports zenleTro.WebElement.StylesManager.CssItems
Imports zenleTro.WebElement.Elements

Namespace WebElement

    Module ModDataEditTools

        ''' <summary>
        ''' The order is min-width, max-width, min-height, max-height, with Nothing written as an
        ''' empty slot; min-width '100px' and min-height '50px' with both maxima unset give
        ''' '100px;;50px;'.
        ''' </summary>
        Private Sub GetEdMaxDimensions(ByVal dataEdit As WEDataEdit, element As ElementBase)
            Dim baseStyles As StylesManager.Styles = element.StylesSkin.BaseDiv.BaseStylesDefault
            Dim s(3) As String
            s(0) = baseStyles.MinWidth.ToCss
            s(1) = baseStyles.MaxWidth.ToCss
            s(2) = baseStyles.MinHeight.ToCss
            s(3) = baseStyles.MaxHeight.ToCss
            Dim vals As String = ""
            For i As Integer = 0 To 3
                If s(i) Is Nothing Then s(i) = ""
                If vals <> "" Then vals &= ";"
                vals &= s(i)
            Next
            dataEdit.EdMinMaxDimensions = vals
        End Sub

        Private Sub SetEdMaxDimensions(ByVal dataEdit As WEDataEdit, element As ElementBase)
            Dim baseStyles As StylesManager.Styles = element.StylesSkin.BaseDiv.BaseStylesDefault
            Dim vals As String = dataEdit.EdMinMaxDimensions
            ' A string without any ';' is ignored entirely. Empty slots leave the matching
            ' property unchanged, and the slot index alone decides which property is set.
            If String.IsNullOrEmpty(vals) OrElse vals.Contains(";") = False Then Return
            Dim s() As String = vals.Split(";"c)
            For i As Integer = LBound(s) To UBound(s)
                Dim css As String = s(i)
                If String.IsNullOrEmpty(css) Then Continue For
                Select Case i
                    Case 0 : baseStyles.MinWidth.SetCss(css)
                    Case 1 : baseStyles.MaxWidth.SetCss(css)
                    Case 2 : baseStyles.MinHeight.SetCss(css)
                    Case 3 : baseStyles.MaxHeight.SetCss(css)
                End Select
            Next
        End Sub

        ''' <summary>
        ''' Turns a CssUnit into JavaScript-friendly text: comma decimals become dots and '
        ''' !important' is dropped. A bare '0' gets its unit appended, so the unit is not lost.
        ''' </summary>
        Private Function CSSValToJS_KeepUnitsFor0(css As CssUnit) As String
            Dim value As String = StrFloatToJS(css.ToCss)
            If css.Important Then value = value.Replace(" !important", "")
            If String.Equals(value, "0") Then value &= CssEnumConverter.UnitToCss(css.Unit)
            Return value
        End Function

        Private Function StrFloatToJS(cssVal As String) As String
            ' Replaces every comma in the text, not only a decimal one.
            If String.IsNullOrEmpty(cssVal) = False AndAlso cssVal.Contains(",") Then
                Return cssVal.Replace(",", ".")
            End If
            Return cssVal
        End Function

        Friend Function GetDataEdit(elements As List(Of ElementBase)) As List(Of WEDataEdit)
            Dim allDataEdit As New List(Of WEDataEdit)
            For Each element As ElementBase In elements
                ' These are the styles for the page's current media key; they supply the size,
                ' offsets and position type below.
                Dim styleDefault As StylesManager.Styles = element.StylesSkin.BaseDiv(element.Page.MediaKey)
                Dim dataEdit As New WEDataEdit
                ' Creation de l'objet de config de l'élement
                dataEdit.EdID = element.ID
                dataEdit.EdWidth = CSSValToJS_KeepUnitsFor0(styleDefault.Width)
                dataEdit.EdHeight = CSSValToJS_KeepUnitsFor0(styleDefault.Height)
                dataEdit.EdTypeResize = element.TypeResize
                dataEdit.EdTypePosition = styleDefault.PositionType
                dataEdit.EdLocked = element.Locked
                dataEdit.EdSortProperty = element.OnGetPropertyList(element.ElementInfo.SortPropertyList)
                dataEdit.EdElementType = element.ElementType
                dataEdit.EdAutoCenter = element.StylesSkin.BaseDiv.Config.AutoCenter
                ' (cas des templates) XBody
                If element.IsXBody And element.Page.PageTemplate IsNot Nothing Then dataEdit.EdTypeResize = ElementBase.EnuTypeResize.Width
                ' Selected
                If BaseForm.CurrentFrmPageEdit IsNot Nothing AndAlso BaseForm.CurrentFrmPageEdit.Selected.Elements.Contains(element) Then dataEdit.EdSelected = True
                ' styles default
                dataEdit.EdLeft = CSSValToJS_KeepUnitsFor0(styleDefault.Left)
                dataEdit.EdTop = CSSValToJS_KeepUnitsFor0(styleDefault.Top)
                dataEdit.EdBottom = CSSValToJS_KeepUnitsFor0(styleDefault.Bottom)
                dataEdit.EdRight = CSSValToJS_KeepUnitsFor0(styleDefault.Right)

                ' Adds one EdTemplate per key of the element's template collection, named with the
                ' key's ToString.
                For Each nameTemplate In element.Templates.Templates.Keys
                    dataEdit.EdTemplates.Add(New WEDataEdit.EdTemplate(nameTemplate.ToString))
                Next
                ' Template name and parent ID are copied only when non-empty and are left as
                ' Nothing otherwise.
                If String.IsNullOrEmpty(element.TemplateName) = False Then
                    dataEdit.EdTemplateName = element.TemplateName
                End If
                If String.IsNullOrEmpty(element.ParentID) = False Then
                    dataEdit.EdParentID = element.ParentID
                End If
                ' Hands over the element's own dictionary instance, which SetAllDataEdit later
                ' assigns back.
                dataEdit.EdRealJSValues = element.JSValsAndUnits.EdRealJSValues
                allDataEdit.Add(dataEdit)
            Next
            Return allDataEdit
        End Function

        Friend Sub SetAllDataEdit(page As Page, allDataEdit As List(Of WEDataEdit), mediaKey As String)
            Dim parentIds As List(Of String) = Nothing
            For Each dataEdit In allDataEdit
                ' Each EdID must name an element of the page, because the lookup result is used
                ' without a check.
                Dim element As ElementBase = page.FindElementByID(dataEdit.EdID)
                Dim mediaStyles As StylesManager.Styles = element.StylesSkin.BaseDiv(mediaKey)
                ' Only absolutely positioned elements take the edited left, top, right and bottom
                ' values; the others keep their position.
                If mediaStyles.PositionType = CssEnum.PositionMode.absolute Then
                    mediaStyles.Move(dataEdit.EdLeft, dataEdit.EdTop, dataEdit.EdRight, dataEdit.EdBottom)
                Else
                    ' ParentID à ajouter à la liste pour la sauvegarde
                    If Not String.IsNullOrEmpty(element.ParentID) Then
                        If parentIds Is Nothing Then parentIds = New List(Of String)
                        If Not parentIds.Contains(element.ParentID) Then parentIds.Add(element.ParentID)
                    End If

                End If
                ' The element's own TypeResize decides, not EdTypeResize. Height and Width apply a
                ' single dimension, None applies nothing, and any other mode applies both.
                Select Case element.TypeResize
                    Case ElementBase.EnuTypeResize.Height
                        mediaStyles.Height.SetCss(dataEdit.EdHeight)
                    Case ElementBase.EnuTypeResize.Width
                        mediaStyles.Width.SetCss(dataEdit.EdWidth)
                    Case ElementBase.EnuTypeResize.None
                    Case Else
                        mediaStyles.ReSize(dataEdit.EdWidth, dataEdit.EdHeight)
                End Select
                ' Gives the record's value dictionary back to the element.
                element.JSValsAndUnits.EdRealJSValues = dataEdit.EdRealJSValues
            Next
        End Sub

    End Module

End Namespace
