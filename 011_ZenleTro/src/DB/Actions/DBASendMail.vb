Imports zenleTro.DB.DBSrc

Namespace DB.Actions
    ''' <summary>
    ''' Database action: Send Mail
    ''' </summary>
    <Serializable()> Public Class DBASendMail
        Inherits DBActionWithOutput

        ' The default source name for the output error message (if any)
        Const _SrcNameErrorMsg As String = "_ErrorMessage"

        ' Parameter Names 
        Private Function _ParamNameTo() As String
            Return "To"
        End Function
        Private Function _ParamNameFrom() As String
            Return "From"
        End Function
        Private Function _ParamNameSubject() As String
            Return "Subject"
        End Function
        Private Function _ParamNameBody() As String
            Return "Body"
        End Function
        Private Function _ParamNameModeHtml() As String
            Return "IsHTML"
        End Function

        ' Init default parameter list 
        Protected Overrides Sub VerifyParams()
            MyBase.VerifyParams()
            ' To and From are text values. Subject and Body are localizable. HTML mode is on for
            ' new actions.
            InsureParamPresence(_ParamNameTo(), EnuDBType.tText, """To"" address")
            InsureParamPresence(_ParamNameFrom(), EnuDBType.tText, """From"" address")
            InsureParamPresence(_ParamNameSubject(), EnuDBType.tLocalizable, "Subject")
            InsureParamPresence(_ParamNameBody(), EnuDBType.tLocalizable, "Body")
            InsureParamBoolPresence(_ParamNameModeHtml(), True)
        End Sub

        ' Init default friendly parameter names (optional)
        Protected Overrides Sub VerifyParamUINames()
            MyBase.VerifyParamUINames()
            ' Names are only filled in when missing, so labels set elsewhere are kept.
            If Not pParamUINames.ContainsKey(_ParamNameTo()) Then pParamUINames(_ParamNameTo()) = My.Resources.Text.Other._0201
            If Not pParamUINames.ContainsKey(_ParamNameFrom()) Then pParamUINames(_ParamNameFrom()) = My.Resources.Text.Other._0202
            If Not pParamUINames.ContainsKey(_ParamNameSubject()) Then pParamUINames(_ParamNameSubject()) = My.Resources.Text.Other._0203
            If Not pParamUINames.ContainsKey(_ParamNameBody()) Then pParamUINames(_ParamNameBody()) = My.Resources.Text.Other._0204
            If Not pParamUINames.ContainsKey(_ParamNameModeHtml()) Then pParamUINames(_ParamNameModeHtml()) = My.Resources.Text.Other._0205
        End Sub

        ''' <summary>
        ''' Get a Type string identifier for this action (persisted)
        ''' </summary>
        ''' <returns></returns>
        Public Overrides ReadOnly Property Type() As String
            Get
                ' This identifier is persisted. Changing it stops saved mail actions from matching
                ' this class.
                Return "DBA_SendMail"
            End Get
        End Property

        ''' <summary>
        ''' Get alternative user-friendly default name prefix
        ''' </summary>
        ''' <returns></returns>
        Protected Overrides Function DefaultNamePrefix() As String
            Return "ASendMail"
        End Function

        ''' <summary>
        ''' A new database action. Leave actionName empty to auto-generate it later when inserted into a page
        ''' </summary>
        ''' <param name="ds">Set this to the PageDynStructure that will contain this action</param>
        Public Sub New(ByVal ds As WebElement.PageDynStructure, Optional pName As String = "")
            MyBase.New(ds, pName)
        End Sub

        ''' <summary>
        ''' Create a clone of the current action in memory (not persisted)
        ''' </summary>
        ''' <param name="cloneParams">True to copy parameters, false to create blank parameters</param>
        ''' <returns></returns>
        Public Overrides Function Clone(Optional cloneParams As Boolean = True) As DBActionBase
            Dim n = New DBASendMail(DynS)
            pClone(n, cloneParams)
            Return n
        End Function


        ' update JSON action content: add the mail parameters and the mail configuration
        Protected Overrides Function JSONUpdatedParams() As Object
            ' The mail parameters are added before the configuration is looked up.
            JSONAddAllParams()

            'Key part: Add ConfigSendMail regardless the parameters; we can always decide if we want to allow saving
            Dim csm As WebSite.Config.Type.ConfigSendMail = Tools.Various.GetConfigSendMail()
            ' With no send-mail configuration, this returns Nothing and skips the base step.
            ' Parameters already added are not removed here.
            If csm Is Nothing Then Return Nothing
            ' The whole configuration object is exported under "ConfSendMail", whatever the mail
            ' parameters hold.
            JSONAddParam("ConfSendMail", csm)

            Return MyBase.JSONUpdatedParams()
        End Function

        Protected Overrides Function GetOutputSrc() As List(Of String)
            ' The only output source is the error message. There is no output for a successful
            ' send.
            Return New List(Of String)() From {_SrcNameErrorMsg}
        End Function

    End Class

End Namespace
