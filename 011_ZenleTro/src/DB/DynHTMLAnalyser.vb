' Reads a block of HTML and collects the default values of its form controls, keyed by the IDs of
' known page elements. The constructor records the element IDs and runs Parse. Parse loads the
' HTML with HtmlAgilityPack, picks the div nodes whose id belongs to a registered element of an
' input-bearing type, and scans each one for input, select and textarea tags. A tag is credited to
' an element only when that element is its nearest registered ancestor. Every value goes through
' __AddByID, which builds the key, numbers repeats through Counters and fills the Inputs
' dictionary that InputValues returns.
Imports HtmlAgilityPack
Imports zenleTro.WebElement.Elements


Namespace DB

    Public Class DynHTMLAnalyser
        Private _html As String
        Private _Elements As List(Of ElementBase)
        ''' <summary>
        ''' Holds the IDs in the same order as _Elements, so an index found here selects the
        ''' matching element object there.
        ''' </summary>
        Private _ElementIDs As List(Of String)


        ''' <summary>
        ''' Constructing the analyser already parses, so the collected values are ready at once;
        ''' when nothing is collected, an empty dictionary is returned.
        ''' </summary>
        Public Shared Function GetInputDefVals(bodyHtml As String, allElements As List(Of ElementBase)) As Dictionary(Of String, String)
            Dim mnA = New DynHTMLAnalyser(bodyHtml, allElements)
            Return mnA.InputValues
        End Function

        Protected Inputs As Dictionary(Of String, String)
        ''' <summary>
        ''' Counts how often each base key has been seen, so that repeated plain inputs get a
        ''' numeric suffix instead of overwriting each other.
        ''' </summary>
        Protected Counters As Dictionary(Of String, Integer)

        Public ReadOnly Property InputValues As Dictionary(Of String, String)
            Get
                ' Created on demand so callers receive an empty dictionary rather than Nothing
                ' when parsing collected no inputs.
                If Inputs Is Nothing Then
                    Inputs = New Dictionary(Of String, String)
                End If
                Return Inputs
            End Get
        End Property


        Public Sub New(bodyHtml As String, allElements As List(Of ElementBase))
            _html = bodyHtml
            ' Without elements there is nothing to match div ids against, so parsing is skipped
            ' and InputValues stays empty.
            If allElements Is Nothing Then Exit Sub
            _ElementIDs = New List(Of String)
            For Each mel In allElements
                _ElementIDs.Add(mel.ID)
            Next
            _Elements = allElements

            Parse()
        End Sub

        Protected Sub Parse()
            If _ElementIDs Is Nothing OrElse _ElementIDs.Count < 1 Then Exit Sub
            If DBTools.S0(_html) Then Exit Sub

            Dim mDoc As New HtmlAgilityPack.HtmlDocument
            mDoc.LoadHtml(_html)

            Dim mnod = mDoc.DocumentNode
            Dim mdivs = mnod.SelectNodes("//div")
            If mdivs Is Nothing Then Exit Sub
            Dim minputs = mnod.SelectNodes("//input | //select | //option | //textarea")
            For Each mdiv In mdivs
                ' Only divs that stand for a registered element of an input-bearing type are
                ' scanned.
                Dim WEid = __IsElement(mdiv, True)
                If DBTools.S0(WEid) Then Continue For
                _ScanForHTMLInputs(WEid, mdiv, minputs)
            Next


        End Sub
        Private Function __IsElement(div As HtmlNode, typeTest As Boolean) As String
            If div Is Nothing Then Return Nothing
            Dim mID = div.Id

            ' Element divs carry ids starting with "WE"; any other div is rejected before the list
            ' lookup.
            If Not mID.StartsWith("WE") Then Return Nothing

            Dim ix = _ElementIDs.IndexOf(mID)
            If ix < 0 Then Return Nothing
            ' With typeTest off, any registered element counts, whatever its type; the ancestor
            ' walk relies on this.
            If Not typeTest Then Return mID

            ' The runtime type name, reduced by LastInSplit, decides whether the element can hold
            ' inputs; the listed types are skipped.
            Dim mType = _Elements(ix).GetType.ToString()
            mType = DBTools.LastInSplit(mType, ".")

            Select Case mType
                Case "WECadre", "WEImage", "WELabel", "WEText", "WEPanel", "WEAccordion", "WEAccordionGroup"
                    Return Nothing


            End Select
            Return mID
        End Function

        Private Function __IsDirectParent(tag As HtmlNode, parentID As String) As Boolean
            If tag Is Nothing Then Return False

            Dim mnod = tag
            Dim mWEid As String
            ' Walks upward to the nearest ancestor that is a registered element. A tag inside a
            ' nested element therefore belongs to that inner element, not to the outer divs that
            ' also contain it.
            Do
                mnod = mnod.ParentNode
                If mnod Is Nothing Then Return False
                mWEid = __IsElement(mnod, False)
            Loop Until Not DBTools.S0(mWEid)

            Return mWEid = parentID
        End Function

        Private Sub _ScanForHTMLInputs(elID As String, div As HtmlNode, Optional inputs As HtmlNodeCollection = Nothing)
            Dim mninps = div.SelectNodes(".//input")
            If Not mninps Is Nothing Then
                For Each mninp In mninps
                    If Not __IsDirectParent(mninp, elID) Then Continue For

                    Dim typ = "text", name = "", value = ""
                    Dim ch = False
                    Dim att = mninp.Attributes("type")
                    If Not att Is Nothing Then typ = att.Value
                    att = mninp.Attributes("name")
                    If Not att Is Nothing Then name = att.Value
                    att = mninp.Attributes("value")
                    If Not att Is Nothing Then value = att.Value
                    ' Radio buttons and checkboxes report their value only when checked. All
                    ' members of a group share one key, so their checked values are merged rather
                    ' than numbered.
                    If typ = "radio" OrElse typ = "checkbox" Then
                        att = mninp.Attributes("checked")
                        If Not att Is Nothing AndAlso DBTools.S1(att.Value) Then ch = True
                        If Not ch Then value = ""
                        _AddRadio(elID, typ, name, value)
                    Else
                        _AddInput(elID, typ, name, value)
                    End If

                Next

            End If

            Dim mnsels = div.SelectNodes("//select")
            If Not mnsels Is Nothing Then
                For Each mIndexSel In mnsels
                    If Not __IsDirectParent(mIndexSel, elID) Then Continue For
                    ' Single-choice selects yield the chosen option value; selects marked multiple
                    ' give Nothing.
                    Dim value As String = __ValueOfSelect(mIndexSel)
                    Dim typ = "select", name = ""
                    Dim att = mIndexSel.Attributes("name")
                    If Not att Is Nothing Then name = att.Value
                    _AddInput(elID, typ, name, value)
                Next
            End If

            'Für Textarea habe ich absichtlich kein Multiple hinzugefügt, hab ich nie gebraucht
            Dim mntexts = div.SelectNodes("//textarea")
            If Not mntexts Is Nothing Then
                For Each mnTarea In mntexts
                    If Not __IsDirectParent(mnTarea, elID) Then Continue For
                    Dim value = "", name = "", typ2 = "textarea"
                    Dim att = mnTarea.Attributes("name")
                    If Not att Is Nothing Then name = att.Value
                    _AddInput(elID, typ2, name, value)
                Next
            End If

        End Sub

        Private Function __ValueOfSelect(tagSelect As HtmlNode) As String
            If tagSelect Is Nothing Then Return Nothing
            Dim att = tagSelect.Attributes("multiple")
            If Not att Is Nothing AndAlso DBTools.S1(att.Value) Then Return Nothing
            Dim value = Nothing
            Dim mnOptions = tagSelect.SelectNodes(".//option")
            If mnOptions Is Nothing OrElse mnOptions.Count < 1 Then Return value '=Nothing

            ' The first option is the default. The loop then lets the last option carrying a
            ' selected attribute override it; for example, options a, b selected and c selected
            ' give c.
            Dim mnselectedOption = mnOptions(0)
            att = mnselectedOption.Attributes("value")
            If Not att Is Nothing Then value = att.Value

            For Each opItem In mnOptions
                att = opItem.Attributes("selected")
                If Not att Is Nothing Then
                    att = opItem.Attributes("value")
                    If Not att Is Nothing Then value = att.Value
                End If
            Next

            Return CStr(value)
        End Function

        Private Sub _AddRadio(elID As String, type As String, name As String, value As String)
            ' The key is built from the element ID, the type and, when present, the name, for
            ' example WE5.radio.color.
            Dim mstr = elID & "." & type
            If DBTools.S1(name) Then mstr &= "." & name

            __AddByID(mstr, value, True)
        End Sub

        Private Sub _AddInput(elID As String, type As String, name As String, value As String)
            Dim mstr = elID & "." & type
            If DBTools.S1(name) Then mstr &= "." & name

            __AddByID(mstr, value, False)
        End Sub

        ''' <summary>
        ''' Wenn die Prüfung auf Type oder so nicht passt, einfach ID als Indikation mitgeben weil würd Array kacken machen
        ''' </summary>
        Private Sub __AddByID(inputID As String, value As String, appendValue As Boolean)
            If DBTools.S0(inputID) Then Exit Sub
            If Counters Is Nothing Then Counters = New Dictionary(Of String, Integer)
            Dim mx = 0
            If Counters.ContainsKey(inputID) Then mx = Counters.Item(inputID)
            mx += 1
            Counters(inputID) = mx
            ' For example, two text inputs named a in element WE1 give the keys WE1.text.a and
            ' WE1.text.a2, while radio and checkbox keys never get a suffix.
            If mx > 1 AndAlso Not appendValue Then inputID &= mx.ToString()

            If Inputs Is Nothing Then Inputs = New Dictionary(Of String, String)
            ' A new key is set directly. An existing key is replaced when DBTools.S0 holds for its
            ' stored value; otherwise a new value passing DBTools.S1 is appended after ",,", so
            ' the checked members of a group accumulate.
            If Not Inputs.ContainsKey(inputID) OrElse DBTools.S0(Inputs.Item(inputID)) Then
                Inputs(inputID) = value
            ElseIf DBTools.S1(value) Then
                Inputs(inputID) &= ",," & value
            End If


        End Sub


    End Class

End Namespace
