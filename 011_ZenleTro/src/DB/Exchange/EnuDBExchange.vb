Namespace DB.Exchange
    ''' <summary>
    ''' What SQL and values are generated for: the PHP request itself, the editor preview, or the variable files.
    ''' </summary>
    Public Enum EnuDBGenerateMode
        gmDirectSQL = 0
        gmVisualise = 1
        gmEnuVisualisation = 2
        gmForVarFiles = 3
    End Enum

    ''' <summary>
    ''' Kind of a request sent to the PHP proxy.
    ''' </summary>
    Public Enum EnuDBRequestType
        RTSQL = 0
    End Enum
End Namespace
