''' <summary>
''' Generic list helpers that compare elements with each element's own Equals. IsEqual first
''' compares the counts, then compares the two lists position by position. Containt scans a list
''' linearly and falls through to False on a miss. Union appends to List1, in place, each List2 item
''' that Containt does not already find there. Because List1 grows as it goes, {1,2} with {2,3,3}
''' becomes {1,2,3}.
''' </summary>
Friend NotInheritable Class ListExt

#Region "IsEqual"

    Friend Shared Function IsEqual(Of T)(List1 As List(Of T), List2 As List(Of T)) As Boolean
        If List1.Count <> List2.Count Then Return False

        For i As Integer = 0 To List1.Count - 1
            If Not List1(i).Equals(List2(i)) Then Return False
        Next
        Return True
    End Function

#End Region

#Region "Union"
    Friend Shared Sub Union(Of T)(List1 As List(Of T), List2 As List(Of T))
        For Each item As T In List2
            If Containt(List1, item) Then
                Continue For
            End If
            List1.Add(item)
        Next
    End Sub

#End Region

#Region "Contains"
    Friend Shared Function Containt(Of T)(CompareList As List(Of T), value As T) As Boolean
        For Each item As T In CompareList
            If item.Equals(value) Then
                Return True
            End If
        Next
    End Function

#End Region


End Class
