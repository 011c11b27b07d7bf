Imports System.Runtime.CompilerServices

Namespace DB

    ''' <summary>
    ''' The DBTools string helpers, callable on a string: st.S0, st.S1, st.FirstInSplit(".").
    ''' </summary>
    Public Module DBStringExtensions

        <Extension()>
        Public Function S0(ByVal st As String) As Boolean
            Return DBTools.S0(st)
        End Function

        <Extension()>
        Public Function S1(ByVal st As String) As Boolean
            Return DBTools.S1(st)
        End Function

        <Extension()>
        Public Function FirstInSplit(ByVal st As String, Optional separator As String = ".") As String
            Return DBTools.FirstInSplit(st, separator)
        End Function

        <Extension()>
        Public Function AllExceptFirstInSplit(ByVal st As String, Optional separator As String = ".") As String
            Return DBTools.AllExceptFirstInSplit(st, separator)
        End Function

    End Module

End Namespace
