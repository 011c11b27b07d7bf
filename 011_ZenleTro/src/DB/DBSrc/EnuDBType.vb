Namespace DB.DBSrc
    ''' <summary>
    ''' Type of a database entry. Values below 100 are single types (one field of their own type);
    ''' values from 100 are complex types whose fields DBTypes adds (tcImage: URL, Title; tcLink: URL, Title, Type).
    ''' </summary>
    Public Enum EnuDBType
        tUndefined = -1
        tText = 0
        tInt = 1
        tDouble = 2
        tBoolean = 3
        tAutoInc = 4
        tForeignKey = 5
        tLocalizable = 6
        tLink = 7
        tcImage = 100
        tcLink = 101
    End Enum

    ''' <summary>
    ''' Relation between two tables.
    ''' </summary>
    Public Enum EnuDBTableRelation
        rNone = 0
        r1To1 = 1
        r1ToMany = 2
        rManyToMany = 3
    End Enum
End Namespace
