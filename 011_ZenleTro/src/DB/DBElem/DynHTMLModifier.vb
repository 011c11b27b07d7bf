Imports zenleTro.DB.DBValues
Imports zenleTro.DB.Exchange
Imports System.Runtime.Serialization
Namespace DB.DBElem
   ''' <summary>
   ''' Restoration of a Field instance. 
   ''' Provides formatting of the displayed code.
   ''' </summary>
   <Serializable()> Public Class DynHTMLModifier
      Implements IDBSerializableAdv

#Region "Variables, Properties - General"
      Private [_ParentEl] As DBElement
      Private [_ModifierName] As String   'ID # Class
      Private [_ParentTagNameForEditor] As String
      Private [_DefValueSetManually] As Boolean
      Private [_FormattedItem] As DBFormattedItem

      Public Property DefValueSetManually As Boolean
         Get
            Return _DefValueSetManually
         End Get
         Set(value As Boolean)
            _DefValueSetManually = value
         End Set
      End Property

      Public Property FormattedItem(Optional initIfNull As Boolean = False, Optional reconnectIfNull As Boolean = False) As DBFormattedItem
         Get
            ' Reconnecting comes before initializing so that an item already in a container is
            ' reused. If a new item were created first, this lookup would never run.
            If _FormattedItem Is Nothing Then
               If reconnectIfNull Then Me.ReconnectWithFItemInContainer(Nothing, False, -1)
            End If

            If _FormattedItem Is Nothing Then
               If initIfNull Then Me.InitFormattedItem()
            End If

            Return _FormattedItem
         End Get
         Set(value As DBFormattedItem)
            _FormattedItem = value
         End Set
      End Property

      Public Property ModifierName As String   'ID # Class
         Get
            Return _ModifierName
         End Get
         Set(value As String)
            _ModifierName = value
         End Set
      End Property

      Public Overloads ReadOnly Property FullID(Optional neverIncludeContainer As Boolean = False) As String
         Get
            If FormattedItem Is Nothing Then
               Return ""
            End If

            Dim neID As String = ""
            If neverIncludeContainer Then
               neID = FormattedItem.ID
            Else
               neID = FormattedItem.FullID
               ' A full ID without the "B:" prefix is replaced by the short ID.
               If Not neID.StartsWith("B:") Then
                  neID = FormattedItem.ID
               End If
            End If

            Return neID
         End Get
      End Property

      'If you want to know the name used in the field editor, use this method (if empty - returns the classic name)
      Public ReadOnly Property NameForEditor() As String
         Get
            ' Without an editor name, ModifierName is returned unchanged.
            If S0([_ParentTagNameForEditor]) Then Return ModifierName

            Dim neNm As String = ModifierName
            If S0(neNm) Then Return [_ParentTagNameForEditor]

            ' A leading dot is removed before splitting so that it does not count as the first
            ' separator.
            If neNm.StartsWith(".") Then neNm = neNm.Substring(1)
            Dim secondNm As String = AllExceptFirstInSplit(neNm, ".")
            Return [_ParentTagNameForEditor] & "." & secondNm
         End Get
      End Property
      Public Sub SetNameForEditor(name As String)
         _ParentTagNameForEditor = name
      End Sub

      Private Function ParentPage() As WebElement.Page
         If [_ParentEl] Is Nothing Then Return Nothing

         Return [_ParentEl].Page
      End Function

      Private Function CurrentCulture() As String
         Dim p As WebElement.Page = ParentPage()
         If p Is Nothing Then Return Nothing

         Return p.Culture
      End Function

      ''' <summary>
      ''' Used when displaying a field in a code output cell, eg when sorting by the given field (formatting can contain placeholders () for the value) 
      ''' </summary>
      Public Property Format() As String
         Get
            If Me.FormattedItem Is Nothing Then Return ""
            Return Me.FormattedItem()(CurrentCulture)
         End Get
         Set(value As String)
            If Me.FormattedItem Is Nothing Then InitFormattedItem()
            Me.FormattedItem()(CurrentCulture) = value
         End Set
      End Property

      Public Property DefaultValue() As String
         Get
            If Me.FormattedItem Is Nothing Then Return ""
            Return Me.FormattedItem.DefaultValue(CurrentCulture)
         End Get
         Set(value As String)
            If Me.FormattedItem Is Nothing Then InitFormattedItem()
            Me.FormattedItem.DefaultValue(CurrentCulture) = value
         End Set
      End Property

#End Region

#Region "Constructor, Init"

      Public Sub New(parent As DBElement, id As String) 'ID je zpravidla *ID elementu # *jm√©no pole
         [_ParentEl] = parent
         [_ModifierName] = id
         If [_ParentEl] IsNot Nothing Then
            Dim pg As WebElement.Page = [_ParentEl].Page
         End If

      End Sub
      Public Sub Dispose(Optional removeFromParent As Boolean = False)
         If Me.FormattedItem IsNot Nothing Then Me.FormattedItem.Dispose()

         ' Removal from the parent's list happens only on request; the item is disposed in either
         ' case.
         If removeFromParent AndAlso [_ParentEl] IsNot Nothing Then [_ParentEl].HtmlModifiers.Remove(Me)
      End Sub

      ''' <summary>
      ''' Requires _ParentEl and its page, because the item is created in that page's DB under
      ''' GetCorrectFItemShortID.
      ''' </summary>
      Private Sub InitFormattedItem()
         Me.FormattedItem = New DBFormattedItem(Me.[_ParentEl].Page.DB, GetCorrectFItemShortID)
         Me.FormattedItem.LinkedToHTMLModifier = True
      End Sub

      Public Sub Reset(Optional onlyValList As Boolean = True)
         If Not onlyValList Then
            ' These setters create the item if it is missing.
            Me.Format = ""
            Me.DefaultValue = ""
         End If

         If Me.FormattedItem IsNot Nothing Then Me.FormattedItem.ResetValList()
      End Sub

      Public Sub AddProperty(propStrID As String)
         ' The item is created even when the property ID is unknown and no value gets added.
         If [_ParentEl] Is Nothing Then Exit Sub
         If Me.FormattedItem Is Nothing Then InitFormattedItem()

         Dim pVal As DBValue = [_ParentEl].GetPropertyValue(propStrID)
         If pVal IsNot Nothing Then Me.FormattedItem.AddValue(pVal)
      End Sub

      Public Sub JSONAdd(jsonModifiersContainer As Dictionary(Of String, Object))
         If jsonModifiersContainer Is Nothing Then Return
         ' Empty items and nameless modifiers are not exported. A second modifier with the same
         ' name overwrites the entry.
         If Me.FormattedItem Is Nothing OrElse Me.FormattedItem.IsEmpty(Nothing) Then Return

         If S0(FullID) OrElse S0(Me.ModifierName) Then Return

         Dim subCont As New Dictionary(Of String, Object)
         subCont("FormattedItem") = FullID
         jsonModifiersContainer(Me.ModifierName) = subCont
      End Sub


#End Region


#Region "Conversion to script code"

      ''' <summary>
      ''' Code displayed in the resulting file
      ''' </summary>
      Public Function PHPInlineCode(insideIterationZone As Boolean) As String
         If S0(Me.ModifierName) Then Return ""

         ' With no format and no used values, the default value is emitted as literal text instead
         ' of a PHP reference.
         If S0(Me.Format) Then
            If Me.FormattedItem Is Nothing OrElse Me.FormattedItem.UsedValues.Count < 1 Then
               'Direct return of hardcoded value 
               Return Me.DefaultValue
            End If
         End If

         ' Both forms use the short item ID. E.g. "W5.price" gives <?php echo $oei['W5.price'];?>
         ' outside a zone and the unquoted token __OEI[W5.price] inside one.
         If Not insideIterationZone Then
            Return String.Format("<?php echo $oei['{0}'];?>", Me.FullID(True))
         Else
            Return String.Format("__OEI[{0}]", Me.FullID(True))
         End If
      End Function


#End Region


#Region "SERIALIZACE"
      <OnDeserialized()> Private Sub OnDeserialized(ByVal context As StreamingContext)
         OnDynDeserialized(context)
      End Sub

      Private Sub OnDynSerializing(context As System.Runtime.Serialization.StreamingContext) Implements IDBSerializable.OnDynSerializing
      End Sub

      Private Sub OnDynDeserialized(context As System.Runtime.Serialization.StreamingContext) Implements IDBSerializable.OnDynDeserialized
         DBSerialization.NeedUpdate(Me, False, True)
      End Sub

      Friend Sub SetInherited(parentLevel As Integer, Optional ds As WebElement.PageDynStructure = Nothing) Implements IDBSerializableAdv.SetInherited
      End Sub

      Friend Sub OnDynAllDeserialized(ds As WebElement.PageDynStructure, parentLevel As Integer, mode As DBSerialization.EnuDeserializeMode) Implements IDBSerializableAdv.OnDynAllDeserialized
         If ds Is Nothing AndAlso [_ParentEl] IsNot Nothing AndAlso [_ParentEl].Page IsNot Nothing Then ds = [_ParentEl].Page.DB
         If [_ParentEl] Is Nothing OrElse ds Is Nothing Then Exit Sub

         ' No item is created during deserialization, so a modifier without one stays empty.
         If Me.FormattedItem Is Nothing Then Exit Sub
         ' Paste keeps the pasted item without reconnecting; only its ID is updated below.
         If Not (mode = DBSerialization.EnuDeserializeMode.dmPaste) Then
            'N√°sledovn√Ω ReconnectWithFItem je t≈ôeba pokud do≈°lo ke zmƒõnƒõ ID elementu nebo  p≈ôipojujeme element s tagy FItems, nikoliv p≈ôi vyvol√°n√≠ paste -  
            ReconnectWithFItemInContainer(ds, False, parentLevel)
         End If
         ' FItemApplyUpdatedID stays left of OrElse so it runs every time and the ID is corrected
         ' even when the item already has a container. The item's own OnDynAllDeserialized runs
         ' only if that ID changed or the item has no container.
         If FItemApplyUpdatedID() OrElse FormattedItem.Container Is Nothing Then
            FormattedItem.OnDynAllDeserialized(ds, parentLevel, mode)
         End If
         FormattedItem.LinkedToHTMLModifier = True
      End Sub


      Private Function GetCorrectFItemShortID() As String
         If [_ParentEl] Is Nothing Then Return Nothing
         ' E.g. parent WID "W5" and modifier name "price" give "W5.price". Without a parent the
         ' result is Nothing.
         Return [_ParentEl].GetWID & "." & ModifierName
      End Function

      ''' <summary>
      ''' Reconnects this modifier to the formatted items of the given DS,
      ''' even if the parent element is in another DS than the one the item is connected to.
      ''' It also connects DYN parents that do not have their own DS.
      ''' </summary>
      ''' <param name="ds"></param>
      ''' <param name="forceReconnect">If it is possible to connect to the originator's DS, then this enforces the reconnection.</param>
      ''' <remarks></remarks>
      Friend Sub ReconnectWithFItemInContainer(Optional ds As WebElement.PageDynStructure = Nothing, Optional forceReconnect As Boolean = False, Optional parentLevel As Integer = -1)
         If ds Is Nothing AndAlso [_ParentEl] IsNot Nothing AndAlso [_ParentEl].Page IsNot Nothing Then ds = [_ParentEl].Page.DB
         If ds Is Nothing Then Exit Sub

         ' Without forceReconnect, an item that already has a container is never replaced.
         If forceReconnect OrElse Me.FormattedItem Is Nothing OrElse Me.FormattedItem.Container Is Nothing Then
            'Try reconnection (ie if the container is not connected, then only if we have an item in the new DS)
            Dim neID As String = GetCorrectFItemShortID()
            Dim nFi As DBFormattedItem = Nothing
            ' With a known level, the container name carries one "B:" per level, e.g. level 2
            ' gives "B:B:FormattedItems". A missing container is logged and the current item is
            ' kept.
            If parentLevel >= 0 Then
               'We know what level the parent is, so we only take FItemContainer of one level from the parent hook
               Dim neConName As String = StrRepeat("B:", parentLevel) & "FormattedItems"
               If Not ds.DynSpecialContainers.ContainsKey(neConName) Then
                  DBTools.DBErrorLog("DESERIAL: No container " & neConName & " for HTMLModifier " & GetCorrectFItemShortID())
                  Exit Sub
               End If
               nFi = CType(ds.DynSpecialContainers(neConName), FormattedItemContainer).GetItem(neID)
            Else
               'We do not know what level the parent is, so we take any FItemContainer from the parent hooks
               For Each kvp As KeyValuePair(Of String, DataContainerBase) In ds.DynSpecialContainers
                  If Not (TypeOf kvp.Value Is FormattedItemContainer) Then Continue For
                  nFi = CType(kvp.Value, FormattedItemContainer).GetItem(neID)
                  If nFi IsNot Nothing Then Exit For
               Next
            End If

            ' When nothing is found the current item stays. The error is logged only if there was
            ' an item, so the lazy lookup from the FormattedItem getter stays silent.
            If nFi Is Nothing Then
               If Me.FormattedItem IsNot Nothing Then
                  DBTools.DBErrorLog("DESERIAL: No FItem found in container for HTMLModifier " & GetCorrectFItemShortID)
               End If
            Else
               'OK - We have both sides
               Me.FormattedItem = nFi
               Me.FormattedItem.LinkedToHTMLModifier = True
            End If
         End If
      End Sub

      ''' <summary>
      ''' The method applies the updated ID when deserializing and pasting, 
      ''' which must also be applied in cases where the FItem is not part of its own containers (connected to the FItemContainer of the parent element)
      ''' In such case, the FItem ID does not change and must change with the change of the parent.
      ''' Call after ReconnectWithFItemInContainer, which tries to reconnect to the correct parent hook tags, 
      ''' If ReconnectWithFItemInContainer is unable to reconnect, it already makes a DBError.
      ''' </summary>
      Friend Function FItemApplyUpdatedID() As Boolean
         ' Returns True only when the ID actually changed; the link flag is set either way.
         Dim chng As Boolean = False

         If [_ParentEl] Is Nothing Then Return False

         'This method corrects the ID with the new facts
         If Me.FormattedItem Is Nothing Then Return False
         Dim correctID As String = GetCorrectFItemShortID()
         If Me.FormattedItem.ID <> correctID Then
            Me.FormattedItem.ID = correctID
            chng = True
         End If
         Me.FormattedItem.LinkedToHTMLModifier = True

         Return chng
      End Function

      Friend Sub RefreshFItemValues(ds As WebElement.PageDynStructure)
         If ds Is Nothing Then Exit Sub
         If Me.FormattedItem Is Nothing Then Exit Sub

         Me.FormattedItem.RefreshUsedValues(ds)
      End Sub
#End Region

   End Class

   ''' <summary>
   ''' Object representing an open dynamic zone in which items from the backend are projected.
   ''' </summary>
   Public Class DBIterationZone
      Private _ParentEl As DBElement
      Private _DynTagClass As String   '# *class
      Private _InnerCode As String '' Not serialized but as property
      Private _LocalizedInnerCode As Dictionary(Of String, String) '' Not serialized but as property

      'Differences detected when converting this zone from HTML to OE objects. Container rewritten to readable items only.
      Private _LocalizedInnerCodeDifferences As Dictionary(Of String, Dictionary(Of Integer, String))

      ''' <summary>
      ''' Replaces a liberated zone block with an echo of its $oeIter entry and stores the block's
      ''' inner code on the matching zone. Code of any other shape is returned unchanged. For the
      ''' path "E4.2" the element ID is "E4" and the zone index is 2, so the last path segment must
      ''' parse as an integer.
      ''' </summary>
      Public Shared Function ApplyZoneCode(AllElements As List(Of WebElement.Elements.ElementBase), code As String, pageCulture As String) As String
         If S0(code) Then Return code

         Dim codeStart As String = "<?php $oeIter['"
         If Not code.StartsWith(codeStart) OrElse Not code.EndsWith("?>") Then Return code  'not placed in a dynamic zone tag

         Dim startInd As Integer = codeStart.Length
         Dim endInd As Integer = code.IndexOf("']")
         Dim fullZonePath As String = code.Substring(startInd, endInd - startInd)

         If S0(fullZonePath) OrElse fullZonePath.IndexOf(".") < 0 Then Return code 'r√°mcov√Ω cy√°klus m√° v≈ædy jm√©no *ID elementu.*index

         Dim parentELID As String = FirstInSplit(fullZonePath, ".")
         Dim zoneIndex As Integer = Integer.Parse(LastInSplit(fullZonePath, "."))

         ' Only the first WEDynamic with the parent ID is used. A zone index out of range leaves
         ' the code unchanged.
         For Each el As WebElement.Elements.ElementBase In AllElements
            If el.ID <> parentELID Then Continue For
            If Not (TypeOf el Is WEDynamic) Then Continue For
            Dim dEl As DBElement = CType(el, WEDynamic).DBEl

            Dim zones As List(Of DBIterationZone) = dEl.IterationZones
            If zoneIndex >= zones.Count Then Return code

            Dim zone As DBIterationZone = zones(zoneIndex)
            Dim startIndex As Integer = code.IndexOf("__OEITERZONE")
            If startIndex < 0 Then Return code

            ' The inner code starts on the line after the first "__OEITERZONE" and ends before the
            ' line break that precedes the last "__OEITERZONE;". Both offsets assume the code's
            ' line breaks are as long as Environment.NewLine.
            startIndex += "__OEITERZONE".Length + Environment.NewLine.Length
            Dim liberatedTagIndex As Integer = code.LastIndexOf("__OEITERZONE;")
            If liberatedTagIndex < 0 Then Return code

            liberatedTagIndex -= Environment.NewLine.Length

            Dim neInnerCode As String = code.Substring(startIndex, liberatedTagIndex - startIndex)
            zone.SetInnerCode(neInnerCode, pageCulture)

            Return String.Format("<?php echo $oeIter['{0}']; ?>", fullZonePath)
         Next

         Return code
      End Function

      Public ReadOnly Property FullName() As String
         Get
            If Me._ParentEl Is Nothing Then Return ""

            ' A zone not in its parent's list has no name, and JSONAdd skips it.
            Dim ind As Integer = Me._ParentEl.IterationZones.IndexOf(Me)
            If ind < 0 Then Return ""

            Dim classStr As String = ""
            If S0(Me._DynTagClass) Then
               classStr = ""
            Else
               classStr = _DynTagClass & "."
            End If

            ' E.g. WID "W5", class "list" and position 1 give "W5.list.1"; with no class the
            ' result is "W5.1". The index is the zone's position in the parent's list, so removing
            ' an earlier zone renames the later ones.
            Return Me._ParentEl.GetWID & "." & classStr & ind.ToString
         End Get
      End Property

      Public Property DynTagClass As String   '# *class
         Get
            If _DynTagClass Is Nothing Then _DynTagClass = ""
            Return _DynTagClass
         End Get
         Set(value As String)
            _DynTagClass = value
         End Set
      End Property


      ''' <summary>
      ''' Code located between the DBIterationZone and the closing tag in the liberated file. This code is written by the user in the DYNtags editor.
      ''' If the InnerCode is present in multiple languages, this property will always display the most representative version 
      ''' (the version that has been loaded into the backend firstly.) 
      ''' These other versions are always written only as differences, and still have their first line numbers.
      ''' </summary>
      Public Property InnerCode As String
         Get
            If _InnerCode Is Nothing Then _InnerCode = ""
            Return _InnerCode
         End Get
         Set(value As String)
            _InnerCode = value
         End Set
      End Property
      ''' <summary>
      ''' The internal container of loaded lines. Is always transferred to a string with differences of specific lines.
      ''' </summary>
      Private Property LocalizedInnerCode As Dictionary(Of String, String)
         Get
            If _LocalizedInnerCode Is Nothing Then _LocalizedInnerCode = New Dictionary(Of String, String)
            Return _LocalizedInnerCode
         End Get
         Set(value As Dictionary(Of String, String))
            _LocalizedInnerCode = value
         End Set
      End Property

      Public Property LocalizedInnerCodeDifferences As Dictionary(Of String, Dictionary(Of Integer, String))
         Get
            Return _LocalizedInnerCodeDifferences
         End Get
         Set(value As Dictionary(Of String, Dictionary(Of Integer, String)))
            _LocalizedInnerCodeDifferences = value
         End Set
      End Property

      ''' <summary>
      ''' Used by the DBLoader in liberation to set the InnerCode of the zone.
      ''' </summary>
      ''' <param name="code"></param>
      ''' <param name="pageCulture">The parameter specifies the culture of loading the inner code of the zone to combine in read-only mode in the web editor.</param>
      Public Sub SetInnerCode(code As String, pageCulture As String)
         ' InnerCode always takes the most recently loaded code. The per-culture copy overwrites
         ' any earlier one for the same culture.
         InnerCode = code
         If S1(pageCulture) Then LocalizedInnerCode(pageCulture) = code
      End Sub

      Public Sub InnerCode_MergeCultures()
         ' With a single culture nothing is merged, and its entry stays for the next merge.
         If LocalizedInnerCode.Count > 1 Then
            ' Cleared first so that differences from an earlier merge are not kept when extraction
            ' yields none.
            _LocalizedInnerCodeDifferences = Nothing

            Dim neInnerCode As String = Me.InnerCode
            Try
               neInnerCode = DBTools.LSFusion.ExtractDifferences(LocalizedInnerCode, _LocalizedInnerCodeDifferences)
               ' InnerCode is replaced only when both merged code and differences were produced.
               ' Otherwise it keeps the code from the last SetInnerCode call.
               If neInnerCode IsNot Nothing AndAlso LocalizedInnerCodeDifferences IsNot Nothing Then
                  Me.InnerCode = neInnerCode
               End If
            Catch ex As Exception
               _LocalizedInnerCodeDifferences = Nothing
               OEBug.Capture(ex, False, True, "")
            End Try

            ' Loaded cultures are dropped even after a failure, so a later merge sees only
            ' cultures set after this one.
            LocalizedInnerCode.Clear()
         End If
      End Sub

      Public Sub New(el As DBElement)
         If el Is Nothing Then Exit Sub

         ' The zone registers itself, which fixes its index in FullName. With no parent it stays
         ' detached and nameless.
         _ParentEl = el
         el.IterationZones.Add(Me)
      End Sub

      Public Sub JSONAdd(jsonContainer As List(Of Object))
         If jsonContainer Is Nothing Then Exit Sub

         Dim fName As String = FullName
         If S0(fName) OrElse S0(InnerCode) Then Exit Sub

         Dim subCont As New Dictionary(Of String, Object)
         subCont("Name") = fName
         subCont("Code") = InnerCode
         ' Differences exist only after a successful merge of several cultures.
         If LocalizedInnerCodeDifferences IsNot Nothing Then
            subCont("LocDiff") = LocalizedInnerCodeDifferences
         End If
         jsonContainer.Add(subCont)
      End Sub

   End Class
End Namespace
