Imports System.Collections.Generic

''' <summary>
''' System.Collections.Generic.List Extention
''' </summary>
''' <remarks></remarks>
Friend Module ListExt

    ''' <summary>
    ''' 리스트 값이 같은지 확인한다.
    ''' 
    ''' if(List<int> 1 == List<int> 2)
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="list1"></param>
    ''' <param name="list2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()>
    Friend Function IsEqual(Of T)(list1 As List(Of T), list2 As List(Of T)) As Boolean
        ' The comparison depends on order. The same items in a different order are not equal.
        ' Elements of list1 must not be Nothing.
        If list1.Count <> list2.Count Then Return False
        For i As Integer = 0 To list1.Count - 1
            If list1(i).Equals(list2(i)) = False Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' 존재하지 않는 목록을 list에 추가한다.
    ''' 
    ''' List<int> target = new List<int>();
    ''' List<int> source = new List<int(){1,2};
    ''' 
    ''' Union(target, source);
    ''' 
    ''' -> target => [1,2]
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="list1"></param>
    ''' <param name="list2"></param>
    ''' <remarks></remarks>
    Friend Sub Union(Of T)(list1 As List(Of T), list2 As List(Of T))
        ' list1 grows while the loop runs, so a value repeated in list2 is added only once.
        ' Duplicates already in list1 stay.
        For Each item As T In list2
            If Containt(Of T)(list1, item) = False Then
                list1.Add(item)
            End If
        Next
    End Sub

    ''' <summary>
    ''' 리스트에 값이 존재하는지 확인한다.
    ''' 
    ''' => T Type은 Equals 메서드가 재정의 되지 않은 경우 값으으 비교하지 않는다.
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="compareList"></param>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function Containt(Of T)(compareList As List(Of T), value As T) As Boolean
        ' Reference types without an overridden Equals match only the same instance. A Nothing
        ' item throws when Equals is called.
        For Each item As T In compareList
            If item.Equals(value) = True Then Return True
        Next

        Return False
    End Function

End Module
