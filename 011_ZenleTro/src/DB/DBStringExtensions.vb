Imports System.Runtime.CompilerServices

Namespace DB

    ''' <summary>
    ''' The DBTools empty-string tests, callable on a string: st.S0 / st.S1.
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

    End Module

End Namespace
