Imports zenleTro.DB.DBSrc


Namespace DB.Actions
    ''' <summary>
    ''' A simple database action returning a random value
    ''' </summary>
    <Serializable()> Public Class DBARandomValue
        Inherits DBActionWithOutput

        ' The fixed source name for the main function result
        Const _SrcNameResult As String = "_Result"

        ' Parameter Names
        Const _ParamNameLChars As String = "LChars"
        Const _ParamNameUChars As String = "UChars"
        Const _ParamNameDigits As String = "Digits"
        Const _ParamNameNoAmbiq As String = "NoAmbiq"
        Const _ParamNameLength As String = "Length"

        ' Init default parameter list 
        Protected Overrides Sub VerifyParams()
            MyBase.VerifyParams()
            ' Lower case, upper case and digits are all enabled for new actions, and so is the
            ' NoAmbiq option.
            InsureParamBoolPresence(_ParamNameLChars, True)
            InsureParamBoolPresence(_ParamNameUChars, True)
            InsureParamBoolPresence(_ParamNameDigits, True)
            InsureParamBoolPresence(_ParamNameNoAmbiq, True)
            ' The length is an integer parameter.
            InsureParamPresence(_ParamNameLength, EnuDBType.tInt, "Random Value Length")
        End Sub

        ' Init default friendly parameter names (optional)
        Protected Overrides Sub VerifyParamUINames()
            MyBase.VerifyParamUINames()
            InsureParamUIName(_ParamNameLChars, My.Resources.Text.Other._0216)
            InsureParamUIName(_ParamNameUChars, My.Resources.Text.Other._0217)
            InsureParamUIName(_ParamNameDigits, My.Resources.Text.Other._0218)
            InsureParamUIName(_ParamNameNoAmbiq, My.Resources.Text.Other._0220)
            InsureParamUIName(_ParamNameLength, My.Resources.Text.Other._0219)
        End Sub

        ''' <summary>
        ''' Get a Type string identifier for this action (persisted)
        ''' </summary>
        ''' <returns></returns>
        Public Overrides ReadOnly Property Type() As String
            Get
                ' This identifier is persisted. Changing it stops saved random-value actions from
                ' matching this class.
                Return "DBARandomValue"
            End Get
        End Property

        ''' <summary>
        ''' Get alternative user-friendly default name prefix
        ''' </summary>
        ''' <returns></returns>
        Protected Overrides Function DefaultNamePrefix() As String
            Return "ARandomVal"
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
            Dim n = New DBARandomValue(DynS)
            pClone(n, cloneParams)
            Return n
        End Function

        ' update JSON action content: add all parameters
        Protected Overrides Function JSONUpdatedParams() As Object
            ' This class computes no value. All five options are exported for the generated page.
            JSONAddAllParams()

            Return MyBase.JSONUpdatedParams()

        End Function
        Protected Overrides Function GetOutputSrc() As List(Of String)
            ' The single output source is "_Result", the same name the custom PHP action uses for
            ' its main result. A new list is built on each call.
            Return New List(Of String) From {_SrcNameResult}
        End Function

    End Class

End Namespace
