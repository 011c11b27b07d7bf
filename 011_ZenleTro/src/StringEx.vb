Imports System

''' <summary>
''' System.String Extention
''' </summary>
''' <remarks></remarks>
Friend NotInheritable Class StringEx

    ''' <summary>
    ''' 대/소문자를 구분하지 않고 문자열을 변환한다.
    ''' </summary>
    ''' <param name="originalString"></param>
    ''' <param name="oldValue"></param>
    ''' <param name="newValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function ReplaceIgnoreCase(originalString As String, oldValue As String, newValue As String) As String
        ' oldValue is used as a regular expression pattern, so characters such as . or ( keep
        ' their regex meaning. A $ in newValue is read as a substitution.
        Dim r As New System.Text.RegularExpressions.Regex(oldValue,
                                                          System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        Return r.Replace(originalString, newValue)
    End Function

End Class
