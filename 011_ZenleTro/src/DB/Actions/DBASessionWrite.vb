Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.DBValues


Namespace DB.Actions
    ''' <summary>
    ''' Database action: Session Value Write
    ''' </summary>
    <Serializable()> Public Class DBASessionWrite
        Inherits DBActionBase

        ' Parameter Names
        Private Function _ParamNameValName() As String
            Return "ValName"
        End Function
        Private Function _ParamNameSource() As String
            Return "Source"
        End Function

        ' Init default parameter list 
        Protected Overrides Sub VerifyParams()
            MyBase.VerifyParams()
            ' ValName is stored as a plain string, not a DBValue. That is why the ValName property
            ' reads it with CStr rather than casting it to DBValue.
            If Not pParams2.ContainsKey(_ParamNameValName()) Then pParams2(_ParamNameValName()) = ""
            ' Source starts with an undefined type, so no value type is fixed until one is
            ' assigned.
            InsureParamPresence(_ParamNameSource(), EnuDBType.tUndefined, "Source")
        End Sub

        ' Init default friendly parameter names (optional)
        Protected Overrides Sub VerifyParamUINames()
            MyBase.VerifyParamUINames()
            ' Names are only filled in when missing, so labels set elsewhere are kept.
            If Not pParamUINames.ContainsKey(_ParamNameValName()) Then pParamUINames(_ParamNameValName()) = My.Resources.Text.Other._0131
            If Not pParamUINames.ContainsKey(_ParamNameSource()) Then pParamUINames(_ParamNameSource()) = My.Resources.Text.Other._0130
        End Sub

        ''' <summary>
        ''' Simplified access to parameter: session value name
        ''' </summary>
        ''' <returns></returns>
        Public Property ValName As String
            Get
                Return CStr(GetParams(_ParamNameValName()))
            End Get
            Set(value As String)
                SetParam(_ParamNameValName(), value)
            End Set
        End Property

        ''' <summary>
        ''' Simplified access to parameter: value source
        ''' </summary>
        ''' <returns></returns>
        Public Property Source As DBValue
            Get
                Return CType(GetParams(_ParamNameSource()), DBValue)
            End Get
            Set(value As DBValue)
                SetParam(_ParamNameSource(), value)
            End Set
        End Property

        ''' <summary>
        ''' Get a Type string identifier for this action (persisted)
        ''' </summary>
        ''' <returns></returns>
        Public Overrides ReadOnly Property Type() As String
            Get
                ' This identifier is persisted. Changing it stops saved session actions from
                ' matching this class.
                Return "DBSessionWrite"
            End Get
        End Property

        ''' <summary>
        ''' A new database action. Leave actionName empty to auto-generate it later when inserted into a page
        ''' </summary>
        ''' <param name="ds">Set this to the PageDynStructure that will contain this action</param>
        Public Sub New(ByVal ds As WebElement.PageDynStructure, Optional actionName As String = "")
            MyBase.New(ds, actionName)
        End Sub

        ''' <summary>
        ''' Create a clone of the current action in memory (not persisted)
        ''' </summary>
        ''' <param name="cloneParams">True to copy parameters, false to create blank parameters</param>
        ''' <returns></returns>
        Public Overrides Function Clone(Optional cloneParams As Boolean = True) As DBActionBase
            Dim n = New DBASessionWrite(DynS)
            pClone(n, cloneParams)
            Return n
        End Function

        ''' <summary>
        ''' Run this action's content. Details at DBActionBase.
        ''' </summary>
        Public Overrides Sub Run()
            ' No behaviour is added beyond the base action.
            MyBase.Run()
        End Sub

        ' update JSON action content: add the source and the value name when a name is set
        Protected Overrides Function JSONUpdatedParams() As Object
            ' Source and ValName are exported together, and only when the S1 check on ValName
            ' passes. Otherwise this action adds none of its own parameters to the JSON.
            If S1(ValName) Then
                ' The literal keys "Source" and "ValName" must stay equal to the parameter names
                ' used above.
                JSONAddParamDBValueInd("Source", Source)
                JSONAddParam("ValName", ValName)
            End If

            Return MyBase.JSONUpdatedParams()
        End Function

        Public Overrides Function JSONGatherData() As Object
            ' This returns Nothing when the base produces no data. Otherwise it returns
            ' JsonContainer rather than the base's own return value.
            If MyBase.JSONGatherData() Is Nothing Then Return Nothing
            Return JsonContainer
        End Function
    End Class

End Namespace
