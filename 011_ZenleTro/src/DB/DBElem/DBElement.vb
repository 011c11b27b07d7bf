' DBElement ties one dynamic web element to database-bound properties, HTML attribute modifiers
' and iteration zones, and packs them into a JSON-style object for the front end. A caller first
' calls OnAddDynamicTag to set the current tag class, and AddOrResetHtmlModifier and
' HTMLModifierExistsForAttibute build modifier names from that class. Iteration zones can be kept
' per culture with KeepIterationZonesForCulture and then folded back together by
' MergeIterationZonesOnEndExportRender. Before JSON export, SynchroniseWithCurrentPage rebinds
' property values and modifiers to the linked page's data whenever the page serial changes. Only
' the linked element, properties and modifiers are serialized; the other fields are transient.
Imports System.Runtime.Serialization
Imports HtmlAgilityPack
Imports Newtonsoft.Json
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.DBValues
Imports zenleTro.WebElement

Namespace DB.DBElem
    <Serializable> _
   Public Class DBElement
        ''' <summary>
        ''' The bound element, whose ID keys the wrapped JSON output and whose Page drives
        ''' synchronisation.
        ''' </summary>
        Private _LinkedEl As WEDynamic
        Private _Properties As List(Of DBElementProperty)
        Private _HtmlModifiers As List(Of DynHTMLModifier)

        ''' <summary>
        ''' Not serialized, so after deserialization the IterationZones getter recreates it as an
        ''' empty list.
        ''' </summary>
        <NonSerialized()> _
        Private _Iterators As List(Of DBIterationZone)

        ''' <summary>
        ''' Culture-keyed snapshots of the zone list, filled by KeepIterationZonesForCulture and
        ''' emptied once they are merged or found empty.
        ''' </summary>
        <NonSerialized()> _
        Private _IteratorsStored As Dictionary(Of String, List(Of DBIterationZone))

        ''' <summary>
        ''' Set by OnAddDynamicTag; AddOrResetHtmlModifier checks it before building any modifier
        ''' name from it.
        ''' </summary>
        <NonSerialized()> _
        Private _CurrDynTagClass As String

        ''' <summary>
        ''' Page serial at the last fully successful sync; set back to "" after a failed sync so the
        ''' next call retries.
        ''' </summary>
        <NonSerialized()> _
        Private _LastSynchronisedPageSerial As String

#Region "Property accessors"
        Public Property LinkedWEl As WEDynamic
            Get
                Return _LinkedEl
            End Get
            Set(value As WEDynamic)
                _LinkedEl = value
            End Set
        End Property

        Public ReadOnly Property GetWID As String
            Get
                ' Returns an empty ID when unlinked, so JSONGatherData(True) returns Nothing
                ' rather than wrapping under an empty key.
                If _LinkedEl Is Nothing Then Return ""
                Return _LinkedEl.ID
            End Get
        End Property

        Public ReadOnly Property Page As Page
            Get
                If _LinkedEl Is Nothing Then Return Nothing
                Return _LinkedEl.Page
            End Get
        End Property

        Public Property Properties As List(Of DBElementProperty)
            Get
                If _Properties Is Nothing Then _Properties = New List(Of DBElementProperty)
                Return _Properties
            End Get
            Set(value As List(Of DBElementProperty))
                _Properties = value
            End Set
        End Property

        Public Property HtmlModifiers As List(Of DynHTMLModifier)
            Get
                If _HtmlModifiers Is Nothing Then _HtmlModifiers = New List(Of DynHTMLModifier)
                Return _HtmlModifiers
            End Get
            Set(value As List(Of DynHTMLModifier))
                _HtmlModifiers = value
            End Set
        End Property

        Public Property IterationZones As List(Of DBIterationZone)
            Get
                If _Iterators Is Nothing Then _Iterators = New List(Of DBIterationZone)
                Return _Iterators
            End Get
            Set(value As List(Of DBIterationZone))
                _Iterators = value
            End Set
        End Property

#End Region

        Public Sub New(Optional linkedElement As WEDynamic = Nothing)
            _LinkedEl = linkedElement
        End Sub


        'Properties
        Public Sub AddProperty(p As DBElementProperty)
            ' Null and already-listed properties, as judged by Contains, are ignored, so repeated
            ' adds keep one entry.
            If p Is Nothing OrElse Properties.Contains(p) Then Exit Sub
            Properties.Add(p)
        End Sub

        Public Function GetProperty(name As String) As DBElementProperty
            For Each x In Properties
                ' The first property whose Name(-1) matches wins; later duplicates are never
                ' reached.
                If x.Name(-1) = name Then Return x
            Next
            Return Nothing
        End Function

        Public Function GetPropertyValue(propertyFieldName As String) As DBValue
            If S0(propertyFieldName) Then Return Nothing
            ' The part from FirstInSplit selects the property, but the whole dotted name is passed
            ' on to Value so that the property can resolve the remainder.
            Dim propName = FirstInSplit(propertyFieldName, ".")
            For Each x In Properties
                If x.Name(-1) = propName Then Return x.Value(propertyFieldName)
            Next
            Return Nothing
        End Function

        Public Function AddProperty(pName As String, pType As EnuDBType) As DBElementProperty
            ' This overload only constructs the property with Me as owner and does not call
            ' Properties.Add itself.
            Return New DBElementProperty(Me, pName, pType)
        End Function

        'Html modifiers
        Private Sub _AddHtmlModifier(hm As DynHTMLModifier)
            If hm Is Nothing OrElse HtmlModifiers.Contains(hm) Then Exit Sub
            HtmlModifiers.Add(hm)
        End Sub

        'Iteration zones
        Public Function AddIterationZone(Optional dynTagClass As String = "") As DBIterationZone
            Dim nz As New DBIterationZone(Me)
            If dynTagClass.S1 Then nz.DynTagClass = dynTagClass
            Return nz
        End Function

        Public Function CurrentIterationZone() As DBIterationZone
            If IterationZones.Count = 0 Then Return Nothing
            ' The most recently added zone is treated as the current one.
            Return IterationZones(IterationZones.Count - 1)
        End Function

        Public Sub KeepIterationZonesForCulture(culture As String)
            ' With no zones nothing is stored, and any earlier snapshot for this culture is left
            ' unchanged.
            If culture.S0 OrElse _Iterators Is Nothing OrElse _Iterators.Count < 1 Then Exit Sub
            If _IteratorsStored Is Nothing Then _IteratorsStored = New Dictionary(Of String, List(Of DBIterationZone))
            ' A fresh list is used so a later Clear of IterationZones cannot empty the snapshot,
            ' though the zone objects themselves are shared.
            _IteratorsStored(culture) = New List(Of DBIterationZone)
            _IteratorsStored(culture).AddRange(_Iterators)
        End Sub

        Friend Function RestoreKeptIterationZones() As Boolean
            If _IteratorsStored Is Nothing OrElse _IteratorsStored.Count < 1 Then Return False
            ' The first culture enumerated supplies the zone objects; each later culture injects
            ' its inner code into the zone at the same index. Example: "en" and "fr" each kept 2
            ' zones, so the 2 "en" zones are restored and each receives the "fr" inner code. Extra
            ' zones in a later culture are appended as they are.
            IterationZones.Clear()
            For Each kvp In _IteratorsStored
                Dim cult = kvp.Key
                Dim l = kvp.Value
                Dim i = -1
                For Each Z In l
                    i += 1
                    If IterationZones.Count <= i Then
                        IterationZones.Add(Z)
                    Else
                        IterationZones(i).SetInnerCode(Z.InnerCode, cult)
                    End If
                Next
            Next

            Return True
        End Function

        Friend Sub ClearKeptIterationZones()
            If _IteratorsStored Is Nothing Then Exit Sub
            _IteratorsStored.Clear()
        End Sub

        Friend Sub MergeIterationZonesOnEndExportRender()
            ' If nothing was kept there is nothing to merge, so it only clears and stops.
            If Not RestoreKeptIterationZones() Then ClearKeptIterationZones() : Exit Sub
            For Each itz In IterationZones
                itz.InnerCode_MergeCultures()
            Next
            ' The snapshot is discarded after merging so the next render starts fresh.
            ClearKeptIterationZones()
        End Sub


        'HTML modifier
        Public Function OnAddDynamicTag(tagCounter As Integer) As String
            ' For example, a tagCounter of 3 gives "OEDynTag3", so modifiers added next are named
            ' like ".OEDynTag3.href".
            _CurrDynTagClass = "OEDynTag" & tagCounter.ToString
            Return _CurrDynTagClass
        End Function

        Public Function HTMLModifierExistsForAttibute(attrName As String) As Boolean
            Dim mName = "." & _CurrDynTagClass & "." & attrName
            For Each mX In HtmlModifiers
                If mX.ModifierName = mName Then Return True
            Next
            Return False
        End Function

        Public Function AddOrResetHtmlModifier(attrName As String, Optional resetIfExists As Boolean = False) As DynHTMLModifier
            ' Without a current tag class no modifier name can be formed, so Nothing is returned.
            If _CurrDynTagClass.S0 Then Return Nothing
            Dim mName = "." & _CurrDynTagClass & "." & attrName
            For Each mX In HtmlModifiers
                If mX.ModifierName = mName Then
                    ' An existing modifier is returned either way; resetIfExists only decides
                    ' whether Reset(True) runs on it first.
                    If resetIfExists Then mX.Reset(True)
                    Return mX
                End If
            Next

            Dim hm As New DynHTMLModifier(Me, mName)
            _AddHtmlModifier(hm)
            Return hm
        End Function


#Region "JSON synchro"
        'JSON pour le pousser au front end
        Private Function _JSONProperties() As Object
            ' Each property writes its own field-name pairs into this shared dictionary, so a
            ' later property can overwrite an earlier one's key.
            Dim res As New Dictionary(Of String, Integer)

            For Each p In Properties
                p.JSONAddFNameValuePairs(res)
            Next
            Return res
        End Function

        Private Function _JSONHtmlModifiers() As Object
            Dim res As New Dictionary(Of String, Object)

            For Each p In HtmlModifiers
                p.JSONAdd(res)
            Next
            Return res
        End Function

        Private Function _JSONIterationZones() As Object

            Dim luRes As New List(Of Object)
            For Each oz In IterationZones
                oz.JSONAdd(luRes)
            Next

            ' An empty zone list yields Nothing so that JSONGatherData leaves out the
            ' IterationZones key.
            If luRes.Count < 1 Then Return Nothing

            Return luRes
        End Function


        Public Function JSONGatherData(Optional withParent As Boolean = False) As Object
            ' Properties alone are not enough to produce output; there must be at least one
            ' modifier or zone.
            If HtmlModifiers.Count < 1 AndAlso IterationZones.Count < 1 Then Return Nothing

            Dim res As New JavaScriptObject

            ' Without forcing, this rebinds only when the page serial differs from the last
            ' successful sync.
            SynchroniseWithCurrentPage(False)

            res("Properties") = _JSONProperties()
            res("HtmlModifiers") = _JSONHtmlModifiers()
            Dim ovz = _JSONIterationZones()
            If ovz IsNot Nothing Then res("IterationZones") = ovz

            If res.Count > 0 Then
                If withParent = False Then Return res
                ' When wrapping is asked for, the data is nested under the element ID, and an
                ' unlinked element gives Nothing.
                If GetWID.S0 Then Return Nothing
                Dim res2 As New JavaScriptObject
                res2(GetWID) = res
                Return res2
            End If

            Return Nothing
        End Function

        <OnDeserialized()> _
        Private Sub OnDeserialized(context As Runtime.Serialization.StreamingContext)
            Dim n = ""
            If _LinkedEl IsNot Nothing Then n = _LinkedEl.Name
        End Sub

        Friend Sub SynchroniseWithCurrentPage(Optional forceSyncronisation As Boolean = False)
            If _LinkedEl Is Nothing OrElse _LinkedEl.Page Is Nothing Then Exit Sub
            Dim err = ""
            Dim currPageSerial = _LinkedEl.Page.Serial
            ' Sync runs when it is forced, when no serial has been recorded, or when the page has
            ' been re-served with a new serial.
            If forceSyncronisation OrElse Not _LastSynchronisedPageSerial.S1 OrElse _LastSynchronisedPageSerial <> currPageSerial Then
                Dim drt = _LinkedEl.Page.DB
                If drt Is Nothing Then Exit Sub
                For Each p In Properties
                    For i = 0 To p.Values.Count - 1
                        Dim v = p.Values(i)
                        ' A value that is no longer among the page's DynValues is looked up again
                        ' by its DSIUniqueID and replaced in place; if it cannot be found, it is
                        ' left stale and an error token is added.
                        If Not drt.DynValues.Contains(v) Then
                            Dim vSerial = v.DSIUniqueID
                            Dim newV = drt.FindDBValueByUniqueID(vSerial)
                            If newV Is Nothing Then
                                err &= "NoVal;"
                            Else
                                p.Values(i) = newV
                            End If
                        End If
                    Next
                Next

                For Each m In HtmlModifiers
                    ' Modifiers are reconnected and refreshed even when some property values
                    ' failed.
                    m.ReconnectWithFItemInContainer(drt, True, -1)
                    m.RefreshFItemValues(drt)
                Next

                ' The serial is recorded only on a clean pass; otherwise it is cleared and the
                ' failure is logged.
                If err = "" Then _LastSynchronisedPageSerial = currPageSerial : Exit Sub
                _LastSynchronisedPageSerial = ""
                DBTools.DBErrorLog("Dyn-Template Sync error in SynchroniseWithCurrentPage(): " & err)
            End If
        End Sub

#End Region

    End Class

End Namespace
