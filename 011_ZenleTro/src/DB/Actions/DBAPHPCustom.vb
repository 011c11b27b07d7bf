Imports zenleTro.DB.Exchange
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.DBValues
Imports zenleTro.WebElement.PageDynStructure


Namespace DB.Actions
    ''' <summary>
    ''' Custom PHP Code Action - may call optional output dynamic sources
    ''' </summary>
    <Serializable()> Public Class DBAPHPCustom
        Inherits DBActionWithOutput

        ' The current parsed list of output source names (reparse when PHP code changes)
        Private _CurrOutputNames As List(Of String) 'Nothing by default

        ' The fixed source name for the main function result
        Const _SrcNameMainResult As String = "_Result" 'must not start with "$"

        ' Parameter Names
        Const _ParamNamePref As String = "$p[" 'Parameter name prefix
        ''' <summary>
        ''' Input parameter keys take the form "$p[0]", "$p[1]" and so on, built by _ParamName.
        ''' </summary>
        Const _ParamNameSuff As String = "]" 'Parameter name suffix
        Const _ParamNamePHPCode As String = "PHPCustomCode"

        Private Function _ParamName(ind As Integer) As String
            Return _ParamNamePref & ind.ToString() & _ParamNameSuff
        End Function

        ' Init default parameter list 
        Protected Overrides Sub VerifyParams()
            MyBase.VerifyParams()

            InsureParamStringPresence(_ParamNamePHPCode, "")
            ' make sure we have one blank parameter available at the end
            Dim n As Integer = pParams2.Count - 1 - 1 'PHPCustomCode is always present
            Try
                If n < 0 OrElse Not CType(pParams2(_ParamName(n)), DBValue).Empty Then
                    'no parameter yet, or last is not empty => insert new blank parameter
                    n += 1
                    InsureParamPresence(_ParamName(n), EnuDBType.tUndefined, "Input Parameter " & n.ToString())
                End If
            Catch ex As Exception
                ' If the lookup or cast fails, the failure is captured and no blank parameter is
                ' added.
                OEBug.Capture(ex)
            End Try

        End Sub

        ' Init default friendly parameter names (optional)
        Protected Overrides Sub VerifyParamUINames()
            MyBase.VerifyParamUINames()

            ' Unlike the other actions, labels here are always overwritten. Each input gets the
            ' resource text followed by its key, for example "... $p[2]".
            pParamUINames(_ParamNamePHPCode) = My.Resources.Text.Other._0214

            ' setup input parameter display names
            For Each pk In pParams2
                If pk.Key.StartsWith(_ParamNamePref) Then
                    pParamUINames(pk.Key) = My.Resources.Text.Other._0213 & " " & pk.Key
                End If
            Next
        End Sub

        ' Reset a parameter worth of meaningful data to default (nothing, or nothing significative).
        Public Overrides Sub ResetParam(pName As String)
            If S0(pName) OrElse Not pParams2.ContainsKey(pName) Then Return
            If pName = _ParamNamePHPCode Then
                PHPCode = ""
            ElseIf TypeOf pParams2(pName) Is DBValue Then
                ' Resetting a DBValue clears its source binding rather than removing the
                ' parameter.
                DirectCast(pParams2(pName), DBValue).SetBySrcID(Nothing)
            End If
            ' Re-verifying brings back a trailing blank input and gives it a label.
            VerifyParams()
            VerifyParamUINames()
        End Sub

        ''' <summary>
        ''' Get the list of Output Dynamic Source Names.
        ''' </summary>
        ''' <returns></returns>
        Protected Overrides Function GetOutputSrc() As List(Of String)
            ' "_Result" always comes first, followed by the names parsed from the code in order of
            ' first appearance.
            Dim l As New List(Of String) 'Do NOT override/null this list (not lazy inst.), some function may request it even before initialization
            l.Add(_SrcNameMainResult)

            For Each v In CurrOutputNames
                l.Add(v)
            Next

            Return l
        End Function

        Public Overrides ReadOnly Property Type() As String
            Get
                Return "DBPHPCustom"
            End Get
        End Property

        Public Sub New(ByVal ds As WebElement.PageDynStructure, Optional actionName As String = "")
            MyBase.New(ds, actionName)
        End Sub
        Public Overrides Function Clone(Optional cloneParams As Boolean = True) As DBActionBase
            Dim n As New DBAPHPCustom(DynS)
            pClone(n, cloneParams)
            Return n
        End Function

        Protected Overrides Sub pClone(a As DBActionBase, cloneParams As Boolean)
            If _CurrOutputNames IsNot Nothing Then
                ' The names are copied into a new list, so later edits to one action do not change
                ' the other.
                CType(a, DBAPHPCustom)._CurrOutputNames = New List(Of String)
                CType(a, DBAPHPCustom)._CurrOutputNames.AddRange(_CurrOutputNames)
            End If
            MyBase.pClone(a, cloneParams)
        End Sub

        Public Property PHPCode As String
            Get
                Return CType(GetParams(_ParamNamePHPCode), String)
            End Get
            Set(value As String)
                SetParam(_ParamNamePHPCode, value)
            End Set
        End Property

        Protected Overrides Sub OnParamUpdated(pName As String)
            ' Only a change to the code re-parses the output names. Other parameters leave them as
            ' they are.
            If StringEqual(pName, _ParamNamePHPCode) Then OnCodeUpdate()
        End Sub

        Private Property CurrOutputNames As List(Of String)
            Get
                If _CurrOutputNames Is Nothing Then _CurrOutputNames = New List(Of String)
                Return _CurrOutputNames
            End Get
            Set(value As List(Of String))
                _CurrOutputNames = value
            End Set
        End Property

        ' Called when PHPCode updates: find all $out[''] references
        ' and build CurrOutputNames
        Private Sub OnCodeUpdate()
            CurrOutputNames.Clear()
            ' Empty code leaves the output list empty.
            If PHPCode.Length < 1 Then Return
            Dim s As String = PHPCode
            Dim i As Integer = -1
            Dim nTest As String = "$out["
            Dim nTl As Integer = nTest.Length
            Do
                i = s.IndexOf(nTest, i + 1)
                If i < 0 Then Exit Do
                i += nTl
                Dim j As Integer = s.IndexOf("]", i)
                ' The text between "$out[" and "]" must be 3 to 32 characters, quotes included. So
                ' a name can be 1 to 30 characters. For example, $out['total'] gives the slice
                ' 'total' (7 characters) and the name total.
                If j <= i + 2 OrElse j > i + 32 Then Exit Do
                Dim o As String = s.Substring(i, j - i)
                Dim o0 As String = o(0)
                Dim o2 As String = o(o.Length - 1)
                ' The name must be enclosed in matching single or double quotes. The first
                ' reference that fails any check ends the scan, and later references are not
                ' collected.
                If o0 <> o2 OrElse (o0 <> "'" And o0 <> """") Then Exit Do

                o = o.Substring(1, o.Length - 2)
                If Not CurrOutputNames.Contains(o) Then CurrOutputNames.Add(o)

            Loop

        End Sub

        Private Function PHPFunctionName() As String
            ' The function name is derived from the action name, so each action gets its own PHP
            ' function. The JSON "Function" entry refers to it.
            Return "oeAction_" & SafeSourceName(Name, True)
        End Function

        Public Function GeneratePHPFunction() As String
            ' With no code this returns "", so nothing is added when functions are concatenated.
            If S0(PHPCode) Then Return ""
            Dim func As String = PHPFunctionName()
            Dim s As String = Environment.NewLine
            ' $out is passed by reference in PHP, so values assigned to $out['name'] reach the
            ' caller.
            s &= "function " & func & "($p, &$out) {" & Environment.NewLine
            Dim c = PHPCode
            ' The stored code is changed through the property, so it ends with ";" or "}" before
            ' it is wrapped in the function.
            If Not PHPCode.EndsWith(";") AndAlso Not PHPCode.EndsWith("}") Then
                PHPCode &= ";"
            End If
            s &= PHPCode & Environment.NewLine
            s &= "} //called by action " & Name & Environment.NewLine
            Return s
        End Function

        Protected Overrides Function JSONUpdatedParams() As Object
            JSONAddAllParams()

            JSONAddParam("Function", PHPFunctionName())
            'Updating the code to JSON becomes unused for now (we use a container for all custom PHP code instead)
            ' We leave attached for a while, in case we want to double check quality against generating the unregistered code
            JSONAddParam(_ParamNamePHPCode, GeneratePHPFunction())

            Return MyBase.JSONUpdatedParams()
        End Function

        ''' <summary>
        ''' Extract and convert any PHPCustomCode into a list of PHP functions.
        ''' PHPCustomCode params will be trimmed out of the JSON (with JSON Parameters).
        ''' </summary>
        ''' <param name="json"></param>
        ''' <returns></returns>
        Friend Shared Function PHPCustomCodeToPHPFunctions(ByVal json As Dictionary(Of String, Object))
            ' This returns "" when there is no "DynActions" list.
            If json Is Nothing OrElse Not json.ContainsKey("DynActions") Then Return ""
            Dim jA As List(Of Object) = CType(json("DynActions"), List(Of Object))
            If jA Is Nothing Then Return ""
            Dim tmp As String = ""
            ' Each entry must be a dictionary. Any other element makes the typed loop variable
            ' throw InvalidCastException.
            For Each jI As Dictionary(Of String, Object) In jA
                If Not jI.ContainsKey("Params") Then Continue For
                Dim jP As Dictionary(Of String, Object) = CType(jI("Params"), Dictionary(Of String, Object))
                If jP Is Nothing OrElse Not jP.ContainsKey(_ParamNamePHPCode) Then Continue For
                tmp &= jP(_ParamNamePHPCode)
                ' The passed JSON is modified here: the code entry is removed from each action's
                ' Params after its text has been appended.
                jP.Remove(_ParamNamePHPCode)
            Next
            Return tmp
        End Function

    End Class

End Namespace
