Friend NotInheritable Class ArrayExt

    ''' <summary>
    ''' 비교필드 값을 포함하고 있는지 True, False로 반환(Generic 적용)
    ''' </summary>
    ''' <typeparam name="TValue"></typeparam>
    ''' <param name="array"></param>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function Contains(Of TArray, TValue)(array As TArray(), value As TValue) As Boolean
        ' When the value is absent, the function ends without a Return and yields the default
        ' False.
        If System.Array.IndexOf(array, value) >= 0 Then Return True
    End Function

End Class
