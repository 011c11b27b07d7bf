Namespace WebSite.Config
    ''' <summary>
    ''' How a project is worked on: alone on this computer, or as a team sharing a work server.
    ''' </summary>
    Public Enum WorkType As Short
        Classic = 0
        SoloWork = 1
        TeamWork = 2
    End Enum

    ''' <summary>
    ''' Kind of connection a BrilavikConnection talks through.
    ''' </summary>
    Public Enum BrilavikConnectionType As Short
        None = 0
        Local = 1
        Ftp = 2
        Lan = 3
    End Enum

    ''' <summary>
    ''' What a connection is used for: the work copy of the project, or the online (published) site.
    ''' </summary>
    Public Enum ConnectionUsage As Short
        Work = 0
        Online = 1
    End Enum
End Namespace
