' Keeps a parent StylesZone's Styles objects in a two-level map, first by media key and then by
' style state, seeded at construction with a "DEFAULT" media entry. GetMedia and GetStyles return
' Nothing for missing entries unless forceCreation is set; with it, they create the missing levels
' on demand. NewStyles then picks a plain Styles for "DEFAULT" and a StylesMedia for any other
' key. The emptiness checks and Dispose walk the same map down to each Styles.
Namespace WebElement.StylesManager
	Public Class StylesZoneMedia
		Implements IDisposable

		Private _ParentStylesZone As StylesZone
		''' <summary>
		''' Media key to per-state Styles. Each state appears at most once per media, because
		''' Dictionary.Add throws on duplicates.
		''' </summary>
		Private _StylesZones As Dictionary(Of String, Dictionary(Of StylesZone.EnuStyleState, Styles))

		Public Sub Dispose() Implements IDisposable.Dispose
			If _StylesZones IsNot Nothing Then
				For Each m As KeyValuePair(Of String, Dictionary(Of StylesZone.EnuStyleState, Styles)) In _StylesZones
					For Each s As KeyValuePair(Of StylesZone.EnuStyleState, Styles) In m.Value
						' Each contained Styles is disposed before the dictionaries are cleared
						' and released.
						s.Value.Dispose()
					Next
					m.Value.Clear()
				Next
				_StylesZones.Clear()
			End If
			_StylesZones = Nothing
			_ParentStylesZone = Nothing
		End Sub

		Friend Sub New(ByVal stylesZone As StylesZone)
			_ParentStylesZone = stylesZone
			_StylesZones = New Dictionary(Of String, Dictionary(Of StylesZone.EnuStyleState, Styles))
			' Seeding "DEFAULT" lets GetMediaDefault return a dictionary without forcing creation,
			' until RemoveMedia("DEFAULT") deletes it.
			_StylesZones.Add("DEFAULT", New Dictionary(Of StylesZone.EnuStyleState, Styles))
		End Sub

		Friend Function GetMediaKeys(Optional ByVal excludeDefault As Boolean = False) As List(Of String)
			' The keys are copied, so callers and IsEmpty iterate a list that is independent of
			' later additions or removals.
			Dim results As New List(Of String)(_StylesZones.Keys)
			If excludeDefault Then
				results.Remove("DEFAULT")
			End If
			Return results
		End Function

		Friend Function GetMediaDefault() As Dictionary(Of StylesZone.EnuStyleState, Styles)
			Return GetMedia("DEFAULT")
		End Function

		Friend Function GetMedia(ByVal mediaKey As String, Optional ByVal forceCreation As Boolean = False) As Dictionary(Of StylesZone.EnuStyleState, Styles)
			Dim result As Dictionary(Of StylesZone.EnuStyleState, Styles) = Nothing
			_StylesZones.TryGetValue(mediaKey, result)
			' TryGetValue leaves result as Nothing for an absent key, so the entry is created only
			' when it is missing and forceCreation is True.
			If result Is Nothing And forceCreation Then
				result = New Dictionary(Of StylesZone.EnuStyleState, Styles)
				_StylesZones.Add(mediaKey, result)
			End If

			Return result
		End Function

		Friend Function NewStyles(ByVal stylesZone As StylesZone, ByVal mediaKey As String, ByVal state As StylesZone.EnuStyleState) As Styles
			' String.Equals is ordinal and case-sensitive, so a key such as "default" yields a
			' StylesMedia.
			If String.Equals(mediaKey, "DEFAULT") Then
				Return New Styles(_ParentStylesZone, mediaKey, state)
			Else
				Return New StylesMedia(_ParentStylesZone, mediaKey, state)
			End If
		End Function
		Friend Function NewStyles(ByVal stylesZone As StylesZone, ByVal mediaKey As String, ByVal state As StylesZone.EnuStyleState, ByVal css As String) As Styles
			If String.Equals(mediaKey, "DEFAULT") Then
				Return New Styles(_ParentStylesZone, mediaKey, state, css)
			Else
				Return New StylesMedia(_ParentStylesZone, mediaKey, state, css)
			End If
		End Function

		Friend Function GetStyles(ByVal mediaKey As String, ByVal state As StylesZone.EnuStyleState, Optional ByVal forceCreation As Boolean = False) As Styles
			Dim m As Dictionary(Of StylesZone.EnuStyleState, Styles) = GetMedia(mediaKey, forceCreation)
			' With forceCreation True, GetMedia has already created the media, so m is never
			' Nothing in the Else branch.
			If m Is Nothing And Not forceCreation Then
				Return Nothing
			Else
				Dim result As Styles = Nothing
				m.TryGetValue(state, result)
				If result Is Nothing And forceCreation Then
					' For example, GetStyles("print", state, True) on a fresh instance adds a
					' "print" media and stores a new StylesMedia under that state.
					result = NewStyles(_ParentStylesZone, mediaKey, state)
					m.Add(state, result)
				End If

				Return result
			End If
		End Function

		Friend Function GetAllStyles() As List(Of Styles)
			Dim results As New List(Of Styles)
			For Each media As KeyValuePair(Of String, Dictionary(Of StylesZone.EnuStyleState, Styles)) In _StylesZones
				For Each oStyles As KeyValuePair(Of StylesZone.EnuStyleState, Styles) In media.Value
					results.Add(oStyles.Value)
				Next
			Next
			Return results
		End Function

		Friend Function RemoveMedia(mediaKey As String) As Boolean
			' Drops the whole per-state dictionary for the key and returns False if the key was
			' absent.
			Return _StylesZones.Remove(mediaKey)
		End Function
		Friend Function RemoveStyles(ByVal mediaKey As String, ByVal styleState As StylesZone.EnuStyleState) As Boolean
			If _StylesZones.ContainsKey(mediaKey) Then
				Return _StylesZones(mediaKey).Remove(styleState)
			Else
				Return False
			End If
		End Function

		Friend Function ReplaceStyles(ByVal mediaKey As String, ByVal styleState As StylesZone.EnuStyleState, ByVal styles As Styles) As Boolean
			' Removing first keeps the following Add from throwing when that state already holds a
			' Styles.
			RemoveStyles(mediaKey, styleState)
			' Forced creation makes the media exist before the Add.
			GetMedia(mediaKey, True).Add(styleState, styles)
		End Function

		Friend Function IsEmpty() As Boolean
			' Checks every media, including "DEFAULT". The result is True when there are no Styles
			' or every Styles reports empty.
			For Each media As String In GetMediaKeys()
				If Not IsEmpty(media) Then Return False
			Next
			Return True
		End Function
		Friend Function IsEmpty(ByVal mediaKey As String) As Boolean
			Dim oMedia As Dictionary(Of StylesZone.EnuStyleState, Styles) = GetMedia(mediaKey, False)
			If oMedia IsNot Nothing Then
				For Each oStyles As Styles In oMedia.Values
					If Not oStyles.IsEmpty Then Return False
				Next
			End If
			Return True
		End Function
		Friend Function IsEmpty(ByVal mediaKey As String, ByVal styleState As StylesZone.EnuStyleState) As Boolean
			' Called without forceCreation, so this check never creates entries.
			Dim oStyles As Styles = GetStyles(mediaKey, styleState)
			If oStyles IsNot Nothing Then
				Return oStyles.IsEmpty
			Else
				Return True
			End If
		End Function

		Friend Sub ClearAllStyles(ByVal mediaKey As String)
			Dim dico As Dictionary(Of StylesZone.EnuStyleState, Styles) = GetMedia(mediaKey, False)

			If dico IsNot Nothing Then
				For Each oStyles As Styles In dico.Values
					' Each Styles is disposed before the dictionary is cleared. The media key
					' stays registered, so IsEmpty(mediaKey) then returns True.
					oStyles.Dispose()
				Next

				dico.Clear()
			End If

		End Sub

	End Class

End Namespace
