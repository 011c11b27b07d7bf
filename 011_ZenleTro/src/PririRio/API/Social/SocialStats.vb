Namespace PririRio.API
''' <summary>
''' Share counters of a URL on the social networks. The services are not reached from this build:
''' no counters come back (Nothing), so nothing is stored for them.
''' </summary>
Public NotInheritable Class SocialStats

    Public Shared Function GetAllCounters(ByVal url As String) As Dictionary(Of String, Integer)
        Return Nothing
    End Function

End Class
End Namespace
