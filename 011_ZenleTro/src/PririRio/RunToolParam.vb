' Holds a button, tool name and named values for running a tool.
Namespace PririRio

    Public Class RunToolParam
        Public Button As String
        Public Tool As String
        Public Params As Dictionary(Of String, Object)

    End Class

End Namespace
