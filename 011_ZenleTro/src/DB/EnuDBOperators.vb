Namespace DB
    ''' <summary>
    ''' Comparison of a condition or filter (DynBoolExprBase.ComparisonTypeToStr prints it).
    ''' </summary>
    Public Enum EnuDBCompareOperator
        ftNULL = 0
        ftEqual = 1
        ftEqualSHA = 2
        ftNotEqual = 3
        ftLess = 4
        ftLessOrEq = 5
        ftMore = 6
        ftMoreOrEq = 7
        ftLIKE = 8
        ftLIKE_NULL = 9
        ftIsNull = 10
        ftIsTrue = 11
    End Enum

    ''' <summary>
    ''' How the children of a boolean expression are joined.
    ''' </summary>
    Public Enum EnuDBBoolOperations
        boNotSpecified = 0
        boAND = 1
        boOR = 2
    End Enum
End Namespace
