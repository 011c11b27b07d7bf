Namespace DB.Exchange
    ''' <summary>
    ''' What SQL and values are generated for: the variable files (a request's values linked to the
    ''' page's values, the default), a request with its values written in, or, from
    ''' gmEnuVisualisation on, the editor preview (sources by name).
    ''' </summary>
    Public Enum EnuDBGenerateMode
        gmForVarFiles = 0
        gmDirectSQL = 1
        gmEnuVisualisation = 2
        gmVisualise = 3
    End Enum

    ''' <summary>
    ''' Kind of a request sent to the PHP proxy.
    ''' </summary>
    Public Enum EnuDBRequestType
        RTSQL = 0
    End Enum
End Namespace
