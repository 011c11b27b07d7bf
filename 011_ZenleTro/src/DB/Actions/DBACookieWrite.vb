' Defines a cookie-write action that keeps four parameters (value name, source, expiry minutes,
' expiry days), fills in their defaults and display names, and publishes all of them to JSON.
Imports zenleTro.DB.Exchange
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.DBValues


Namespace DB.Actions
    ''' <summary>
    ''' Database action: Cookie Value Write
    ''' </summary>
    <Serializable()> Public Class DBACookieWrite
        Inherits DBActionBase

        Const _ParamNameValName As String = "ValName"
        Const _ParamNameSource As String = "Source"
        Const _ParamNameExpirationMinutes As String = "ExpireMinutes"
        Const _ParamNameExpirationDays As String = "ExpireDays"

        ' override optional methods VerifyParams and VerifyParamUINames from DBActionBase
        Protected Overrides Sub VerifyParams()
            ' The base parameters are set up first, and the four cookie parameters are then added
            ' next to them.
            MyBase.VerifyParams()
            InsureParamStringPresence(_ParamNameValName, "")
            InsureParamPresence(_ParamNameSource, EnuDBType.tUndefined, _ParamNameSource)
            ' Minutes is a typed text value, while days below is a plain string that defaults to
            ' "0".
            InsureParamPresence(_ParamNameExpirationMinutes, EnuDBType.tText)
            InsureParamStringPresence(_ParamNameExpirationDays, "0")
        End Sub
        Protected Overrides Sub VerifyParamUINames()
            MyBase.VerifyParamUINames()
            ' Each display name is set only when none exists, so a name already assigned is kept.
            If Not pParamUINames.ContainsKey(_ParamNameValName) Then pParamUINames(_ParamNameValName) = My.Resources.Text.Other._0208
            If Not pParamUINames.ContainsKey(_ParamNameSource) Then pParamUINames(_ParamNameSource) = My.Resources.Text.Other._0130
            If Not pParamUINames.ContainsKey(_ParamNameExpirationMinutes) Then pParamUINames(_ParamNameExpirationMinutes) = My.Resources.Text.Other._0209
            If Not pParamUINames.ContainsKey(_ParamNameExpirationDays) Then pParamUINames(_ParamNameExpirationDays) = My.Resources.Text.Other._0210
        End Sub
        '--- END of overrides

        Public Overrides ReadOnly Property Type() As String
            Get
                Return "DBCookieWrite"
            End Get
        End Property

        Public Sub New(ByVal ds As WebElement.PageDynStructure, Optional actionName As String = "")
            MyBase.New(ds, actionName)
        End Sub
        Public Overrides Function Clone(Optional cloneParams As Boolean = True) As DBActionBase
            ' The clone is built with no action name, so it does not take this action's name here;
            ' pClone then copies or blanks the parameters according to cloneParams.
            Dim n = New DBACookieWrite(DynS)
            pClone(n, cloneParams)
            Return n
        End Function

        ' update JSON action content: add all parameters
        Protected Overrides Function JSONUpdatedParams() As Object
            ' All parameters are added before the base call, so the base result already contains
            ' them.
            JSONAddAllParams()

            Return MyBase.JSONUpdatedParams()
        End Function
    End Class

End Namespace
