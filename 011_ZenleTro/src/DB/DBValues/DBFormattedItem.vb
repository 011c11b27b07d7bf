' Defines a named format template with its attached DBValues, registered by ID in a
' FormattedItemContainer that belongs to a PageDynStructure. The format text, default value and
' user comment are LocalizableStrings keyed by culture, and the first culture written to each also
' fills "DEFAULT". Format strings refer to conditions as "{IF name}" or "{IF !name}" and to values
' as P-numbers; the condition helpers scan and rename these, and a shared routine turns "{CODE ...
' CODE}" blocks in JSON-exported formats into PHP functions. _Container is not serialized, so only
' its name travels in _Serial_ContainerName. SetInherited and DSIOnUnpack rewrite that name,
' OnDynAllDeserialized then reattaches the item to a container, and RefreshUsedValues swaps
' deserialized values for the page's own instances.
Imports System.Runtime.Serialization
Imports zenleTro.DB.Actions
Imports zenleTro.DB.Exchange
Imports zenleTro.DB.Packs
Imports zenleTro.WebElement
Imports zenleTro.WebElement.DataType
Imports DBS = zenleTro.DB.Exchange.DBSerialization

Namespace DB.DBValues
<Serializable>
Public Class DBFormattedItem
    Implements IDBSerializableAdv, IDynStructItem

    'Static members -----------------------------------------
    Private Shared _NameCharRegexp = New System.Text.RegularExpressions.Regex("[a-zA-Z0-9_]")
    ''' <summary>
    ''' The constructor registers the item in ds under name, or under whatever ID the container's
    ''' AddData returns, before any values are attached. formatString and defaultValue are stored
    ''' under the "DEFAULT" culture only, and a Nothing argument leaves that part unset.
    ''' </summary>
    Public Shared Function Create(ds As PageDynStructure, name As String, formatString As String, Optional defaultValue As String = Nothing, Optional arVals() As DBValue = Nothing) As DBFormattedItem
        Dim retFI As New DBFormattedItem(ds, name)
        If arVals IsNot Nothing AndAlso UBound(arVals) >= 0 Then
            For i As Integer = 0 To UBound(arVals)
                retFI.AddValue(arVals(i))
            Next
        End If
        If formatString IsNot Nothing Then
            retFI("DEFAULT") = formatString
        End If
        If defaultValue IsNot Nothing Then
            retFI.DefaultValue("DEFAULT") = defaultValue
        End If
        Return retFI
    End Function

    'Note in web-element store a list of it's formattedItems
    'with id as ds.Page.FormattedItems.Add("shortname", fi1)

    'DB struct ------------------------------------------------
    'Do not modify directly for dynamic Elements
    'use GlobalDynFormattedItemContainer.RenameUnique and Update()
    <NonSerialized>
    Private _Container As FormattedItemContainer

    ''' <summary>
    ''' Holds the container name between serialization and OnDynAllDeserialized. SetInherited and
    ''' DSIOnUnpack rewrite it before reattachment, and it is cleared once the item is placed in a
    ''' container.
    ''' </summary>
    Private _Serial_ContainerName As String

    Private _ID As String
    ''' <summary>
    ''' Reading never returns Nothing, because the getter turns Nothing into "". The setter sends a
    ''' rename through the container's RenameUnique only when the item is already registered under a
    ''' non-empty current ID; the value that method returns, not the requested one, becomes the ID.
    ''' </summary>
    Public Property ID As String
        Get
            If _ID Is Nothing Then _ID = ""
            Return _ID
        End Get
        Set(value As String)
            If _Container IsNot Nothing AndAlso S1(_ID) AndAlso _Container.GetItem(_ID) IsNot Nothing Then
                Dim tmp As String = _ID
                value = _Container.RenameUnique(_ID, value, True)
            End If
            _ID = value
        End Set
    End Property
    ''' <summary>
    ''' Gives "containerName.ID", or "" when the item has no ID or no container. DSIPrintCaption
    ''' uses it as the caption.
    ''' </summary>
    Public Function FullID() As String
        If S0(_ID) OrElse _Container Is Nothing Then Return ""
        Return _Container.Name & "." & ID
    End Function
    'Localizable Variable ( _Format, _Format2, _DefaultValue, _formatValue)
    ' Old class variable _Format left for serialization - convert it
    'to _Format2 = new LocalizableString, set _Format2.SetValue(_Format, CurrentCulture()). _Format = removed by serialization

    Private _UsedValues As List(Of DBValue)
    ''' <summary>
    ''' The getter creates the list on first read, so callers can Add or Clear without a null check.
    ''' Dispose sets the field back to Nothing.
    ''' </summary>
    Public Property UsedValues As List(Of DBValue)
        Get
            If _UsedValues Is Nothing Then _UsedValues = New List(Of DBValue)
            Return _UsedValues
        End Get
        Set(value As List(Of DBValue))
            _UsedValues = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the page culture when the container, its DynS and its page all exist; otherwise it
    ''' falls back to the "DEFAULT" key.
    ''' </summary>
    Public Function CurrentCulture() As String
        If _Container IsNot Nothing AndAlso
        _Container.DynS IsNot Nothing AndAlso
            _Container.DynS.Page IsNot Nothing Then
            Return _Container.DynS.Page.Culture
        End If
        Return "DEFAULT"
    End Function


    ''' <summary>
    ''' These two LocalizableStrings are the live storage. The plain-string fields below are only
    ''' read once, to seed the LocalizableString the first time the getter runs after loading data
    ''' that still carries them.
    ''' </summary>
    Private _Format2 As LocalizableString ' Format ist jetzt local-fähig
    Private _DefaultValue2 As LocalizableString ' DefaultValue Local-fähig
    Private _Format As String ' shound be serilisable only
    Private _DefaultValue As String ' shound be serilisable only

    ''' <summary>
    ''' The default indexer, so item(culture) reads or writes the format. A Nothing culture means
    ''' CurrentCulture(). The getter creates _Format2 lazily and copies the legacy _Format into it
    ''' under the requested culture.
    ''' </summary>
    Default Public Property Format(culture As String) As String
        Get
            If culture Is Nothing Then culture = CurrentCulture()
            If _Format2 Is Nothing Then
                _Format2 = New LocalizableString
                'soll info aus _Format weby lesen
                If _Format IsNot Nothing Then
                    _Format2.SetValue(_Format, culture)
                End If
            End If
            Return _Format2.GetValue(culture)
        End Get
        Set(value As String)
            ' Example: on a fresh item, setting Format("de") = "x" stores "x" under both "de" and
            ' "DEFAULT", because no "DEFAULT" entry exists yet. A later Format("fr") = "y" stores
            ' only "fr".
            If culture Is Nothing Then culture = CurrentCulture()
            If _Format2 Is Nothing Then _Format2 = New LocalizableString
            _Format2.SetValue(value, culture)
            If S1(culture) AndAlso Not _Format2.Items.ContainsKey("DEFAULT") Then
                _Format2.SetValue(value, "DEFAULT")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Unlike the indexer, this does not create the LocalizableString, so it returns Nothing until
    ''' a format has been read or written.
    ''' </summary>
    Public ReadOnly Property FormatAsLS As LocalizableString
        Get
            Return _Format2
        End Get
    End Property
    ''' <summary>
    ''' Works the same way as Format: lazy creation, migration of the legacy _DefaultValue, and
    ''' seeding of "DEFAULT" on the first culture written.
    ''' </summary>
    Public Property DefaultValue(culture As String) As String
        Get
            If culture Is Nothing Then culture = CurrentCulture()
            If _DefaultValue2 Is Nothing Then
                _DefaultValue2 = New LocalizableString
                'soll info aus _DefaultValue weby lesen
                If _DefaultValue IsNot Nothing Then _DefaultValue2.SetValue(_DefaultValue, culture)
            End If
            Return _DefaultValue2.GetValue(culture)
        End Get
        Set(value As String)
            If culture Is Nothing Then culture = CurrentCulture()
            If _DefaultValue2 Is Nothing Then _DefaultValue2 = New LocalizableString
            _DefaultValue2.SetValue(value, culture)
            If S1(culture) AndAlso Not _DefaultValue2.Items.ContainsKey("DEFAULT") Then
                _DefaultValue2.SetValue(value, "DEFAULT")
            End If
        End Set
    End Property
    Public ReadOnly Property DefaultAsLS As LocalizableString
        Get
            Return _DefaultValue2
        End Get
    End Property

    Private _UserComment As LocalizableString
    ''' <summary>
    ''' A per-culture note with the same "DEFAULT" seeding rule. It has no legacy field to migrate.
    ''' </summary>
    Public Property UserComment(culture As String) As String
        Get
            If culture Is Nothing Then culture = CurrentCulture()
            If _UserComment Is Nothing Then
                _UserComment = New LocalizableString
            End If
            Return _UserComment.GetValue(culture)
        End Get
        Set(value As String)
            If culture Is Nothing Then culture = CurrentCulture()
            If _UserComment Is Nothing Then _UserComment = New LocalizableString
            _UserComment.SetValue(value, culture)
            If S1(culture) AndAlso Not _UserComment.Items.ContainsKey("DEFAULT") Then
                _UserComment.SetValue(value, "DEFAULT")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Stores a clone, so later edits to lsComment do not change this item. Passing Nothing removes
    ''' the comment.
    ''' </summary>
    Public Sub SetCloneUserComment(lsComment As LocalizableString)
        If lsComment Is Nothing Then
            _UserComment = Nothing
        Else
            _UserComment = lsComment.Clone
        End If
    End Sub
    Public Function GetUserCommentLS() As LocalizableString
        Return _UserComment
    End Function

    Public ReadOnly Property Container As FormattedItemContainer
        Get
            Return _Container
        End Get
    End Property

    ''' <summary>
    ''' An auto-property that is not read or written anywhere in this class.
    ''' </summary>
    Public Property LinkedToHTMLModifier As Boolean

    Private _UniqueID As String
    ''' <summary>
    ''' Generated lazily once, as "WP" plus the first 10 hex digits of a new GUID with its dashes
    ''' removed (12 characters). OnDynAllDeserialized clears it for paste and unpack, so copies get
    ''' a fresh identity.
    ''' </summary>
    Public ReadOnly Property DSIUniqueID As String Implements IDynStructItem.DSIUniqueID
        Get
            If String.IsNullOrEmpty(_UniqueID) Then _UniqueID = "WP" & Guid.NewGuid.ToString.Replace("-", "").Substring(0, 10)
            Return _UniqueID
        End Get
    End Property

    ''' <summary>
    ''' With no ds, the item stays detached and its ID stays "". With ds, the ID comes from AddData,
    ''' which may differ from idStr. On this first assignment _ID is still unset, so the ID setter
    ''' skips RenameUnique.
    ''' </summary>
    Public Sub New(ds As PageDynStructure, idStr As String)
        If ds IsNot Nothing Then
            _Container = ds.DynFormattedItemContainer
            ID = _Container.AddData(idStr, Me, False)
        End If
    End Sub
    Public Sub ResetValList()
        UsedValues.Clear()
    End Sub
    Public Sub AddValue(value As DBValue)
        UsedValues.Add(value)
    End Sub
    ''' <summary>
    ''' An item counts as empty when it has no ID, or when it has no default value, no used values,
    ''' and its format is either blank or contains "{P". Reading Format here creates _Format2 if it
    ''' is missing.
    ''' </summary>
    Public Function IsEmpty(Optional culture As String = Nothing) As Boolean
        Return S0(ID) OrElse
                (S0(DefaultValue(culture)) AndAlso
                UsedValues.Count < 1 AndAlso
                (S0(Format(culture)) OrElse Format(culture).IndexOf("{P") >= 0))
    End Function

    Public Sub Dispose()
        'remove from container
        If _Container IsNot Nothing Then
            ' _Container is cleared before Remove is called. If removal calls back into Dispose,
            ' that second call skips this branch and falls through to the field clearing below.
            Dim tmpCont As FormattedItemContainer = _Container
            _Container = Nothing
            ' When the item is found and removed, this call returns here and leaves the clearing
            ' of the remaining fields to any re-entry.
            If tmpCont.GetItem(ID) IsNot Nothing Then 'nur wen im Container, sonst Rekursionsfehler
                tmpCont.Remove(ID)
                Exit Sub
            End If
        End If
        _ID = "[Deleted]"
        _Format2 = Nothing
        _DefaultValue2 = Nothing
        _Format = Nothing
        _DefaultValue = Nothing
        _UserComment = Nothing
        'remove DBValues
        For Each v In UsedValues
            v.Dispose()
        Next
        UsedValues.Clear()
        _UsedValues = Nothing
    End Sub
    ''' <summary>
    ''' If Item contains only one value, return value and dispose Item
    ''' </summary>
    ''' <returns>Value or Nothing</returns>
    Public Function TransformIntoDBValue(Optional disposeItem As Boolean = True) As DBValue
        ' Returns Nothing for zero values or for two or more. The clone is taken before Dispose,
        ' because Dispose disposes the original values.
        If UsedValues.Count <> 1 Then Return Nothing
        Dim ret As DBValue = UsedValues(0).Clone
        If disposeItem Then
            Me.Dispose
        End If
        Return ret
    End Function
    ''' <summary>
    ''' Leaves only "DEFAULT" format
    ''' </summary>
    Public Sub ClearLocalizedFormats()
        Dim ls As LocalizableString = FormatAsLS
        ' Does nothing when there is no format, or when it has at most one culture entry.
        If ls Is Nothing OrElse ls.Items.Count < 2 Then Exit Sub
        ' Keeps the value that GetValue(Nothing) resolves to, empties every culture entry, and
        ' writes that value back with a Nothing culture.
        Dim defString As String = ls.GetValue(Nothing)
        ls.Items.Clear()
        ls.SetValue(defString, Nothing)
    End Sub
    Public Overridable Function InheritedReadOnly() As Boolean
        ' Items placed by SetInherited into a container whose name carries the "B:" prefix report
        ' themselves as read-only inherited copies.
        Return (_Container IsNot Nothing AndAlso _Container.Name.StartsWith("B:"))
    End Function
    'only fr Webobsrver
    Public Sub JSONAdd(ByVal jsonContainer As Dictionary(Of String, Object))
        'not list conditions or if-variable
        'oder immer, welche Values und Formats??? Nur &-Cmds!!!0
        If Not IsEmpty Then
            Dim jsonFItem As New Dictionary(Of String, Object)
            If Me.UsedValues.Count > 0 Then
                ' The dictionary values are typed Object, so the Add on the next lines is a
                ' late-bound call on this List(Of Integer).
                jsonFItem.Item("Values") = New List(Of Integer)
                For Each v As DBValue In Me.UsedValues
                    jsonFItem.Item("Values").Add(v.IndexInPage)
                Next
            End If
            If _Format2 IsNot Nothing AndAlso Not _Format2.IsEmpty Then
                ' Clones are stored, so TransformCodeInFormatToPHPFunctions can rewrite the
                ' exported formats without touching this item.
                jsonFItem.Item("Format") = _Format2.Clone
            End If
            If _DefaultValue2 IsNot Nothing AndAlso Not _DefaultValue2.IsEmpty Then
                jsonFItem.Item("Default") = _DefaultValue2.Clone
            End If
            jsonContainer(Me.ID) = jsonFItem
        End If
    End Sub

    ''' <summary>
    ''' Works on output in the JSONAdd shape: jsonFItems("Containers") maps container names to
    ''' dictionaries of item ID to item JSON. Only containers whose name ends in "FormattedItems"
    ''' are processed. The "Format" LocalizableStrings there are rewritten in place, and the return
    ''' value is the text of all generated PHP functions. It returns Nothing when there is no
    ''' "Containers" key, and "" when no code block is found.
    ''' </summary>
    Public Shared Function TransformCodeInFormatToPHPFunctions(jsonFItems As Dictionary(Of String, Object)) As String
        If jsonFItems Is Nothing OrElse jsonFItems.Count < 1 OrElse Not jsonFItems.ContainsKey("Containers") Then Return Nothing
        Dim accRes As String = ""
        ' A single counter for the whole call, so function names OEFICode0, OEFICode1, and so on
        ' are unique across all containers, items and cultures.
        Dim pCodeNr As Integer = 0
        Dim codeStart As String = "{CODE"
        Dim codeEnd As String = "CODE}"
        'go through REAL FItems, modify fomat, add resulting functions to accRes
        For Each cont In jsonFItems("Containers").Keys
            If Not cont.EndsWith("FormattedItems") Then Continue For
            For Each kvp As KeyValuePair(Of String, Object) In CType(jsonFItems("Containers")(cont), Dictionary(Of String, Object))
                Dim fiName As String = kvp.Key
                Dim jFI As Dictionary(Of String, Object) = kvp.Value
                If jFI Is Nothing OrElse Not jFI.ContainsKey("Format") Then Continue For
                Dim ls As LocalizableString = jFI("Format")
                If ls Is Nothing Then Continue For
                ' The keys are copied because each culture entry is reassigned at the end of its
                ' iteration.
                For Each lsStringKey As String In New List(Of String)(ls.Items.Keys) 'need new possible?
                    Dim lsstring As String = ls.Items(lsStringKey)
                    If S0(lsstring) Then Continue For
                    'go through "{CODE *** CODE}" and add |MODCODE|, if not pure R the onForm. function, set it to ls
                    Dim modForm As String = lsstring
                    Dim startPos As Integer = -1
                    ' pAdded is how much shorter modForm has become than lsstring so far.
                    ' Subtracting it maps a position found in lsstring to the same spot in
                    ' modForm.
                    Dim pAdded As Integer = 0
                    Dim pCodeEndPos As Integer = 0
                    Do
                        startPos = lsstring.IndexOf(codeStart, startPos + 1)
                        If startPos < 0 Then Exit Do
                        startPos += codeStart.Length
                        ' A block counts only when the character right after "{CODE" sorts below
                        ' "A", such as a space or a line break. "{CODEX" is skipped.
                        If lsstring(startPos) >= "A" Then Continue Do
                        'go to end pos
                        pCodeEndPos = lsstring.IndexOf(codeEnd, startPos)
                        If pCodeEndPos <= startPos Then Exit Do
                        Dim code As String = lsstring.Substring(startPos, pCodeEndPos - startPos)
                        code = DBTools.TrimSpacesAndLineBreaks(code)
                        If S0(code) Then Continue Do
                        'code in php function with $p array
                        Dim phpFunction As String = "OEFICode" & pCodeNr.ToString
                        ' A block whose trimmed content is exactly the function name about to be
                        ' generated is treated as already converted, and scanning of this string
                        ' stops.
                        If phpFunction = code Then Exit Do 'don't add recursive function code
                        Dim fullCode As String = Environment.NewLine
                        fullCode &= "function " & phpFunction & "($p) { if (!is_array($p)) return '';" & Environment.NewLine
                        'replace P10 {CODE  {IF P10}...
                        'by $p[10] {CODE  {IF $p[10]}...
                        Dim pCode As String = code
                        Dim pPos As Integer = -1
                        Dim conv As Integer = 0
                        Do
                            ' Positions are searched in pCode, the untouched copy, while the
                            ' replacements go into code. conv records the growth so far: each
                            ' replacement lengthens code by 3, so conv drops by 3.
                            pPos = pCode.IndexOf("P", pPos + 1)
                            If pPos < 0 OrElse pPos >= pCode.Length - 1 Then Exit Do
                            ' A "P" preceded by a letter, digit or underscore is part of a longer
                            ' name, so it is skipped.
                            If pPos > 0 AndAlso _NameCharRegexp.Match(pCode(pPos - 1)).Success Then Continue Do 'no char or digit before
                            Dim pPos0 As Integer = pPos + 1
                            'letzte Ziffer P{pPos0} bestimmen
                            While pPos0 < pCode.Length AndAlso pCode(pPos0) >= "0" AndAlso pCode(pPos0) <= "9"
                                pPos0 += 1
                            End While
                            If pPos0 <= pPos + 1 Then Continue Do 'keine Ziffer
                            Dim pNumber As String = pCode.Substring(pPos + 1, pPos0 - pPos - 1)
                            'P{pNumber} in php-array-index ($p[{pNumber}]) in news umwandeln
                            code = code.Substring(0, pPos - conv) & "$p[" & pNumber & "]" & code.Substring(pPos0 - conv)
                            conv += "P".Length - "$p[]".Length
                        Loop
                        'additing php return, if not exists
                        If Not code.Contains("return") Then
                            'maybe end with ";" - test
                            If code.EndsWith(";") Then
                                code = code.Substring(0, code.Length - 1)
                            End If
                            ' When the code has no "return" of its own, a trailing ";" is dropped
                            ' and "return " is put in front. Example: "$p[1] + $p[2]" becomes
                            ' "return $p[1] + $p[2];" once the semicolon check below runs.
                            code = String.Format("return {0}", code)
                        End If
                        If Not code.EndsWith(";") AndAlso Not code.EndsWith("}") Then
                            code &= ";"
                        End If
                        fullCode &= vbTab & code & Environment.NewLine
                        fullCode &= "} //in " & fiName & Environment.NewLine
                        accRes &= fullCode
                        pCodeNr += 1
                        'put phpFunction into string
                        Dim phpFnCode As String = " " & phpFunction & " "
                        ' Only the text between the markers is replaced. Example: "{CODE P1+P2
                        ' CODE}" becomes "{CODE  OEFICode0  CODE}", because the markers themselves
                        ' are kept.
                        modForm = modForm.Substring(0, startPos - pAdded) & phpFnCode &
                            modForm.Substring(pCodeEndPos - pAdded)
                        pAdded += pCodeEndPos - startPos - phpFnCode.Length
                    Loop
                    ls.Items(lsStringKey) = modForm
                Next
            Next
        Next
        Return accRes
    End Function

    'Conditions ----------------------------------------
    Public Function GetUsedConditionNames() As List(Of String)
        ' Returns Nothing, not an empty list, when there is no format. Callers check for that.
        If _Format2 Is Nothing OrElse _Format2.Items.Count < 1 Then Return Nothing
        Dim ifs As New List(Of String)
        Dim lseps As String() = New String() {"{IF "}
        For Each lskey As String In _Format2.Items.Keys
            Dim lsstring As String = _Format2.Items(lskey)
            If S0(lsstring) Then Continue For
            'cuts only {IF x} and {IF !x}, not R-functions P0...
            Dim sldiv As String() = lsstring.Split(lseps, StringSplitOptions.None)
            For i As Integer = 1 To UBound(sldiv)
                If S0(sldiv(i)) Then Continue For
                Dim closePos As Integer = sldiv(i).IndexOf("}")
                If closePos < 0 Then Continue For 'No brace found
                Dim condName As String = sldiv(i).Substring(0, closePos)
                If S0(condName) Then Continue For
                If condName.StartsWith("!") Then condName = condName.Substring(1)
                If condName.Length >= 2 AndAlso
                    condName(0) = "P" AndAlso
                    (condName(1) >= "0" And condName(1) <= "9") Then
                    'is an R-Command, not a condition
                    Continue For
                End If
                If Not ifs.Contains(condName) Then
                    ifs.Add(condName)
                End If
            Next
        Next
        Return ifs
    End Function
    Public Sub UpdateConditionName(oldName As String, newName As String)
        ' Exits when the name is unchanged, when newName fails S0, or when there are no formats.
        If String.Equals(oldName, newName) OrElse S0(newName) OrElse
            _Format2 Is Nothing OrElse _Format2.Items.Count <= 0 Then Exit Sub
        Dim lskeys As List(Of String) = New List(Of String)(_Format2.Items.Keys)
        For Each lskey As String In lskeys
            If Not _Format2.Items.ContainsKey(lskey) Then Continue For
            Dim lsstring As String = _Format2.Items(lskey)
            If S0(lsstring) Then Continue For
            Dim strPos As String = "{IF " & oldName & "}"
            Dim strNeg As String = "{IF !" & oldName & "}"
            Dim strPosNew As String = "{IF " & newName & "}"
            Dim strNegNew As String = "{IF !" & newName & "}"
            ' Both the "{IF name}" and "{IF !name}" forms are replaced in every culture. The
            ' negated replacement starts from the string already updated for the positive form, so
            ' both changes are kept.
            If lsstring.Contains(strPos) Then
                lsstring = lsstring.Replace(strPos, strPosNew)
                _Format2.Items(lskey) = lsstring
            End If
            If lsstring.Contains(strNeg) Then
                _Format2.Items(lskey) = lsstring.Replace(strNeg, strNegNew)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Names that already start with the prefix are left alone, so calling this again with the same
    ''' prefix does not double it. Example: "cond" becomes "B:cond".
    ''' </summary>
    Private Sub AddPrefixToConditionNames(prefToAdd As String)
        Dim condNames As List(Of String) = GetUsedConditionNames()
        If condNames Is Nothing Then Exit Sub
        For Each cn As String In condNames
            If cn.StartsWith(prefToAdd) Then Continue For
            UpdateConditionName(cn, prefToAdd & cn)
        Next
    End Sub

    'Serialization ---------------------------------------------------

    <OnSerializing()>
    Private Sub OnSerializing(ByVal context As StreamingContext)
        ' Runs only while DB functionality is active. Reading DSIUniqueID forces the lazy ID to be
        ' created so that it is serialized with the item.
        If DBElem.WEDynamic.DBFunctionalityActivated Then
            'Serialization: store connected Values or Mem as plain elements
            OnDynSerializing(context)
            Dim uid As String = DSIUniqueID
            ' An item that was deserialized but not yet reattached still carries its container
            ' name. That name is kept, because overwriting it with Nothing would lose the
            ' container.
            If Not _Serial_ContainerName Is Nothing AndAlso _Container Is Nothing Then Exit Sub 'sonst wird _Serial_ContainerName überschrieben
            If _Container IsNot Nothing Then
                _Serial_ContainerName = _Container.Name
            Else
                _Serial_ContainerName = Nothing
            End If
        End If
    End Sub

    <OnDeserialized()>
    Private Sub OnDeserialized(ByVal context As StreamingContext)
        ' Only queues the item through DBS.NeedUpdate. Reattaching to a container happens later in
        ' OnDynAllDeserialized, once the whole structure has loaded.
        OnDynDeserialized(context)
        DBS.NeedUpdate(Me)
    End Sub
    ''' <summary>
    ''' Repeats the container-name capture from OnSerializing for callers that go through the
    ''' IDBSerializable interface.
    ''' </summary>
    Private Sub OnDynSerializing(ByVal context As StreamingContext) Implements IDBSerializable.OnDynSerializing
        If Not DBElem.WEDynamic.DBFunctionalityActivated Then Exit Sub
        Dim uid As String = DSIUniqueID
        If _Serial_ContainerName IsNot Nothing AndAlso _Container Is Nothing Then Exit Sub 'sonst wird _Serial_ContainerName überschrieben
        If _Container IsNot Nothing Then
            _Serial_ContainerName = _Container.Name
        Else
            _Serial_ContainerName = Nothing
        End If
    End Sub

    Private Sub OnDynDeserialized(ByVal context As StreamingContext) Implements IDBSerializable.OnDynDeserialized
        DBS.NeedUpdate(Me, False, False)
        'update via DS Deserialisation
    End Sub

    ''' <summary>
    ''' Will not be called if Item is readonly (in BasePack)
    ''' </summary>
    Friend Sub SetInherited(parentLevel As Integer, Optional ds As PageDynStructure = Nothing) Implements IDBSerializableAdv.SetInherited 'calls for entities linked by LinkedFromID
        ' Works only on items that are not yet reattached (the container name is set) and only
        ' when parentLevel is at least 1. The "B:" prefix built from parentLevel goes on both the
        ' container name and every condition name, which is what InheritedReadOnly later checks.
        If parentLevel < 1 OrElse _Serial_ContainerName Is Nothing Then Exit Sub
        Dim pref As String = StrRepeat("B:", parentLevel)
        If S1(_Serial_ContainerName) Then _Serial_ContainerName = pref & _Serial_ContainerName
        'do the same for Conditions and R-Commands linked in _Format2/_DefaultFormat2
        AddPrefixToConditionNames(pref)
    End Sub

    Friend Sub OnDynAllDeserialized(ds As PageDynStructure, parentLevel As Integer, mode As DBSerialization.EnuDeserializeMode) Implements IDBSerializableAdv.OnDynAllDeserialized
        ' An item already in a container is left untouched, so repeated calls are harmless.
        If _Container IsNot Nothing Then
            Exit Sub
        End If
        ' Paste and unpack give the item a new unique ID so it does not share identity with its
        ' source; the next line generates it.
        If mode = DBS.EnuDeserializeMode.dmPaste Or mode = DBS.EnuDeserializeMode.dmUnPack Then _UniqueID = Nothing
        Dim uid As String = DSIUniqueID
        If ds Is Nothing Then
            _Serial_ContainerName = Nothing
            Exit Sub
        End If
        Dim c As FormattedItemContainer = ds.DynFormattedItemContainer 'II anpassen nach Container-Cases
        Dim cName As String = _Serial_ContainerName
        If cName IsNot Nothing Then
            ' A named special container is created on demand. Without a stored name, the page's
            ' default FormattedItem container is used.
            If Not ds.DynSpecialContainers.ContainsKey(cName) Then
                ds.DynSpecialContainers(cName) = New FormattedItemContainer(ds)
            End If
            c = DirectCast(ds.DynSpecialContainers(cName), FormattedItemContainer)
        End If
        'Container looking for same item DONE
        Dim i As DBFormattedItem = c.GetItem(Me.ID)
        ' If another item already holds this ID in the target container, this one stays detached
        ' and keeps its _Serial_ContainerName.
        If i IsNot Nothing AndAlso Not i.Equals(Me) Then
            'add item with this ID already exists
            Exit Sub
        End If
        _Container = c
        If i Is Nothing Then
            'not found -> add
            c.AddData(Me.ID, Me, False)
        End If
        ' Inherited read-only items are scheduled for a refresh through DBS.ScheduleRefreshFItem.
        If InheritedReadOnly() Then
            'to install not forget ScheduleRefreshFItem
            DBS.ScheduleRefreshFItem(Me)
        End If
        _Serial_ContainerName = Nothing
    End Sub

    ''' <summary>
    ''' Update Format-cell (set to default, if error)
    ''' </summary>
    Friend Sub RefreshUsedValues(ByVal ds As PageDynStructure)
        ' Deserialized values can be separate copies of values the page already holds. Each one
        ' not found in ds.DynValues is looked up by unique ID and replaced with the page's
        ' instance; when no match exists, an error is logged and the entry is left as it is.
        If ds Is Nothing Then Exit Sub
        For index As Integer = 0 To UsedValues.Count - 1
            Dim i As DBValue = UsedValues(index)
            If i Is Nothing OrElse ds.DynValues.Contains(i) Then Continue For
            Dim val As DBValue = ds.FindDBValueByUniqueID(i.DSIUniqueID)
            If val Is Nothing Then
                DBErrorLog("DynS Deserial: FItem UsedValues resynchronisation error")
            Else
                If Not i.Equals(val) Then
                    'differenes possible, if two FormattedItems as copy in it DynP
                    UsedValues(index) = val
                End If
            End If
        Next
    End Sub
    Public Function DSIAllUsedSources(Optional accList As List(Of String) = Nothing) As List(Of String) Implements IDynStructItem.DSIAllUsedSources
        ' With no values, accList is returned as passed in, which may be Nothing. Source IDs are
        ' added only once and only when they pass S1.
        If UsedValues.Count < 1 Then Return accList
        If accList Is Nothing Then accList = New List(Of String)
        For Each v As DBValue In UsedValues
            If v Is Nothing Then Continue For
            Dim srcID As String = v.GetFullSrcID
            If S1(srcID) AndAlso Not accList.Contains(srcID) Then
                accList.Add(srcID)
            End If
        Next
        Return accList
    End Function
    Public Function DSIAllUsedItems(Optional accList As List(Of IDynStructItem) = Nothing) As List(Of IDynStructItem) Implements IDynStructItem.DSIAllUsedItems
        ' Requires an attached container with a DynS and an existing format. Otherwise accList is
        ' returned unchanged.
        If _Container Is Nothing OrElse _Format2 Is Nothing Then Return accList
        Dim ds As PageDynStructure = _Container.DynS
        If ds Is Nothing Then Return accList
        If accList Is Nothing Then accList = New List(Of IDynStructItem)
        'Add connected DBValues
        For Each v As DBValue In UsedValues
            If v Is Nothing OrElse accList.Contains(v) Then Continue For
            accList.Add(v)
        Next
        'Add Conditions
        Dim condNames As List(Of String) = GetUsedConditionNames()
        If condNames IsNot Nothing Then
            For Each cn As String In condNames
                ' Conditions are resolved by name in ds.DynConditions. A name with no matching
                ' condition is skipped.
                Dim cd As DBCondition = DirectCast(PageDynStructure.DynFindByName(cn, ds.DynConditions), DBCondition)
                If cd Is Nothing OrElse accList.Contains(cd) Then Continue For
                accList.Add(cd)
            Next
        End If
        Return accList
    End Function
    Public Function DSIPrintCaption(Optional infoType As Integer = 0) As String Implements IDynStructItem.DSIPrintCaption
        Dim showName As String = FullID()
        If S0(showName) Then
            Return ""
        Else
            Return showName
        End If
    End Function
    Public Function DSIIsFromPack(packPref As String, Optional packElIDs As List(Of String) = Nothing, Optional pageElements As List(Of WebElement.Elements.ElementBase) = Nothing) As Boolean Implements IDynStructItem.DSIIsFromPack
        ' Inherited read-only items never count as part of a pack. An ID of the form
        ' "packPref!..." marks an item that a pack added.
        If S0(packPref) OrElse InheritedReadOnly() Then Return False
        If _ID IsNot Nothing AndAlso _ID.StartsWith(packPref & "!") Then Return True 'from pack added FI
        If _ID IsNot Nothing AndAlso packElIDs IsNot Nothing AndAlso 'has connection to pack-DynS
            _ID.Contains(".") Then
            ' Example: ID "el5.title" belongs to the pack when packElIDs contains "el5".
            Dim el As String = FirstInSplit(_ID, ".")
            If packElIDs.Contains(el) Then Return True
        End If
        Return False
    End Function
    Public Sub DSIOnUnpack(packPref As String, Optional allItems As List(Of IDynStructItem) = Nothing, Optional targetDS As PageDynStructure = Nothing) Implements IDynStructItem.DSIOnUnpack
        If S0(packPref) Then Exit Sub
        'make def
        If _Serial_ContainerName IsNot Nothing AndAlso S1(_ID) Then
            ' The container name and ID are joined, passed through the pack rename, and split
            ' again at the first ".". An empty result, or one without a ".", leaves both fields
            ' unchanged.
            Dim modID As String = _Serial_ContainerName & "." & _ID
            modID = DBPackManager.ModifySrcIDOnUnpack(modID, packPref)
            If String.IsNullOrEmpty(modID) Then
                'this click-container for pack, where id not found
                Exit Sub
            End If
            Dim dPos As Integer = modID.IndexOf(".")
            If dPos < 0 Then Exit Sub
            _Serial_ContainerName = modID.Substring(0, dPos)
            _ID = modID.Substring(dPos + 1)
        End If
        Dim condNames As List(Of String) = GetUsedConditionNames()
        If condNames IsNot Nothing Then
            For Each cn As String In condNames
                ' Condition names in every culture's format are renamed through
                ' DBPackManager.ModifyNameOnUnpack.
                UpdateConditionName(cn, DBPackManager.ModifyNameOnUnpack(cn, packPref))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Lets the IDynStructItem interface reach the same Dispose, including removal from the
    ''' container.
    ''' </summary>
    Public Sub DSIDispose() Implements IDynStructItem.DSIDispose
        Dispose()
    End Sub
End Class
End Namespace
