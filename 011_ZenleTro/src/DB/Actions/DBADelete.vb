' Implements the delete action as a DBActionDataBase subclass whose SQL generator is a DBDelete.
' InitSQLGen creates that generator and links it back to this action through ParentAction. Run and
' the rest of the execution come unchanged from the base class.
Imports zenleTro.DB
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.DBValues
Imports zenleTro.DB.Exchange

Namespace DB.Actions
    <Serializable()>
    Public Class DBADelete
        Inherits DBActionDataBase

        Public Overrides ReadOnly Property Type As String
            Get
                Return "DBDelete"
            End Get
        End Property

        Public Sub New(ds As WebElement.PageDynStructure, Optional actionName As String = "")
            MyBase.New(ds, actionName)
        End Sub

        ''' <summary>
        ''' copy does also clone the valueList
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function Clone(Optional cloneParams As Boolean = True) As DBActionBase
            ' The copy is built from DynS only; pClone then fills it from this instance according
            ' to cloneParams.
            Dim res As New DBADelete(DynS)
            pClone(res, cloneParams)
            Return res
        End Function

        Public Overrides Sub Run()
            MyBase.Run()
        End Sub

        Protected Overrides Sub InitSQLGen()
            pSQLGen = New DBDelete()
            pSQLGen.ParentAction = Me
        End Sub

        Public Function SQLDelete() As DBDelete
            ' The DBDelete return type relies on InitSQLGen having stored a DBDelete as the
            ' generator.
            Return SQLGen
        End Function
    End Class
End Namespace
