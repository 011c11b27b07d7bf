Imports zenleTro.DB.Exchange
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.DBValues
Imports zenleTro.DB.Exchange.DBFilter
Imports zenleTro.WebElement


Namespace DB.Actions
    ''' <summary>
    ''' Database action: Redirect
    ''' </summary>
    <Serializable()> Public Class DBARedirect
        Inherits DBActionBase

        ' Parameter Names
        Const _ParamNameTarget As String = "URL"
        ''' <summary>
        ''' Both constants are parameter keys in stored and exported data. Renaming either one
        ''' detaches values that were already saved.
        ''' </summary>
        Const _ParamNameKeepURLParams As String = "PassURLParams"

        ' Init default parameter list 
        Protected Overrides Sub VerifyParams()
            MyBase.VerifyParams()
            ' The target is a text value. The URL-parameter switch is a boolean that is False for
            ' new actions.
            InsureParamPresence(_ParamNameTarget, EnuDBType.tText, "Redirect URL")
            InsureParamBoolPresence(_ParamNameKeepURLParams, False)
        End Sub

        ' Init default friendly parameter names (optional)
        Protected Overrides Sub VerifyParamUINames()
            MyBase.VerifyParamUINames()
            InsureParamUIName(_ParamNameTarget, My.Resources.Text.Other._0115)
            InsureParamUIName(_ParamNameKeepURLParams, My.Resources.Text.Other._0222)
        End Sub

        ''' <summary>
        ''' Simplified access to parameter: Redirect Target URL
        ''' </summary>
        ''' <returns></returns>
        Public Property Target As DBValue
            Get
                Return CType(GetParams(_ParamNameTarget), DBValue)
            End Get
            Set(value As DBValue)
                SetParam(_ParamNameTarget, value)
            End Set
        End Property

        ''' <summary>
        ''' Get a Type string identifier for this action (persisted)
        ''' </summary>
        ''' <returns></returns>
        Public Overrides ReadOnly Property Type() As String
            Get
                ' This identifier is persisted. Changing it stops saved redirect actions from
                ' matching this class.
                Return "DBA_Redirect"
            End Get
        End Property

        ''' <summary>
        ''' Get alternative user-friendly default name prefix
        ''' </summary>
        ''' <returns></returns>
        Protected Overrides Function DefaultNamePrefix() As String
            Return "ARedirect"
        End Function

        ''' <summary>
        ''' A new database action. Leave actionName empty to auto-generate it later when inserted into a page
        ''' </summary>
        ''' <param name="ds">Set this to the PageDynStructure that will contain this action</param>
        Public Sub New(ByVal ds As PageDynStructure, Optional pName As String = "")
            MyBase.New(ds, pName)
            ' A new action starts with no target. The PassURLParams switch has no typed accessor
            ' and is reached through its parameter name.
            Target = Nothing
        End Sub

        ''' <summary>
        ''' Create a clone of the current action in memory (not persisted)
        ''' </summary>
        ''' <param name="cloneParams">True to copy parameters, false to create blank parameters</param>
        ''' <returns></returns>
        Public Overrides Function Clone(Optional cloneParams As Boolean = True) As DBActionBase
            ' The clone shares the page structure and gets no name. pClone decides whether
            ' parameters are copied.
            Dim n = New DBARedirect(DynS)
            pClone(n, cloneParams)
            Return n
        End Function

        ' update JSON action content: add all parameters
        Protected Overrides Function JSONUpdatedParams() As Object
            ' Both the target URL and the PassURLParams flag are exported to the JSON.
            JSONAddAllParams()

            Return MyBase.JSONUpdatedParams()
        End Function

    End Class

End Namespace
