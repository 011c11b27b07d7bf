''' <summary>
''' Copies a dictionary's keys or values into a new list, following the dictionary's enumeration
''' order. ValuesToList returns Nothing for a Nothing dictionary. KeysToList has no such check and
''' enumerates its argument directly. Each call builds a fresh list, so later changes to the
''' dictionary do not reach it.
''' </summary>
Friend NotInheritable Class DictionaryExt

#Region "KeysToList"

    Friend Shared Function KeysToList(Of Tkey, Tvalue) _
        (Dictionary As Dictionary(Of Tkey, Tvalue)) As List(Of Tkey)
        Dim List As New List(Of Tkey)
        For Each item As KeyValuePair(Of Tkey, Tvalue) In Dictionary
            List.Add(item.Key)
        Next
        Return List
    End Function

    Friend Shared Function ValuesToList(Of Tkey, Tvalue) _
        (Dictionary As Dictionary(Of Tkey, Tvalue)) As List(Of Tvalue)
        If Dictionary Is Nothing Then Return Nothing

        Dim List As New List(Of Tvalue)
        For Each item As KeyValuePair(Of Tkey, Tvalue) In Dictionary
            List.Add(item.Value)
        Next
        Return List
    End Function

#End Region

End Class
