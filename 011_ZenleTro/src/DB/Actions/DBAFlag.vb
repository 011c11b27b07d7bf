' Implements a flag action on top of DBActionWithOutput. It differs in output only in that
' GetOutputSrc yields one source, named by NameFlagOn. Clone copies it through the DynS
' constructor plus pClone.
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.DBValues

Namespace DB.Actions
    <Serializable()>
    Public Class DBAFlag
        Inherits DBActionWithOutput

        Public Const NameFlagOn As String = "Yes"

        Public Overrides ReadOnly Property Type As String
            Get
                Return "DBFlag"
            End Get
        End Property

        Public Sub New(ds As WebElement.PageDynStructure, Optional pName As String = "")
            MyBase.New(ds, pName)
        End Sub

        ''' <summary>
        ''' copy does also clone the valueList
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function Clone(Optional cloneParams As Boolean = True) As DBActionBase
            Dim res As New DBAFlag(DynS)
            pClone(res, cloneParams)
            Return res
        End Function

        Protected Overrides Function GetOutputSrc() As List(Of String)
            ' A new one-element list is built on every call, so a caller may change it without
            ' affecting later calls.
            Return New List(Of String) From {NameFlagOn}
        End Function


    End Class
End Namespace
