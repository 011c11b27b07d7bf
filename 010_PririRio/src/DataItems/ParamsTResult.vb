' Holds a process-wide registry of display and weighting settings for test results, keyed by short
' serial, and copies those settings onto TResult and TResultItem objects. Init must run before any
' Register call, because the Register methods write into shared dictionaries that only Init
' creates. Init also seeds a "_Default" entry in every dictionary except the extra-parameters one.
' Each Get method goes through _BestMatch, which tries an exact key, then a key that prefixes the
' serial, then "_Default". ApplyToTResult and ApplyToTResultItem read those settings, and
' CalculateTResultWeight derives a result's weight from its child items.
Imports zenleTro.PririRio
Imports zenleTro.DB
Imports zenleTro.Tools

Namespace DataItems

    Public Class ParamsTResult

        ''' <summary>
        ''' Fallback pattern for passing items when no DescriptionFormatStr_IfOk is registered; for
        ''' a description "abc" it yields "(Ok) abc".
        ''' </summary>
        Private Const C_OkFormatString As String = "(Ok) {0}"

        ''' <summary>
        ''' These dictionaries are shared by all callers and never cleared. A later Register call
        ''' for the same short serial replaces the earlier entry.
        ''' </summary>
        Private Shared _WeightParams As Dictionary(Of String, TRWeightParams)
        Private Shared _Descriptions As Dictionary(Of String, TRDescription)
        Private Shared _Types As Dictionary(Of String, TRType)
        Private Shared _Tokens As Dictionary(Of String, String)
        Private Shared _BranchAddresses As Dictionary(Of String, String)
        Private Shared _ChildItemParams As Dictionary(Of String, ChildTRItemParams)
        Private Shared _XtraParams As Dictionary(Of String, String)

        Public Shared Sub Init()
            ' This guard makes Init idempotent, so repeated calls (as from IsRegistered) keep the
            ' entries already registered.
            If _WeightParams IsNot Nothing Then Return
            _WeightParams = New Dictionary(Of String, TRWeightParams)
            _Descriptions = New Dictionary(Of String, TRDescription)
            _Types = New Dictionary(Of String, TRType)
            _Tokens = New Dictionary(Of String, String)
            _BranchAddresses = New Dictionary(Of String, String)
            _ChildItemParams = New Dictionary(Of String, ChildTRItemParams)
            _XtraParams = New Dictionary(Of String, String)

            ' Seeds the "_Default" fallback used by _BestMatch. No default extra-parameters entry
            ' is registered, so GetXtraParams can return Nothing for an unmatched serial.
            RegisterTitle_Type("_Default", "", "", EnuIconType.Info)
            RegisterTokens("_Default", "")
            RegisterAddress("_Default", "1")
            RegisterWeight("_Default", -1)
            RegisterChildItemsParams("_Default")
        End Sub

        ''' <summary>
        ''' Only the title dictionary is consulted, so a serial registered through RegisterType or
        ''' RegisterWeight alone reports False. The lookup is exact on the given string, without the
        ''' shortening, prefix or default fallback of the Get methods.
        ''' </summary>
        Public Shared Function IsRegistered(ByVal shortSerial As String) As Boolean
            Init()
            Return _Descriptions.ContainsKey(shortSerial)
        End Function

        Public Shared Sub RegisterTitle(ByVal shortSerial As String, ByVal title As String, ByVal descr As String)
            Dim param As New TRDescription
            param.Title = title
            param.Description = descr
            _Descriptions(shortSerial) = param
        End Sub

        Public Shared Sub RegisterType(ByVal shortSerial As String, ByVal iconType As EnuIconType, Optional ByVal htmlEncode As Boolean = False)
            Dim param As New TRType
            param.IconType = iconType
            param.HTMLEncode = htmlEncode
            _Types(shortSerial) = param
        End Sub

        Public Shared Sub RegisterTitle_Type(ByVal shortSerial As String, title As String, descr As String, ByVal iconType As EnuIconType, Optional ByVal htmlEncode As Boolean = False)
            RegisterTitle(shortSerial, title, descr)
            RegisterType(shortSerial, iconType, htmlEncode)
        End Sub

        Public Shared Sub RegisterTokens(ByVal shortSerial As String, ByVal token As String)
            _Tokens(shortSerial) = token
        End Sub

        Public Shared Sub RegisterAddress(ByVal shortSerial As String, ByVal branchAddress As String)
            _BranchAddresses(shortSerial) = branchAddress
        End Sub

        ''' <summary>
        ''' Encodes the optional limits as a semicolon-terminated string. For example, childLimit 5
        ''' with no date gives "CL:5;". A zero or negative limit with the default Date value gives
        ''' an empty string, which still replaces any earlier entry.
        ''' </summary>
        Public Shared Sub RegisterXtraParams(ByVal shortSerial As String, Optional ByVal childLimit As Integer = 0, Optional ByVal availableDate As Date = Nothing)
            Dim xp As String = ""
            If childLimit > 0 Then xp = "CL:" + childLimit.ToString + ";"
            ' The date is stored as the number returned by Various.TimestampFromDate and is
            ' appended after any CL part.
            If availableDate <> Nothing Then xp += "AD:" + Various.TimestampFromDate(availableDate).ToString + ";"
            _XtraParams(shortSerial) = xp
        End Sub

        Public Shared Sub RegisterType_Token_Addr(ByVal shortSerial As String, ByVal iconType As EnuIconType, ByVal token As String, ByVal addr As String, Optional ByVal htmlEncode As Boolean = False)
            RegisterType(shortSerial, iconType, htmlEncode)
            RegisterTokens(shortSerial, token)
            RegisterAddress(shortSerial, addr)
        End Sub

        Public Shared Sub RegisterTitle_Type_Token_Addr(ByVal shortSerial As String, ByVal title As String, ByVal descr As String, ByVal iconType As EnuIconType, ByVal token As String, ByVal addr As String, Optional ByVal htmlEncode As Boolean = False)
            RegisterTitle_Type(shortSerial, title, descr, iconType, htmlEncode)
            RegisterTokens(shortSerial, token)
            RegisterAddress(shortSerial, addr)
        End Sub

        ''' <summary>
        ''' Returns the stored instance so the caller can adjust it further. Unlike the field
        ''' defaults of TRWeightParams, qc10 defaults to 1 here, so the at-10-items coefficient is
        ''' derived from QuantityCoef only when a negative value is passed explicitly.
        ''' </summary>
        Public Shared Function RegisterWeight(ByVal shortSerial As String, Optional ByVal defaultWeight As Integer = -1, Optional ByVal quantityCoeff As Double = 0, Optional ByVal qc10 As Double = 1, Optional ByVal qc50 As Double = -1) As ParamsTResult.TRWeightParams
            Dim prm As New TRWeightParams
            prm.DefWeight = defaultWeight
            prm.QuantityCoef = quantityCoeff
            prm.QuantityCoef_at10items = qc10
            prm.QuantityCoef_at50items = qc50
            _WeightParams(shortSerial) = prm
            Return prm
        End Function

        ''' <summary>
        ''' A weight of -1 means no fixed item weight, so ApplyToTResultItem falls back to the
        ''' result's default weight. ApplyOkAutoItemIfNoChildren uses the auto-item text and module
        ''' ID only when both are non-empty.
        ''' </summary>
        Public Shared Sub RegisterChildItemsParams(ByVal shortSerial As String,
                                    Optional ByVal descrFormatStr As String = Nothing, Optional ByVal descrFormatStr_IfOk As String = Nothing, Optional ByVal encodeDescription As Boolean = False,
                                    Optional ByVal autoItemIfNoChildren As String = Nothing, Optional ByVal autoItem_SrcModuleShortID As String = Nothing, Optional ByVal weight As Integer = -1)
            Dim prm As New ChildTRItemParams
            prm.Weight = weight
            prm.DescriptionFormatStr = descrFormatStr
            prm.DescriptionFormatStr_IfOk = descrFormatStr_IfOk
            prm.Description_HTMLEncode = encodeDescription
            prm.Descr_AutoItemIfNoChildren = autoItemIfNoChildren
            prm.AutoItem_ModuleID = autoItem_SrcModuleShortID
            _ChildItemParams(shortSerial) = prm
        End Sub

        ''' <summary>
        ''' Every Get method accepts either a full or a short serial, because _BestMatch shortens it
        ''' first.
        ''' </summary>
        Public Shared Function GetTitle(ByVal serial As String) As TRDescription
            Return _BestMatch(serial, _Descriptions)
        End Function

        Public Shared Function Get_Type(ByVal serial As String) As TRType
            Return _BestMatch(serial, _Types)
        End Function

        Public Shared Function GetTokens(ByVal serial As String) As String
            Return _BestMatch(serial, _Tokens)
        End Function

        Public Shared Function GetAddr(ByVal serial As String) As String
            Return _BestMatch(serial, _BranchAddresses)
        End Function

        Public Shared Function GetWeightParams(ByVal serial As String) As ParamsTResult.TRWeightParams
            Return _BestMatch(serial, _WeightParams)
        End Function

        Public Shared Function GetXtraParams(ByVal serial As String) As String
            Return _BestMatch(serial, _XtraParams)
        End Function

        Public Shared Function GetChildItemsParams(ByVal serial As String) As ChildTRItemParams
            Return _BestMatch(serial, _ChildItemParams)
        End Function

        ' ===================================

        Public Shared Sub ApplyOkAutoItemIfNoChildren(ByVal db As DBResultsBuffer, ByVal tr As TResult, ByVal childItems As List(Of TResultItem))
            If tr Is Nothing Then Exit Sub

            Dim autoResultItem As TResultItem
            Dim sSerial As String = _ToShortSerial(tr.Serial)
            ' Acts only on an empty child list and then appends an "OKAUTO" item obtained from the
            ' results buffer. When this runs before ApplyToTResult on the same list, the added
            ' item is seen by the weight calculation.
            If childItems.Count >= 1 Then Exit Sub

            Dim tRChildItemp As ChildTRItemParams = GetChildItemsParams(sSerial)
            ' Both the description and the source module ID must be registered; otherwise the list
            ' stays empty.
            If Not (String.IsNullOrEmpty(tRChildItemp.Descr_AutoItemIfNoChildren) OrElse String.IsNullOrEmpty(tRChildItemp.AutoItem_ModuleID)) Then
                Dim moduleCultureString As String = DBResultsBuffer.CultureFromSerial(tr.Serial, True)
                autoResultItem = db.GetTResultItem("OKAUTO", tr.Serial, moduleCultureString, False)
                db.SetTResultItem(autoResultItem, tRChildItemp.Descr_AutoItemIfNoChildren, "", 100, 0)
                db.SetAutoTRItemSrcModule(autoResultItem, tRChildItemp.AutoItem_ModuleID)
                childItems.Add(autoResultItem)
            End If
        End Sub

        ''' <summary>
        ''' Title, description, icon, token and address always come from the best-matching registry
        ''' entries. With ignoreWeight set, the weight already on tr is kept.
        ''' </summary>
        Public Shared Sub ApplyToTResult(ByVal tr As TResult, ByVal childItems As List(Of TResultItem), Optional ByVal ignoreWeight As Boolean = False)
            If tr Is Nothing Then Exit Sub

            Dim sSerial As String = _ToShortSerial(tr.Serial)
            Dim tRDescr As ParamsTResult.TRDescription = ParamsTResult.GetTitle(sSerial)
            Dim tRTp As ParamsTResult.TRType = ParamsTResult.Get_Type(sSerial)

            ' The type entry, not the description entry, decides whether the title and description
            ' are encoded, and both are encoded together.
            If tRTp.HTMLEncode Then
                tr.Title = DBTools.HTMLEncode(tRDescr.Title)
                tr.Description = DBTools.HTMLEncode(tRDescr.Description)
            Else
                tr.Title = tRDescr.Title
                tr.Description = tRDescr.Description
            End If

            tr.Icone = tRTp.IconType
            tr.Token = ParamsTResult.GetTokens(sSerial)
            tr.BranchAddress = ParamsTResult.GetAddr(sSerial)
            ' Specific Test Result params
            tr.Xtra = GetXtraParams(sSerial)
            ' GetXtraParams returns Nothing when no exact, prefix or default entry exists, because
            ' Init registers no default extra parameters.
            If tr.Xtra Is Nothing Then tr.Xtra = ""
            If Not ignoreWeight Then ' Default weight (calculated depending on tr items)
                Dim weightParams As ParamsTResult.TRWeightParams = ParamsTResult.GetWeightParams(sSerial)
                tr.Weight = CalculateTResultWeight(tr, childItems, weightParams)
            End If
        End Sub

        ''' <summary>
        ''' Sets the item's weight and formats its description from the child-item parameters of the
        ''' parent result. It reads tr.Icone as it stands at call time, so the BadData check
        ''' reflects whatever icon tr currently carries.
        ''' </summary>
        Public Shared Sub ApplyToTResultItem(ByVal ri As TResultItem, ByVal tr As TResult, ByVal description As String)
            If ri Is Nothing Then Exit Sub
            If tr Is Nothing Then Exit Sub
            Dim tRChildItemp As ChildTRItemParams = GetChildItemsParams(tr.Serial)
            If tRChildItemp Is Nothing Then Exit Sub

            ' Weight
            If tRChildItemp.Weight >= 0 Then ' Specific Weight
                ri.Weight = tRChildItemp.Weight
            Else
                ' Without a fixed weight, an item weight already above zero is kept. Otherwise the
                ' result's DefWeight is applied only when it is positive, so an item at 0 with
                ' DefWeight -1 stays at 0.
                If ri.Weight <= 0 Then
                    Dim defWeight As Integer = GetWeightParams(tr.Serial).DefWeight
                    If defWeight > 0 Then ri.Weight = defWeight
                End If
            End If

            If Not String.IsNullOrEmpty(tRChildItemp.DescriptionFormatStr) AndAlso tr.Icone <> EnuIconType.BadData Then
                ' Scores strictly between 0 and 100 use DescriptionFormatStr. A score of 0, 100 or
                ' any other value takes the Ok path, with the registered Ok pattern or "(Ok) {0}".
                If ri.Score > 0 AndAlso ri.Score < 100 Then
                    description = _ApplyFormattedString(tRChildItemp.DescriptionFormatStr, description)
                Else
                    If Not String.IsNullOrEmpty(tRChildItemp.DescriptionFormatStr_IfOk) Then
                        description = _ApplyFormattedString(tRChildItemp.DescriptionFormatStr_IfOk, description)
                    Else
                        description = _ApplyFormattedString(C_OkFormatString, description)
                    End If
                End If
            End If
            ' Encoding runs after formatting, so characters that come from the format pattern
            ' itself are encoded too.
            If tRChildItemp.Description_HTMLEncode AndAlso Not description Is Nothing Then
                description = DBTools.HTMLEncode(description)
            End If
            ri.Description = description
        End Sub

        ''' <summary>
        ''' Fills a composite format pattern from a description that may pack several values
        ''' separated by Chr(4). It counts placeholders {0}, {1}, ... while each is present and its
        ''' first occurrence is not preceded by "{". That count decides whether the pattern is
        ''' returned unchanged, formatted with the whole description, or filled from the split
        ''' parts. Any exception, such as a FormatException for a placeholder beyond the counted
        ''' range, returns descr unchanged.
        ''' </summary>
        Private Shared Function _ApplyFormattedString(ByVal fStr As String, ByVal descr As String) As String
            Try
                If String.IsNullOrEmpty(fStr) Then Return descr
                If descr Is Nothing Then Return fStr

                Dim i As Integer = 0
                Dim p As Integer
                While True
                    ' For "{0} of {1}", the loop finds {0} at 0 and {1} at 7, stops at the missing
                    ' {2}, and i ends at 1 after the decrement. For "{0} {2}", the scan stops at
                    ' {1}, leaving i at 0; String.Format then throws for {2}, and descr is
                    ' returned.
                    p = fStr.IndexOf("{" + i.ToString + "}")
                    ' A p of 0 means a placeholder at the very start, which counts. A p of -1, or
                    ' a preceding "{" (an escaped brace), ends the scan.
                    If p <> 0 AndAlso (p <= 0 OrElse fStr.Chars(p - 1) = "{") Then Exit While
                    i += 1
                End While
                i -= 1
                ' When the pattern has no {0}, it is returned as is and descr is dropped.
                If i < 0 Then Return fStr
                If i = 0 Then Return String.Format(fStr, descr)

                ' With "{0} of {1}", descr "a" & Chr(4) & "b" gives "a of b". With only "a", the
                ' missing second part becomes "", giving "a of ". Parts beyond index i are
                ' ignored.
                Dim parts() As String = descr.Split(Chr(4))
                Dim args(i) As Object
                For p = 0 To i
                    If parts.Length > p Then args(p) = parts(p) Else args(p) = ""
                Next
                Return String.Format(fStr, args)
            Catch ex As Exception ' Error: Just return initial description
            End Try
            Return descr
        End Function

        ''' <summary>
        ''' Serials without a backslash are used as they are; others are reduced through
        ''' DBTools.LastInSplit on the backslash. Every registry lookup uses this reduced form.
        ''' </summary>
        Private Shared Function _ToShortSerial(ByVal serial As String) As String
            If Not serial.Contains("\") Then Return serial
            Return DBTools.LastInSplit(serial, "\")
        End Function

        ''' <summary>
        ''' Lookup order is the exact key, then the first key found while enumerating that the
        ''' serial starts with (not necessarily the longest), then "_Default". With keys "AB" and
        ''' "_Default", serial X\ABC shortens to "ABC" and returns the "AB" entry. With no match and
        ''' no default, the result is Nothing for T.
        ''' </summary>
        Private Shared Function _BestMatch(Of T)(ByVal serial As String, ByVal dict As Dictionary(Of String, T)) As T
            serial = _ToShortSerial(serial)
            Dim result As T = Nothing
            Dim result2 As T = result
            If dict.TryGetValue(serial, result2) Then Return result2
            For Each p As KeyValuePair(Of String, T) In dict
                If serial.StartsWith(p.Key) Then Return p.Value
            Next
            dict.TryGetValue("_Default", result2)
            Return result2
        End Function

        ''' <summary>
        ''' Only items with both a positive score and a positive weight are counted. With none, the
        ''' result is DefWeight, or 0 when DefWeight is negative. Otherwise the base is DefWeight,
        ''' or the average counted weight when DefWeight is negative, optionally scaled by a
        ''' quantity factor.
        ''' </summary>
        Private Shared Function CalculateTResultWeight(ByVal r As TResult, ByVal childItems As List(Of TResultItem), ByVal weightParams As ParamsTResult.TRWeightParams) As Integer
            If childItems Is Nothing Then Return 0
            Dim sum As Integer = 0
            Dim count As Integer = 0
            For Each ri As TResultItem In childItems
                If ri.Score > 0 AndAlso ri.Weight > 0 Then
                    count += 1
                    sum += ri.Weight
                End If
            Next
            If count <= 0 OrElse sum <= 0 Then
                If weightParams.DefWeight < 0 Then Return 0
                Return weightParams.DefWeight
            End If

            Dim res As Double
            res = weightParams.DefWeight
            If weightParams.DefWeight < 0 Then res = sum / count
            If weightParams.QuantityCoef <> 0 AndAlso count > 1 Then
                ' These defaults are written into weightParams itself, which is the instance
                ' stored in the registry, so the derived values persist for later calls that use
                ' the same entry. With QuantityCoef 0.2 and both coefficients unset, this gives
                ' 0.2 at 10 items and 0.1 at 50.
                If weightParams.QuantityCoef_at10items < 0 Then weightParams.QuantityCoef_at10items = weightParams.QuantityCoef
                If weightParams.QuantityCoef_at50items < 0 Then weightParams.QuantityCoef_at50items = weightParams.QuantityCoef_at10items / 2

                Dim quantCoeff As Double = weightParams.QuantityCoef
                If count > 50 Then
                    quantCoeff = weightParams.QuantityCoef_at50items
                Else
                    ' Up to 50 items, the coefficient comes from GLTools.F_Interpolation3Point
                    ' over the points (1, QuantityCoef), (10, at10) and (50, at50). Past 50 items,
                    ' the at-50 value is used flat.
                    quantCoeff = GLTools.F_Interpolation3Point(count, 1, weightParams.QuantityCoef, 10, weightParams.QuantityCoef_at10items, 50, weightParams.QuantityCoef_at50items, True)
                End If
                If quantCoeff < 0 Then quantCoeff = 0
                ' Each item beyond the first adds quantCoeff times the base. An average of 20 over
                ' 3 items with a coefficient of 0.1 gives 20 * (1 + 0.1 * 2) = 24. With 60 items
                ' and an at-50 coefficient of 0.05, the factor is 1 + 0.05 * 59 = 3.95.
                res *= (1 + quantCoeff * (count - 1))
            End If
            ' Math.Round uses banker's rounding by default, so 22.5 becomes 22 and 23.5 becomes
            ' 24.
            Return CInt(Math.Round(res))
        End Function

        ''' <summary>
        ''' A negative DefWeight means the average child weight is used. Negative coefficients at 10
        ''' and 50 items mean CalculateTResultWeight derives them.
        ''' </summary>
        Public Class TRWeightParams
            Public DefWeight As Integer = -1
            Public QuantityCoef As Double = 0
            Public QuantityCoef_at10items As Double = -1
            Public QuantityCoef_at50items As Double = -1
        End Class

        Public Class TRDescription
            Public Title As String
            Public Description As String
        End Class

        Public Class TRType
            Public IconType As EnuIconType
            Public HTMLEncode As Boolean = False
        End Class

        Public Class ChildTRItemParams
            Public Weight As Integer
            Public IconType As Integer
            Public DescriptionFormatStr As String
            Public DescriptionFormatStr_IfOk As String
            Public Description_HTMLEncode As Boolean = False
            Public Descr_AutoItemIfNoChildren As String
            Public AutoItem_ModuleID As String
        End Class

    End Class
End Namespace
