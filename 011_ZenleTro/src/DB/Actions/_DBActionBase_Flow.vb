' Defines the flow-control actions of an action sequence. DBA_IF carries a DBCondition, built from
' two values and an operator or passed in ready-made. DBA_ELSE, DBA_ENDIF and DBA_STOP exist once
' per structure: their constructors are protected, and GetOrCreateInstance looks each one up by
' its fixed name before creating it. All four copy themselves through Clone, which builds a new
' instance in the same structure and fills it with pClone.
Option Explicit On

Imports zenleTro.DB.Exchange

Namespace DB.Actions

''' <summary>
''' Pair exprIF, exprELSE, exprEndIF
''' </summary>
<Serializable()>
Public Class DBA_IF
    Inherits DBActionBase

    Public Const TypeName As String = "DBAFC_IF"

    ''' <summary>
    ''' Returns Nothing without a structure or a left value; valRight may be Nothing. The condition
    ''' gets an empty name, so one is generated for it.
    ''' </summary>
    Public Shared Function NewSimple(ds As WebElement.PageDynStructure, valLeft As DBValues.DBValue, valRight As DBValues.DBValue, compOperator As EnuDBCompareOperator) As DBA_IF
        If ds Is Nothing OrElse valLeft Is Nothing Then Return Nothing
        Dim aRes As New DBA_IF(ds)
        aRes.Condition = DBCondition.CreateSimpleCondition(compOperator, valLeft, valRight, ds, "")
        Return aRes
    End Function
    Public Shared Function NewByCondition(ds As WebElement.PageDynStructure, condition As DBCondition) As DBA_IF
        If ds Is Nothing OrElse condition Is Nothing Then Return Nothing
        Dim aRes As New DBA_IF(ds)
        aRes.Condition = condition
        Return aRes
    End Function


    Public Overrides ReadOnly Property Type() As String
        Get
            Return TypeName
        End Get
    End Property

    Protected Overrides Function DefaultNamePrefix() As String
        Return "A_IF"
    End Function

    Public Sub New(ds As WebElement.PageDynStructure, Optional pName As String = "")
        MyBase.New(ds, pName)
    End Sub


    ''' <summary>
    ''' The copy is created in the same structure under a newly generated name.
    ''' </summary>
    Public Overrides Function Clone(Optional cloneParams As Boolean = True) As DBActionBase
        Dim aRes As New DBA_IF(DynS)
        pClone(aRes, cloneParams)
        Return aRes
    End Function

End Class

<Serializable()>
Public Class DBA_ELSE
    Inherits DBActionBase

    Public Const TypeName As String = "DBAFC_ELSE"

    ''' <summary>
    ''' Returns True for all three fixed-name actions (ELSE, ENDIF, STOP).
    ''' </summary>
    Public Overrides Function GenericShared() As Object
        Return True
    End Function

    Public Shared Function Instance(ds As WebElement.PageDynStructure) As DBA_ELSE
        Return GetOrCreateInstance(ds)
    End Function
    ''' <summary>
    ''' Looks up "ELSE" and creates it only if absent; the new instance registers itself through the
    ''' DBABase constructor. A non-ELSE action stored under that name would make DirectCast throw.
    ''' </summary>
    Public Shared Function GetOrCreateInstance(ds As WebElement.PageDynStructure) As DBA_ELSE
        If ds Is Nothing Then Return Nothing
        Dim aBase = GetActionByName(ds, "ELSE")
        If aBase Is Nothing Then
            aBase = New DBA_ELSE(ds)
        End If
        Dim A = DirectCast(aBase, DBA_ELSE)
        Return A
    End Function

    Public Overrides ReadOnly Property Type() As String
        Get
            Return TypeName
        End Get
    End Property

    ''' <summary>
    ''' Protected so that callers go through GetOrCreateInstance; the default name equals the lookup
    ''' key.
    ''' </summary>
    Protected Sub New(ds As WebElement.PageDynStructure, Optional pName As String = "ELSE")
        MyBase.New(ds, pName)
    End Sub

    ''' <summary>
    ''' The clone also takes the default name "ELSE" in the same structure.
    ''' </summary>
    Public Overrides Function Clone(Optional cloneParams As Boolean = True) As DBActionBase
        Dim aRes As New DBA_ELSE(DynS)
        pClone(aRes, cloneParams)
        Return aRes
    End Function

End Class

<Serializable()>
Public Class DBA_ENDIF
    Inherits DBActionBase

    Public Const TypeName As String = "DBAFC_ENDIF"

    Public Overrides Function GenericShared() As Object
        Return True
    End Function

    Public Shared Function Instance(ds As WebElement.PageDynStructure) As DBA_ENDIF
        Return GetOrCreateInstance(ds)
    End Function
    ''' <summary>
    ''' Same lookup-or-create pattern, keyed on "ENDIF".
    ''' </summary>
    Public Shared Function GetOrCreateInstance(ds As WebElement.PageDynStructure) As DBA_ENDIF
        If ds Is Nothing Then Return Nothing
        Dim aBase = GetActionByName(ds, "ENDIF")
        If aBase Is Nothing Then
            aBase = New DBA_ENDIF(ds)
        End If
        Dim A = DirectCast(aBase, DBA_ENDIF)
        Return A
    End Function


    Public Overrides ReadOnly Property Type() As String
        Get
            Return TypeName
        End Get
    End Property

    Protected Sub New(ds As WebElement.PageDynStructure, Optional pName As String = "ENDIF")
        MyBase.New(ds, pName)
    End Sub

    Public Overrides Function Clone(Optional cloneParams As Boolean = True) As DBActionBase
        Dim aRes As New DBA_ENDIF(DynS)
        pClone(aRes, cloneParams)
        Return aRes
    End Function

End Class

<Serializable()>
Public Class DBA_STOP
    Inherits DBActionBase

    Public Overrides Function GenericShared() As Object
        Return True
    End Function

    Public Shared Function Instance(ds As WebElement.PageDynStructure) As DBA_STOP
        Return GetOrCreateInstance(ds)
    End Function
    ''' <summary>
    ''' DirectCast of Nothing yields Nothing, so a failed lookup falls through to creation.
    ''' </summary>
    Public Shared Function GetOrCreateInstance(ds As WebElement.PageDynStructure) As DBA_STOP
        If ds Is Nothing Then Return Nothing
        Dim A = DirectCast(GetActionByName(ds, "STOP"), DBA_STOP)
        If A Is Nothing Then
            A = New DBA_STOP(ds)
        End If
        Return A
    End Function

    Public Overrides ReadOnly Property Type() As String
        Get
            ' Unlike the other actions, the type string is a literal, not a TypeName constant.
            Return "DBAFC_STOP"
        End Get
    End Property

    Protected Sub New(ds As WebElement.PageDynStructure, Optional pName As String = "STOP")
        MyBase.New(ds, pName)
    End Sub

    Public Overrides Function Clone(Optional cloneParams As Boolean = True) As DBActionBase
        Dim aRes As New DBA_STOP(DynS)
        pClone(aRes, cloneParams)
        Return aRes
    End Function

End Class

End Namespace
