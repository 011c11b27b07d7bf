' Stores one text value per culture key and looks values up with a fallback to a DEFAULT entry, or
' resolves DEFAULT to the site's default language. Reading Items can also rename stored keys to
' match the site's current active languages. That check compares a per-instance marker with the
' global language list's update marker, and all instances share one cached active-language list.
' Culture arguments pass through Tools.Various.FormatCulture before every lookup or write.
Imports Newtonsoft.Json
Imports zenleTro.Tools
Imports zenleTro.WebElement
Imports zenleTro.WebSite.Config

Namespace WebElement.DataType

    <Serializable()>
    Public Class LocalizableString
        Implements IComparable
        Implements IDisposable

        Private _Items As Dictionary(Of String, String)

        Private _DefCulture As String


        ''' <summary>
        ''' Holds the global marker seen at the last remapping check. It is 0 before any check, and
        ''' the DefCulture setter resets it to 0.
        ''' </summary>
        Private _LastSiteLangListUpdateMarker As Integer


        ' Shared var to take less memory and perfo
        Private Shared _BuffListActiveLang As List(Of Language)
        ''' <summary>
        ''' Holds the marker the shared language cache was loaded for. A value of 0, set by
        ''' ResetSharedLangBuffer, forces a reload at the next check.
        ''' </summary>
        Private Shared _BuffLastUpdateMarker As Integer

        Public Shared Sub ResetSharedLangBuffer()

            _BuffListActiveLang = Nothing
            _BuffLastUpdateMarker = 0

        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose

            If (_Items IsNot Nothing) Then
                _Items.Clear()
            End If

            _Items = Nothing

            _DefCulture = """"

        End Sub


        Public Sub New()

            ' Even the parameterless constructor stores an empty string under the normalized form
            ' of a Nothing culture, so a new instance always starts with one entry.
            SetValue("", Nothing)
        End Sub

        Public Sub New(ByVal value As String)
            SetValue(value, Nothing)
        End Sub

        Public Sub New(ByVal value As String, ByVal culture As String)
            SetValue(value, culture)
        End Sub

        Public Property Items As Dictionary(Of String, String)
            Get
                If (_Items Is Nothing) Then
                    _Items = New Dictionary(Of String, String)
                Else
                    ' Remapping runs only when there is more than one entry. A single value stays
                    ' under whatever key it has.
                    If (_Items.Count > 1) Then
                        AutoUpdateLanguage(_Items)
                    End If
                End If
                Return _Items
            End Get

            Set(ByVal value As Dictionary(Of String, String))
                _Items = value
            End Set
        End Property

        ''' <summary>
        ''' Renames culture keys to codes in the active language list. Example: with active codes
        ''' FR-FR and EN, the key fr-ca is compared as FR-CA and has no exact match, and its prefix
        ''' FR equals neither code. FR-FR starts with FR, so the entry moves to the key FR-FR.
        ''' </summary>
        Private Sub AutoUpdateLanguage(items As Dictionary(Of String, String))

            If (Tools.Common.GlobalConfiguration Is Nothing OrElse Tools.Common.GlobalConfiguration.ListLanguage Is Nothing) Then Exit Sub

            Dim marker As Integer = Tools.Common.GlobalConfiguration.ListLanguage.GetUpdateMarker

            ' Check si la liste des langues est à jour ?
            If (_LastSiteLangListUpdateMarker = marker) Then Exit Sub
            _LastSiteLangListUpdateMarker = marker


            If _BuffLastUpdateMarker = 0 Or _BuffLastUpdateMarker <> marker Then
                _BuffListActiveLang = Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage
                _BuffLastUpdateMarker = marker
            End If

            Dim listLang As List(Of Language) = _BuffListActiveLang
            ' With fewer than two active languages there is nothing to choose between, so the keys
            ' are left unchanged.
            If (listLang Is Nothing OrElse listLang.Count <= 1) Then

                ' Surement utilisé dans un autre context...
                Exit Sub

            End If


            ' Sinon... 
            ' la liste des langues à changée..
            ' On tente de convertir les keys en fonction de ca !

            Dim cultureKey As String
            Dim trancateCode As String = ""
            Dim refCode As String = ""

            Dim keyToUpdateCodeList As Dictionary(Of String, String) = Nothing

            ' Renames are collected first and applied after the loop, so the dictionary does not
            ' change while keys are being matched.
            Dim keys = items.Keys.ToList

            For Each dicKey In keys

                cultureKey = dicKey.ToUpper

                If cultureKey.Equals("DEFAULT") Then
                    ' Pas toucher ...
                    Continue For
                End If

                ' Pass 1 keeps a key that exactly matches a code. Pass 2 matches the key's first
                ' two characters exactly, and pass 3 accepts a code that starts with them. Setting
                ' i to 3 before leaving the inner loop ends the outer loop, so the first pass that
                ' matches wins.
                For i As Integer = 1 To 3

                    For Each lang In listLang

                        refCode = lang.TrueCode

                        If Not String.IsNullOrEmpty(refCode) Then

                            Select Case i
                                Case 1

                                    If refCode.Equals(cultureKey) Then
                                        i = 3
                                        Exit For
                                    End If

                                Case 2
                                    ' The prefix computed here is reused by pass 3.
                                    trancateCode = cultureKey.Substring(0, 2)

                                    If refCode.Equals(trancateCode) Then
                                        If keyToUpdateCodeList Is Nothing Then keyToUpdateCodeList = New Dictionary(Of String, String)
                                        keyToUpdateCodeList(dicKey) = refCode
                                        i = 3
                                        Exit For
                                    End If

                                Case 3

                                    If refCode.StartsWith(trancateCode) Then
                                        If keyToUpdateCodeList Is Nothing Then keyToUpdateCodeList = New Dictionary(Of String, String)
                                        keyToUpdateCodeList(dicKey) = refCode
                                        i = 3
                                        Exit For
                                    End If

                            End Select

                        End If

                    Next

                Next

            Next

            ' If two keys map to the same code, the rename applied later overwrites the earlier
            ' value.
            If keyToUpdateCodeList IsNot Nothing Then

                For Each kv In keyToUpdateCodeList
                    Me.UpdateKey(items, kv.Key, kv.Value)
                Next

            End If


        End Sub

        ''' <summary>
        ''' Moves a value to a new key and overwrites any entry already under newKey. oldKey must be
        ''' present, or the indexer throws KeyNotFoundException.
        ''' </summary>
        Private Sub UpdateKey(items As Dictionary(Of String, String), oldKey As String, newKey As String)
            Dim value = items(oldKey)
            items.Remove(oldKey)
            items.Item(newKey) = value
        End Sub

        <JsonIgnore()>
        Public Property DefCulture As String
            Get
                If (_DefCulture Is Nothing) Then
                    _DefCulture = ""
                End If
                Return _DefCulture
            End Get
            Set(value As String)
                _DefCulture = value
                ' Resetting the marker makes the next Items read rerun the remapping, unless the
                ' global marker is itself 0.
                _LastSiteLangListUpdateMarker = 0 ' force update
            End Set
        End Property

        '  Has one value ?
        Public Function IsEmpty() As Boolean

            ' Reading through Items may trigger remapping. The result is True when there are no
            ' entries or every value is Nothing or empty.
            For Each One As String In Items.Values
                If (Not String.IsNullOrEmpty(One)) Then
                    Return False
                End If
            Next
            Return True

        End Function

        ''' <summary>
        ''' This uses the field directly, so no remapping runs first. Dictionary.Remove ignores a
        ''' key that is not present.
        ''' </summary>
        Friend Sub RemoveByCulture(Culture As String)
            Culture = Tools.Various.FormatCulture(Culture)
            _Items.Remove(Culture)
        End Sub

        Public Overridable Sub SetValue(value As String, Optional Culture As String = Nothing)
            Culture = Tools.Various.FormatCulture(Culture)
            If (Items.ContainsKey(Culture)) Then
                Items.Item(Culture) = value
            Else
                Items.Add(Culture, value)
            End If
        End Sub

        ''' <summary>
        ''' Lookup order: the normalized culture, then DEFAULT, then String.Empty. A Nothing value
        ''' that was stored is returned as Nothing.
        ''' </summary>
        Public Overridable Function GetValue(Optional Culture As String = Nothing) As String
            Culture = Tools.Various.FormatCulture(Culture)
            Dim Value As String = Nothing

            If Items.TryGetValue(Culture, Value) Then
                Return Value
            End If

            If Items.TryGetValue("DEFAULT", Value) Then
                Return Value
            End If

            Return String.Empty

        End Function

        ''' <summary>
        ''' Unlike GetValue, there is no fallback: Nothing is returned when the culture has no
        ''' entry. DEFAULT redirects to DefCulture, which is filled from the global default language
        ''' when empty. If no default language exists, the result is Nothing.
        ''' </summary>
        Public Function GetTranslation(culture As String) As String

            ' Si c'est le DEFAULT, il faut commencer par vois si le champs par defaut correspond à une des langue du site.
            culture = Tools.Various.FormatCulture(culture)


            If culture = "DEFAULT" Then

                ' ok check d'abbord avec la def culture !
                If String.IsNullOrEmpty(_DefCulture) Then

                    Dim dlang = Tools.Common.GlobalConfiguration.ListLanguage.GetDefaultLanguage
                    If dlang Is Nothing Then
                        Return Nothing
                    End If
                    ' This writes the field and not the property, so caching the culture does not
                    ' reset the remapping marker.
                    _DefCulture = dlang.TrueCode

                End If

                culture = _DefCulture

                ' Alors on effectue une recherche sur cette culture.

            End If

            If (Not Items.ContainsKey(culture)) Then

                Return Nothing

            End If

            Return Items.Item(culture)

        End Function

        Public Function ValueExist(Optional Culture As String = Nothing) As Boolean
            Culture = Tools.Various.FormatCulture(Culture)
            Return (Items.ContainsKey(Culture))
        End Function

        ''' <summary>
        ''' This is an equality test, not an ordering. It returns 0 when keys, values and DefCulture
        ''' all match, and -1 otherwise, including for Nothing or another type.
        ''' </summary>
        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            Dim Target As LocalizableString
            If (TypeOf (obj) Is LocalizableString) = False Then Return -1
            Target = DirectCast(obj, LocalizableString)

            If (Items.KeysToList.IsEqual(Target.Items.KeysToList) = False) Then Return -1
            If (Items.ValuesToList.IsEqual(Target.Items.ValuesToList) = False) Then Return -1
            If (Me.DefCulture <> Target.DefCulture) Then Return -1

            Return 0
        End Function

        ''' <summary>
        ''' The new instance already holds its constructor's entry, and the copy overwrites it only
        ''' when the source has the same key. The marker is not copied, so the clone runs its own
        ''' remapping check.
        ''' </summary>
        Public Overridable Function Clone() As LocalizableString

            Dim clo As New LocalizableString

            For Each kvp As KeyValuePair(Of String, String) In Items
                clo.Items(kvp.Key) = kvp.Value

            Next

            clo._DefCulture = _DefCulture

            Return clo

        End Function

    End Class

End Namespace
