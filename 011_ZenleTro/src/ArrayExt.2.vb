''' <summary>
''' Checks array membership through Array.IndexOf; when the value is absent the function falls
''' through to its default, False.
''' </summary>
NotInheritable Friend Class ArrayExt

#Region "Contains"

    Friend Shared Function Contains(Of TArray, TValue)(Array As TArray(), Value As TValue) As Boolean
        If System.Array.IndexOf(Array, Value) >= 0 Then Return True
    End Function

#End Region

End Class
