Imports System.Collections.Generic

Friend Module DictionaryExt

    ''' <summary>
    ''' Dictionary key to List
    ''' </summary>
    ''' <typeparam name="Tkey"></typeparam>
    ''' <typeparam name="Tvalue"></typeparam>
    ''' <param name="dictionary"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()>
    Friend Function KeysToList(Of Tkey, Tvalue)(dictionary As Dictionary(Of Tkey, Tvalue)) As List(Of Tkey)
        Dim list As New List(Of Tkey)

        ' Order follows the dictionary's enumeration order. A Nothing dictionary throws here,
        ' unlike ValuesToList.
        For Each pair As KeyValuePair(Of Tkey, Tvalue) In dictionary
            list.Add(pair.Key)
        Next

        Return list
    End Function

    ''' <summary>
    ''' Dictionary value to List
    ''' </summary>
    ''' <typeparam name="Tkey"></typeparam>
    ''' <typeparam name="Tvalue"></typeparam>
    ''' <param name="dictionary"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()>
    Friend Function ValuesToList(Of Tkey, Tvalue)(dictionary As Dictionary(Of Tkey, Tvalue)) As List(Of Tvalue)
        ' A Nothing dictionary gives Nothing, not an empty list, so callers must check for it.
        If dictionary Is Nothing Then Return Nothing
        Dim list As New List(Of Tvalue)

        For Each pair As KeyValuePair(Of Tkey, Tvalue) In dictionary
            list.Add(pair.Value)
        Next

        Return list
    End Function
End Module
