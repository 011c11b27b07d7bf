' Turns nodes of an XML document into result items. The constructor selects the nodes under a base
' XPath, and LoopNext and LoopRestart move a current node through them. For the current node, the
' title, description, serial and tool parameters are built from format strings. Their placeholders
' are filled with values read through relative XPaths that may carry '>' parameters, and an
' optional condition decides whether an item is produced at all. PreCalculate stores these results
' per node in _PreCalculated, and the getters consult it before computing live; that cache exists
' only when more than one node matched. CreateRItem adds a TResultItem to a data item and attaches
' a run tool.
Imports System.Windows.Forms
Imports zenleTro.PririRio
Imports zenleTro.PririRio.API.Google.WebmasterTools
Imports System.Xml
Imports System.Text.RegularExpressions
Imports HtmlAgilityPack


<Serializable()>
Class GLXmlToResult

    ''' <summary>
    ''' Fields marked NonSerialized come back with default values after deserialization, so this
    ''' flag reads False there, and LoopNext uses that to detect an object that has no XML and must
    ''' run from the cache alone.
    ''' </summary>
    <NonSerialized()> Protected _CreatedOrFixedAfterDeserial As Boolean = True
    <NonSerialized()> Protected Xml As OEXmlDocument
    Protected SerialNode As String
    Protected TitleFormatAndTags() As String
    Protected DescrFormatAndTags() As String
    Protected Tool_Button_Name_Params() As String
    Protected UseCondition() As String
    Protected RIParams As TRItemParams
    ''' <summary>
    ''' -1 means no node is selected yet. The per-node cache and PreCalculate(False) need LoopNext
    ''' to have moved this to 0 or more.
    ''' </summary>
    Protected _CurrNodeInd As Integer = -1
    Protected _NumNodes As Integer = 0    
    <NonSerialized()> Protected _CurrNode As XmlNode = Nothing

    ' If there are multiple nodes under base XPath, _currNode iterates through these one after another
    <NonSerialized()> Protected StartNodes() As XmlNode = Nothing
    ''' <summary>
    ''' One dictionary per start node, indexed like StartNodes. It stays Nothing when only one node
    ''' matched, and then every cache lookup returns Nothing.
    ''' </summary>
    Protected _PreCalculated() As Dictionary(Of String, Object) = Nothing
    ''' <summary>
    ''' Guards against re-entry: PreCalculate calls IsConditionTrue, which can call PreCalculate
    ''' again.
    ''' </summary>
    <NonSerialized()> Dim _PrecalculationInProgress As Boolean = False

    ''' <summary>
    ''' Shared by all instances and handed to GLTools.RegExpMatch for the REGEXP condition operator.
    ''' </summary>
    Private Shared _RegExpCache As New Dictionary(Of String, Regex)


    Friend Sub New(xml As XmlDocument, baseXPath As String, ByVal tRItemParams As TRItemParams, serialNodes As String, ByVal titleFormatAndTags() As String, _
        Optional ByVal descrFormatAndTags() As String = Nothing, _
        Optional ByVal tool_Button_Name_Params() As String = Nothing, _
        Optional ByVal useCondition_Left_Operator_RightFormat_Tags() As String = Nothing)

        ' If Init fails, none of the later fields are set, so RIParams stays Nothing; the
        ' TResultItem properties then return "" or -1, and CreateRItem returns Nothing.
        Me.Xml = xml

        If Not Init(baseXPath) Then Exit Sub

        Me.RIParams = tRItemParams
        Me.SerialNode = serialNodes
        Me.TitleFormatAndTags = titleFormatAndTags
        Me.DescrFormatAndTags = descrFormatAndTags
        Me.Tool_Button_Name_Params = tool_Button_Name_Params
        Me.UseCondition = useCondition_Left_Operator_RightFormat_Tags

    End Sub

    Protected Property CurrPrecalculated As Dictionary(Of String, Object)
        Get
            ' Reads Nothing both for a single-node instance and before LoopNext has selected a
            ' node, so callers fall back to live computation.
            If _PreCalculated Is Nothing OrElse _CurrNodeInd < 0 OrElse _CurrNodeInd >= _PreCalculated.Length Then Return Nothing
            Return _PreCalculated(_CurrNodeInd)
        End Get
        Set(value As Dictionary(Of String, Object))
            ' Writes are silently dropped when there is no cache slot, so with a single node
            ' nothing is ever stored.
            If _PreCalculated Is Nothing OrElse _CurrNodeInd < 0 OrElse _CurrNodeInd >= _PreCalculated.Length Then Exit Property
            _PreCalculated(_CurrNodeInd) = value
        End Set
    End Property

    ' initialize
    Protected Overridable Function Init(baseXPath As String) As Boolean

        ' Gives False when no document is given or the base XPath matches nothing, and the
        ' constructor then stops early.
        If Xml Is Nothing Then Return False

        Dim nodeList As XmlNodeList = Xml.GetNodes(baseXPath, Nothing)
        If nodeList Is Nothing OrElse nodeList.Count < 1 Then Return False

        Me._NumNodes = nodeList.Count
        ' The first node is current at once, even though _CurrNodeInd is still -1, so live lookups
        ' work without calling LoopNext for a single node.
        Me._CurrNode = nodeList.Item(0)

        ' StartNodes and the cache are allocated only for several nodes; a lone node is kept only
        ' in _CurrNode.
        If _NumNodes > 1 Then

            ReDim StartNodes(0 To nodeList.Count - 1)
            ReDim _PreCalculated(0 To nodeList.Count - 1)

            Dim iStartNdx As Integer = 0
            For Each nd As Object In nodeList
                StartNodes(iStartNdx) = DirectCast(nd, XmlNode)
                iStartNdx += 1
            Next

        End If

        Return True

    End Function

    ' if there are more nodes defined under base XPath
    Friend Overridable Function LoopNext() As Boolean

        ' After deserialization the XML and the nodes are gone, so iteration is allowed only when
        ' cached results exist; the index is reset and the flag is set so this check runs once.
        If Not _CreatedOrFixedAfterDeserial Then
            If Not LoopRestart() Then Return False
            If _PreCalculated Is Nothing Then Return False
            _CreatedOrFixedAfterDeserial = True
        End If

        ' With no node and no cache there is nothing to step through.
        If _NumNodes < 1 OrElse (Me._currNode Is Nothing AndAlso _PreCalculated Is Nothing) Then Return False

        ' At the end the position returns to -1 and False is returned, so a Do While LoopNext()
        ' loop ends and the next loop starts again at the first node.
        If Me._CurrNodeInd + 1 >= Me._NumNodes Then
            LoopRestart()
            Return False
        End If

        Me._CurrNodeInd += 1
        ' For a single node StartNodes is Nothing, so _CurrNode keeps the node chosen in Init.
        If StartNodes IsNot Nothing AndAlso StartNodes.Length > _CurrNodeInd Then
            Me._CurrNode = StartNodes(_CurrNodeInd)
        End If

        Return True

    End Function

    Friend ReadOnly Property LoopInd As Integer
        Get
            Return _CurrNodeInd
        End Get
    End Property

    Friend ReadOnly Property LoopNum As Integer
        Get
            Return Me._NumNodes
        End Get
    End Property

    Friend Overridable Function LoopRestart() As Boolean
        ' Resets to before the first node; the next LoopNext selects index 0.
        Me._CurrNodeInd = -1
        If Me._NumNodes < 1 Then Return False
        If StartNodes IsNot Nothing Then Me._CurrNode = StartNodes(0)
        Return True
    End Function


    ''' <summary>
    ''' Setting this changes the context node for every relative lookup made through GetSubnode.
    ''' </summary>
    Friend Property CurrNode As XmlNode
        Get
            Return _currNode
        End Get
        Set(value As XmlNode)
            _currNode = value
        End Set
    End Property

    Protected Shared Function ConvertHTML(text As String) As String

        ' Text for which GLTools.S0 holds is returned as it is.
        If GLTools.S0(text) Then Return text

        ' Double spaces become &nbsp; pairs so that HTML keeps them. Three spaces become
        ' "&nbsp;&nbsp; ".
        Do While text.Contains("  ")
            text = text.Replace("  ", "&nbsp;&nbsp;")
        Loop

        ' In a Visual Basic literal "\n" is the two characters backslash and n, not a line break,
        ' so only that literal sequence becomes <br>.
        If text.Contains("\n") Then
            text = text.Replace("\n", "<br>")
        End If

        Return text

    End Function


    ' get subnode value from title, description, serial values
    Protected Function GetSubnode(xPath As String) As XmlNode

        If _currNode Is Nothing OrElse String.IsNullOrEmpty(xPath) Then Return Nothing

        ' "[self]" stands for the current node itself.
        If xPath = "[self]" Then Return _currNode

        ' A path without a colon gets "root:" in front, and it is then resolved by Xml.GetNode
        ' relative to the current node.
        If Not xPath.Contains(":") Then xPath = "root:" & xPath
        Return Xml.GetNode(xPath, _currNode)

    End Function

    Friend Overridable Function GetValueFromXML(node As XmlNode) As String

        If node Is Nothing Then Return Nothing
        Dim innerText As String = node.InnerText

        ' An element with empty text falls back to an attribute whose name is the part of the
        ' element name that DBTools.AllExceptFirstInSplit returns for ':'. A matching attribute
        ' gives its value, or "" when that value is Nothing.
        If GLTools.S0(innerText) AndAlso (node.Attributes IsNot Nothing) Then
            Dim attribsName As String = zenleTro.DB.DBTools.AllExceptFirstInSplit(node.Name, ":")
            For Each attrib As XmlAttribute In node.Attributes
                If attrib.Name = attribsName Then Return IIf(attrib.Value Is Nothing, "", attrib.Value)
            Next
        End If
        Return innerText

    End Function

    ''' <summary>
    ''' Gives Nothing when the current node is missing, the path is empty, or nothing matches, so
    ''' callers can tell "no node" apart from empty text.
    ''' </summary>
    Friend Overridable Function GetValueFromXML(xPath As String) As String

        Dim node As XmlNode = GetSubnode(xPath)
        If node Is Nothing Then Return Nothing

        Return GetValueFromXML(node)

    End Function

    Protected Function SameKindOfNode(ByVal xPath As String, ByVal node1 As XmlNode, ByVal node2 As XmlNode) As Boolean

        If node1 Is Nothing OrElse node2 Is Nothing Then Return False
        If node1 Is node2 Then Return True

        ' types must match
        If node1.Name <> node2.Name Then Return False

        ' attributes must match
        If xPath.Contains("@") Then
            Dim xmlAttrColl1 As XmlAttributeCollection = node1.Attributes
            Dim xmlAttrColl2 As XmlAttributeCollection = node2.Attributes

            If xmlAttrColl1 IsNot xmlAttrColl2 Then
                If xmlAttrColl1 Is Nothing OrElse xmlAttrColl2 Is Nothing OrElse xmlAttrColl1.Count <> xmlAttrColl2.Count Then Return False

                ' check same attributes of both nodes
                For Each attr1 As XmlAttribute In xmlAttrColl1
                    Dim foundParallelAttrData As Boolean = False

                    For Each attr2 As XmlAttribute In xmlAttrColl2
                        If attr1.Name = attr2.Name AndAlso attr1.Value = attr2.Value Then
                            foundParallelAttrData = True
                            Exit For
                        End If
                    Next
                    If Not foundParallelAttrData Then Return False
                Next

            End If

        End If

        Return True
    End Function


    ''' <summary>
    ''' Collects the first matching node and the siblings that follow it while they are of the same
    ''' kind. Example: if "root:item" matches the first of three adjacent &lt;item&gt; elements
    ''' followed by &lt;other&gt;, the list holds three values. The walk also stops when NextSibling
    ''' runs out and gives Nothing.
    ''' </summary>
    Friend Function GetListValuesFromXML(xPath As String) As List(Of String)
        Dim node As XmlNode = GetSubnode(xPath)
        If node Is Nothing Then Return Nothing

        ' find same type of nodes as node
        Dim itemName As String = node.Name
        Dim retList As New List(Of String)

        Dim n As XmlNode = node
        Do While SameKindOfNode(xPath, n, node)
            retList.Add(GetValueFromXML(n))
            ' With "[self]" only the current node is taken; its siblings belong to other contexts.
            If xPath = "[self]" Then Exit Do

            n = n.NextSibling
        Loop

        Return retList

    End Function

    <Serializable()>
    Friend Class XmlValParamNames

        ''' <summary>
        ''' Keys for the parameters that follow '&gt;' in a value path, e.g.
        ''' "root:a&gt;MAXLEN[20]|LIST[; ]". Each key is matched with StartsWith, except KEEP_EMPTY,
        ''' which must match exactly.
        ''' </summary>
        Friend Const MAX_LENGTH As String = "MAXLEN"
        Friend Const DATE_ONLY As String = "DATE"
        Friend Const DATE_TIME As String = "DATETIME"
        Friend Const LIST As String = "LIST"
        Friend Const KEEP_EMPTY As String = "KEEP_EMPTY"
        Friend Const PREFIX As String = "PREF"
        Friend Const SUFFIX As String = "SUFF"

    End Class

    <Serializable()>
    Friend Class TRItemParams
        Friend Serial As String
        Friend Score As Integer
        Friend Weight As Integer

        Public Sub New(ByVal itemSerial As String, Optional ByVal score As Integer = 1, Optional ByVal weight As Integer = -1)
            Me.Serial = itemSerial
            Me.Score = score
            Me.Weight = weight
        End Sub
    End Class


    ''' <summary>
    ''' Passed to ApplyResultValues so that descendants can treat values differently for titles,
    ''' descriptions, tools and conditions.
    ''' </summary>
    Protected Enum EnuOutputType As Integer
        Title = 0
        Descr
        Tool
        Condition
    End Enum
    Friend ReadOnly Property TResultItemSerial As String
        Get
            If Me.RIParams Is Nothing Then Return ""
            Return Me.RIParams.Serial
        End Get
    End Property
    Friend Property TResultItemScore As Integer
        Get
            If Me.RIParams Is Nothing Then Return -1
            Return Me.RIParams.Score
        End Get
        Set(value As Integer)
            If Me.RIParams IsNot Nothing Then Me.RIParams.Score = value
        End Set
    End Property
    Friend Property TResultItemWeight As Integer
        Get
            If Me.RIParams Is Nothing Then Return -1
            Return Me.RIParams.Weight
        End Get
        Set(value As Integer)
            If Me.RIParams IsNot Nothing Then Me.RIParams.Weight = value
        End Set
    End Property

    Friend Function GetValueFromXML_WithParams(xPathWithParams As String) As String

        ' 0 means no truncation; LIST defaults to ", " between the values of sibling nodes;
        ' valIsDate is 1 for DATE and 2 for DATETIME.
        Dim valMaxLength As Integer = 0 ' if provided must be always >0
        Dim valList As String = ", "
        Dim valIsDate As Integer = 0
        Dim retEmptyIfNoChild As Boolean = False
        Dim prefix As String = ""
        Dim postfix As String = ""

        Dim posParams As Integer = xPathWithParams.IndexOf(">")

        ' A '>' at index 0 is not treated as the parameter separator, so the whole string is then
        ' used as the path.
        If posParams > 0 Then

            Dim strPars As String = xPathWithParams.Substring(posParams + 1)
            xPathWithParams = xPathWithParams.Substring(0, posParams)

            For Each valPar As String In strPars.Split("|")
                ' Parameter arguments are given in square brackets, e.g. PREF[Size: ].
                Dim valueInParentheses As String = GLTools.StrExtractFromParentheses(valPar, "[]")
                If valPar.StartsWith(XmlValParamNames.MAX_LENGTH) Then
                    If GLTools.S1(valueInParentheses) Then valMaxLength = Integer.Parse(valueInParentheses)
                ElseIf valPar.StartsWith(XmlValParamNames.LIST) Then
                    If GLTools.S1(valueInParentheses) Then valList = valueInParentheses
                ElseIf valPar.StartsWith(XmlValParamNames.DATE_ONLY) Then
                    ' DATETIME also starts with DATE, so the longer key is told apart with
                    ' Contains.
                    valIsDate = IIf(valPar.Contains(XmlValParamNames.DATE_TIME), 2, 1)
                ElseIf valPar = XmlValParamNames.KEEP_EMPTY Then
                    retEmptyIfNoChild = True
                ElseIf valPar.StartsWith(XmlValParamNames.PREFIX) Then
                    If GLTools.S1(valueInParentheses) Then prefix = ConvertHTML(valueInParentheses)
                ElseIf valPar.StartsWith(XmlValParamNames.SUFFIX) _
                AndAlso GLTools.S1(valueInParentheses) Then
                    postfix = ConvertHTML(valueInParentheses)
                End If
            Next

        End If

        Dim retVal As String = ""

        Dim lstValues As List(Of String) = GetListValuesFromXML(xPathWithParams)
        If lstValues Is Nothing Then
            retVal = Nothing
        Else
            For Each curVal As String In lstValues
                If curVal Is Nothing Then Continue For
                ' Date trimming and MAXLEN run only when parameters were given. With DATETIME, a
                ' value of the form dateTtime:seconds loses its last ':' part and its T becomes a
                ' space. With DATE, or DATETIME without a colon, everything from the first T is
                ' dropped.
                If (posParams > 0) Then
                    If valIsDate > 0 Then
                        If valIsDate = 2 AndAlso curVal.Contains(":") Then
                            curVal = curVal.Substring(0, curVal.LastIndexOf(":")).Replace("T", " ")
                        ElseIf curVal.Contains("T") Then
                            curVal = curVal.Substring(0, curVal.IndexOf("T"))
                        End If
                    End If
                    ' Example: "abcdefgh" with MAXLEN[5] becomes "abcde...".
                    If valMaxLength > 0 AndAlso curVal.Length > valMaxLength Then curVal = curVal.Substring(0, valMaxLength) & "..."
                End If
                ' Values are joined with the LIST separator through DBTools.AddWithSeparator.
                ' Nothing values are skipped.
                retVal = zenleTro.DB.DBTools.AddWithSeparator(retVal, curVal, valList)
            Next
        End If

        If Not String.IsNullOrEmpty(retVal) Then
            ' The prefix and suffix wrap only a non-empty result, so an empty value never shows a
            ' bare label.
            If GLTools.S1(prefix) OrElse GLTools.S1(postfix) Then
                retVal = prefix & retVal & postfix
            End If
        ElseIf Not retEmptyIfNoChild AndAlso GLTools.S0(prefix) AndAlso GLTools.S0(postfix) Then
            retVal = My.Res.Analysis._0188
        End If

        Return retVal

    End Function


    ''' <summary>
    ''' Copies the values into the array in the dictionary's enumeration order, so position i
    ''' becomes placeholder {i}. Descendants can override this to change values per output type.
    ''' </summary>
    Protected Overridable Sub ApplyResultValues(dict_name_val As Dictionary(Of String, String), ByRef arrayVals() As String, usageType As EnuOutputType)

        Dim iNdx As Integer = 0
        For Each kvp As KeyValuePair(Of String, String) In dict_name_val
            arrayVals(iNdx) = kvp.Value
            iNdx += 1
        Next

    End Sub

    ''' <summary>
    ''' ar(indFormatStr) is a format string and the next numItems-1 entries are value paths.
    ''' Example: {"{0} of {1}", "root:a", "root:b&gt;LIST[/]"} gives the format filled with both
    ''' looked-up values. A negative numItems uses the rest of the array.
    ''' </summary>
    Protected Function GenerateFormatted(ar() As String, usageType As EnuOutputType, Optional ByVal indFormatStr As Integer = 0, Optional ByVal numItems As Integer = -1) As String

        If ar Is Nothing Then Return Nothing

        If numItems < 0 Then numItems = ar.Length - indFormatStr
        Dim retVal As String = ConvertHTML(ar(indFormatStr))
        ' With no value paths the format string is returned without String.Format, so its braces
        ' stay as they are.
        If numItems < 2 Then Return retVal

        Dim n_v As New Dictionary(Of String, String)
        For iNdx As Integer = indFormatStr + 1 To indFormatStr + numItems - 1
            ' A path that appears twice collapses into one dictionary entry, and so into one
            ' placeholder index.
            n_v(ar(iNdx)) = GetValueFromXML_WithParams(ar(iNdx))
        Next
        Dim varsArray(0 To n_v.Count - 1) As String
        ApplyResultValues(n_v, varsArray, usageType)
        Return String.Format(retVal, varsArray)

    End Function


    ''' <summary>
    ''' Order of preference: the cached "Serial"; then the values of the comma-separated SerialNode
    ''' paths joined together; then title plus description. A non-empty result goes through
    ''' GLTools.Hash.
    ''' </summary>
    Friend Overridable Function GenerateSerial() As String

        Dim retVal As String = Nothing
        Dim precalc As Dictionary(Of String, Object) = Me.CurrPrecalculated
        If precalc IsNot Nothing Then
            If precalc.TryGetValue("Serial", retVal) Then Return retVal
        End If

        If GLTools.S1(Me.SerialNode) Then
            If Me.SerialNode.Contains(",") Then
                retVal = ""
                For Each serialSubNode As String In Me.SerialNode.Split(",")
                    Dim strValue As String = GetValueFromXML(serialSubNode)
                    If GLTools.S1(strValue) Then retVal &= strValue
                Next
            Else
                retVal = GetValueFromXML(Me.SerialNode)
            End If
        Else
            ' During PreCalculate this branch runs after the cache has been stored, so the title
            ' and description come from the cache rather than being rebuilt.
            Dim prefix As String = GetTitle()
            Dim postfix As String = GetDescription()

            If GLTools.S0(prefix) Then
                retVal = postfix
            ElseIf GLTools.S0(postfix) Then
                retVal = prefix
            Else
                retVal = prefix & postfix
            End If
        End If
        If GLTools.S1(retVal) Then retVal = GLTools.Hash(retVal)

        Return retVal

    End Function

    Friend Function GetTitle() As String

        Dim retVal As String = Nothing
        Dim precalc As Dictionary(Of String, Object) = Me.CurrPrecalculated
        If precalc IsNot Nothing Then
            If precalc.TryGetValue("Title", retVal) Then Return retVal
        End If

        Return GenerateFormatted(Me.TitleFormatAndTags, EnuOutputType.Title)

    End Function

    Friend Overridable Function GetDescription() As String

        Dim retVal As String = Nothing
        Dim precalc As Dictionary(Of String, Object) = Me.CurrPrecalculated
        If precalc IsNot Nothing Then
            If precalc.TryGetValue("Description", retVal) Then Return retVal
        End If

        Return GenerateFormatted(Me.DescrFormatAndTags, EnuOutputType.Descr)
    End Function


    ''' <summary>
    ''' Without a description the title alone is returned. Otherwise the description sits in toggle
    ''' spans, with the resource text Analysis._0185 shown in the collapsed state.
    ''' </summary>
    Friend Overridable Function GetTitleAndDescriptionCombo(title As String, descr As String) As String

        If String.IsNullOrEmpty(descr) Then Return title

        Dim strResult As String = String.Format("{0}<br><span class='click-to-toggle'><span class='toggle-minimized'>{1}</span><span class='toggle-maximized'>{2}</span></span>", _
                title, _
                My.Res.Analysis._0185, _
                descr)

        Return strResult

    End Function


    ''' <summary>
    ''' Index 0 of the tool array is the button name and index 1 the tool name; the parameter groups
    ''' start at index 2.
    ''' </summary>
    Friend Function GetToolButtonName() As String
        If Me.Tool_Button_Name_Params Is Nothing Then Return Nothing
        Return Tool_Button_Name_Params(0)
    End Function

    Friend Function GetToolName() As String
        If Me.Tool_Button_Name_Params Is Nothing Then Return Nothing
        Return Me.Tool_Button_Name_Params(1)
    End Function

    Friend Overridable Function GenerateResultToolParams() As String()

        If Me.Tool_Button_Name_Params Is Nothing Then Return Nothing
        Dim precalc As Dictionary(Of String, Object) = Me.CurrPrecalculated
        ' When a cache entry exists it is returned even if "ToolPrms" is missing, which gives
        ' Nothing.
        If precalc IsNot Nothing Then
            Dim precRes() As String = Nothing
            precalc.TryGetValue("ToolPrms", precRes)
            Return precRes
        End If

        Const strParamStarter As String = "__PARAM:"
        Dim startLen As Integer = strParamStarter.Length

        Dim lstValues As New List(Of String)

        ' Each group is "__PARAM:name", a format, and zero or more value paths. Example:
        ' {"b","t","__PARAM:url","{0}/x","root:link","__PARAM:mode","fast"} gives {"url", the
        ' formatted link, "mode", "fast"}. A malformed group makes the whole result Nothing.
        For iNum As Integer = 2 To Tool_Button_Name_Params.Length - 1
            If Not Tool_Button_Name_Params(iNum).StartsWith(strParamStarter) OrElse Tool_Button_Name_Params(iNum).Length <= startLen Then Return Nothing
            Dim strParamName As String = Tool_Button_Name_Params(iNum).Substring(startLen)
            iNum += 1
            If iNum >= Tool_Button_Name_Params.Length Then Return Nothing

            Dim iFirstFormat As Integer = iNum
            iNum += 1

            Do While iNum < Tool_Button_Name_Params.Length AndAlso Not Tool_Button_Name_Params(iNum).StartsWith(strParamStarter)
                iNum += 1
            Loop
            Dim numFormats As Integer = iNum - iFirstFormat
            iNum -= 1

            Dim strParamValue As String = Tool_Button_Name_Params(iFirstFormat)
            ' A group with a single entry keeps its literal text without HTML conversion; with
            ' more entries the text is formatted through GenerateFormatted.
            If numFormats > 1 Then strParamValue = GenerateFormatted(Tool_Button_Name_Params, EnuOutputType.Tool, iFirstFormat, numFormats)

            lstValues.Add(strParamName)
            lstValues.Add(strParamValue)
        Next

        Return lstValues.ToArray()

    End Function


    Friend Sub ApplyRunToolToRItem(tRItem As TResultItem)

        If Tool_Button_Name_Params Is Nothing OrElse tRItem Is Nothing Then Exit Sub
        Dim precalcTool As Dictionary(Of String, Object) = Me.CurrPrecalculated
        Dim strButtonName As String = Nothing
        Dim strToolName As String = Nothing
        Dim arrParams() As String = Nothing
        If precalcTool IsNot Nothing Then
            ' "ToolButn" exists only in caches made while the condition held, so a false condition
            ' adds no tool.
            If Not precalcTool.TryGetValue("ToolButn", strButtonName) Then Exit Sub
            precalcTool.TryGetValue("ToolName", strToolName)
            precalcTool.TryGetValue("ToolPrms", arrParams)
        Else
            strButtonName = GetToolButtonName()
            strToolName = GetToolName()
            arrParams = GenerateResultToolParams()
        End If
        ' A tool is attached only when both the tool name and the parameter pairs are present.
        If String.IsNullOrEmpty(strToolName) OrElse arrParams Is Nothing Then Exit Sub

        tRItem.SetRunTool(strButtonName, strToolName, arrParams, 0)

    End Sub

    Friend Overridable Function IsConditionTrue() As Boolean

        Try

            ' Fills the cache for the current node when possible. When this runs inside
            ' PreCalculate, the re-entry guard makes that call return False, and the condition is
            ' evaluated live below.
            If Me.CurrPrecalculated Is Nothing Then Me.PreCalculate(False)

            ' Fewer than three entries means no condition, so the item is always used.
            If UseCondition Is Nothing OrElse UseCondition.Length < 3 Then Return True

            ' if everything+condition pre-calculated, and no condition => condition is false
            If Me._PreCalculated IsNot Nothing AndAlso CurrPrecalculated IsNot Nothing Then
                Return CurrPrecalculated.ContainsKey("Condition")
            End If

            ' The left operand is taken literally. The right operand is either literal or, with
            ' more entries, a format filled from value paths starting at index 2.
            Dim condLeftVal As String = UseCondition(0)
            Dim condOperand As String = UseCondition(1)
            If String.IsNullOrEmpty(condOperand) Then Return True

            Dim condRightVal As String = UseCondition(2)
            If UseCondition.Length > 3 Then condRightVal = GenerateFormatted(UseCondition, EnuOutputType.Condition, 2)

            ' The "[NUM]" and "[NOT]" markers can be added to the operator, e.g. ">[NUM]". With
            ' "10", ">[NUM]", "9" the result is True, while a plain ">" compares the strings and
            ' "10" > "9" is False.
            Dim isNum As Boolean = condOperand.Contains("[NUM]")
            If isNum Then condOperand = condOperand.Replace("[NUM]", "")
            Dim isNegated As Boolean = condOperand.Contains("[NOT]")
            If isNegated Then condOperand = condOperand.Replace("[NOT]", "")

            Dim retVal As Boolean = True

            Select Case condOperand
                Case "="
                    retVal = IIf(isNum, Double.Parse(condLeftVal) = Double.Parse(condRightVal), condLeftVal = condRightVal)
                Case ">"
                    retVal = IIf(isNum, Double.Parse(condLeftVal) > Double.Parse(condRightVal), condLeftVal > condRightVal)
                Case "<"
                    retVal = IIf(isNum, Double.Parse(condLeftVal) < Double.Parse(condRightVal), condLeftVal < condRightVal)
                Case ">="
                    retVal = IIf(isNum, Double.Parse(condLeftVal) >= Double.Parse(condRightVal), condLeftVal >= condRightVal)
                Case "<="
                    retVal = IIf(isNum, Double.Parse(condLeftVal) <= Double.Parse(condRightVal), condLeftVal <= condRightVal)
                Case "<>"
                    retVal = IIf(isNum, Not Double.Parse(condLeftVal) = Double.Parse(condRightVal), Not condLeftVal = condRightVal)
                Case "CONTAINS"
                    retVal = condLeftVal.Contains(condRightVal)
                Case "IN"
                    retVal = condRightVal.Contains(condLeftVal)
                ' The left value must be "low|high", and the result is True when low <= right <=
                ' high. Any other left value leaves the result True.
                Case "SURROUNDS", "BETWEEN"
                    If condLeftVal.Contains("|") Then
                        Dim arr() As String = condLeftVal.Split("|")
                        If arr.Length = 2 Then
                            retVal = IIf(isNum, Double.Parse(arr(0)) <= Double.Parse(condRightVal) And Double.Parse(arr(1)) >= Double.Parse(condRightVal), arr(0) <= condRightVal And arr(1) >= condRightVal)
                        End If
                    End If
                Case "REGEXP"
                    retVal = GLTools.RegExpMatch(condRightVal, condLeftVal, _RegExpCache, RegexOptions.Singleline)
            End Select

            ' An unknown operator also leaves the result True before any negation is applied.
            If isNegated Then retVal = Not retVal
            Return retVal

        Catch ex As Exception
            Return True
        End Try

    End Function

    Friend Function PreCalculate(Optional ByVal loopAllNodes As Boolean = True) As Boolean

        If _PrecalculationInProgress Then Return False
        If Xml Is Nothing Then Return False

        ' Builds the cache for every node in turn and then returns to the start position. The
        ' result is False if any node failed, which includes every single-node instance, since
        ' nothing can be stored there.
        If loopAllNodes Then
            Dim retVal As Boolean = True
            If Not LoopRestart() Then Return False
            Do While LoopNext()
                retVal = retVal And Me.PreCalculate(False)
            Loop
            LoopRestart()
            Return retVal
        End If

        If _CurrNodeInd < 0 Then Return False

        _PrecalculationInProgress = True
        Try
            ' Clearing the slot first makes the getters below compute live values instead of
            ' reading an old entry.
            Me.CurrPrecalculated = Nothing
            Dim precalcTR As New Dictionary(Of String, Object)

            Dim bConditionTrue As Boolean = IsConditionTrue()
            ' If the condition is false, an empty dictionary is stored. IsConditionTrue reads that
            ' as false, and CreateRItem returns Nothing because "TitleDescrCombo" is missing.
            If bConditionTrue Then
                precalcTR.Add("Condition", "Ok")
                Dim title As String = Me.GetTitle()
                Dim descr As String = Me.GetDescription()
                Dim handledDescr As String = GetTitleAndDescriptionCombo(title, descr)
                precalcTR.Add("Title", title)
                precalcTR.Add("Description", descr)
                precalcTR.Add("TitleDescrCombo", handledDescr)
                precalcTR.Add("ToolButn", GetToolButtonName())
                precalcTR.Add("ToolName", GetToolName())
                precalcTR.Add("ToolPrms", GenerateResultToolParams())
            End If
            ' Stored before the serial is built, so GenerateSerial falls back to the cached title
            ' and description; "Serial" itself is added to the same dictionary afterwards.
            Me.CurrPrecalculated = precalcTR

            If bConditionTrue Then
                Dim serial As String = GenerateSerial()
                precalcTR.Add("Serial", serial)
            End If

            Return CurrPrecalculated IsNot Nothing

        Catch ex As Exception
            ' Failures are reported through Console.BugCapture and count as a failed
            ' precalculation; the guard flag is always cleared in Finally.
            Console.BugCapture(ex, Nothing, True)
            Return False
        Finally
            _PrecalculationInProgress = False
        End Try

    End Function

    ' Override in descendants
    Protected Overridable Sub CalculateResultAndWeight(ByRef description As String)
        ' to be overriden
    End Sub

    ''' <summary>
    ''' Does not check the condition when nothing was cached, e.g. with a single node;
    ''' CreateRItemIfConditionTrue adds that check.
    ''' </summary>
    Friend Function CreateRItem(di As PririRio.DataItems.DataItemBase, tr As TResult) As TResultItem

        If Me.CurrPrecalculated Is Nothing Then Me.PreCalculate(False)

        Dim retRItem As TResultItem = Nothing

        If di IsNot Nothing AndAlso tr IsNot Nothing AndAlso Me.RIParams IsNot Nothing Then
            Dim precalc As Dictionary(Of String, Object) = Me.CurrPrecalculated
            Dim strDescr As String = Nothing
            If precalc IsNot Nothing Then
                ' A cache without "TitleDescrCombo" means the condition was false, so no item is
                ' made.
                If Not precalc.TryGetValue("TitleDescrCombo", strDescr) Then Return Nothing
            Else
                strDescr = GetTitleAndDescriptionCombo(GetTitle(), GetDescription())
            End If
            If String.IsNullOrEmpty(strDescr) Then Return Nothing

            CalculateResultAndWeight(strDescr)

            Dim itemSerialFraction As String = ""
            ' With several nodes, the item serial gets the node's 1-based index as four digits
            ' (the third node gives "0003"), followed by the hashed serial, so items from one
            ' configuration stay distinct.
            If _NumNodes > 1 Then itemSerialFraction = (_CurrNodeInd + 1).ToString("0000")
            Dim added As String = GenerateSerial()
            If GLTools.S1(added) Then itemSerialFraction &= added

            retRItem = di.AddTResultItem(tr, Me.RIParams.Serial & itemSerialFraction, strDescr, "", RIParams.Score, RIParams.Weight)

            ApplyRunToolToRItem(retRItem)

        End If

        Return retRItem

    End Function

    Friend Function CreateRItemIfConditionTrue(di As PririRio.DataItems.DataItemBase, tr As TResult) As TResultItem

        ' For several nodes this call also fills the cache, which CreateRItem then reuses.
        If Not Me.IsConditionTrue() Then Return Nothing
        Return CreateRItem(di, tr)

    End Function

End Class
