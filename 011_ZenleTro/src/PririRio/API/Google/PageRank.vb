Namespace PririRio.API.Google
''' <summary>
''' Google page rank of a URL. The service is not reached from this build: the rank stays unknown
''' (-1), so nothing is stored for it.
''' </summary>
Public NotInheritable Class PageRank

    Public Shared Function GetPageRank(ByVal url As String) As Integer
        Return -1
    End Function

End Class
End Namespace
