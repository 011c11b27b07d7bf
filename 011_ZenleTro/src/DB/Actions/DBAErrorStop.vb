Imports zenleTro.DB.Exchange
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.DBValues
Imports zenleTro.DB.Exchange.DBFilter
Imports zenleTro.WebElement


Namespace DB.Actions
    ''' <summary>
    ''' Database action: Error Stop
    ''' </summary>
    <Serializable()> Public Class DBAErrorStop
        Inherits DBActionBase

        ' Parameter Names
        Const _ParamNameMsg As String = "ErrorMsg"

        ' Init default parameter list 
        Protected Overrides Sub VerifyParams()
            MyBase.VerifyParams()
            ' "ErrorMsg" is the key used in stored and exported parameters, so renaming it
            ' detaches messages already saved. The message is kept as a text value.
            InsureParamPresence(_ParamNameMsg, EnuDBType.tText, "Redirect URL")
        End Sub

        ' Init default friendly parameter names (optional)
        Protected Overrides Sub VerifyParamUINames()
            MyBase.VerifyParamUINames()
            InsureParamUIName(_ParamNameMsg, My.Resources.Text.Other._0232)
        End Sub

        ''' <summary>
        ''' Simplified access to parameter: Error Message 
        ''' </summary>
        ''' <returns></returns>
        Public Property ErrorMsg As DBValue
            Get
                Return CType(GetParams(_ParamNameMsg), DBValue)
            End Get
            Set(value As DBValue)
                SetParam(_ParamNameMsg, value)
            End Set
        End Property

        ''' <summary>
        ''' Get a Type string identifier for this action (persisted)
        ''' </summary>
        ''' <returns></returns>
        Public Overrides ReadOnly Property Type() As String
            Get
                ' This identifier is persisted. Changing it stops saved error-stop actions from
                ' matching this class.
                Return "DBA_ErrorStop"
            End Get
        End Property

        ''' <summary>
        ''' Get alternative user-friendly default name prefix
        ''' </summary>
        ''' <returns></returns>
        Protected Overrides Function DefaultNamePrefix() As String
            Return "AError"
        End Function

        ''' <summary>
        ''' A new database action. Leave actionName empty to auto-generate it later when inserted into a page
        ''' </summary>
        ''' <param name="ds">Set this to the PageDynStructure that will contain this action</param>
        Public Sub New(ByVal ds As PageDynStructure, Optional pName As String = "")
            MyBase.New(ds, pName)
            ' A new action starts with no message value.
            ErrorMsg = Nothing
        End Sub

        ''' <summary>
        ''' Create a clone of the current action in memory (not persisted)
        ''' </summary>
        ''' <param name="cloneParams">True to copy parameters, false to create blank parameters</param>
        ''' <returns></returns>
        Public Overrides Function Clone(Optional cloneParams As Boolean = True) As DBActionBase
            ' The clone shares the page structure but gets no name of its own. pClone decides
            ' whether parameter values are copied or left blank.
            Dim n = New DBAErrorStop(DynS)
            pClone(n, cloneParams)
            Return n
        End Function

        ' update JSON action content: add all parameters
        Protected Overrides Function JSONUpdatedParams() As Object
            ' Every parameter, including the message, goes into the JSON for generated pages.
            JSONAddAllParams()

            Return MyBase.JSONUpdatedParams()
        End Function

    End Class

End Namespace
