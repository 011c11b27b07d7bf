Namespace DB
    ''' <summary>
    ''' Comparison of a condition or filter (DynBoolExprBase.ComparisonTypeToStr prints it). From
    ''' ftNULL (100) on, an operator takes no right operand (DBFilter, DBCondition); a new
    ''' expression compares with ftEqual.
    ''' </summary>
    Public Enum EnuDBCompareOperator
        ftEqual = 0
        ftEqualSHA = 1
        ftNotEqual = 2
        ftLess = 3
        ftLessOrEq = 4
        ftMore = 5
        ftMoreOrEq = 6
        ftLIKE = 7
        ftLIKE_NULL = 8
        ftNULL = 100
        ftIsNull = 101
        ftIsTrue = 102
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
