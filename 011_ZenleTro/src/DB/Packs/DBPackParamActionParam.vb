' Three pack parameter kinds share the DBPackParamBase overrides for cloning, applying, printing,
' reading an editor control and copying from a peer. The action-parameter kind and the
' event-priority kind link to a dynamic item through LinkToPackItem and keep it in a
' non-serialized field. They look the item up again with GetLinkedDynItem each time they apply.
' Values reach the private fields from an editor control or a peer parameter and set
' ModifiedByUserOrSample. ApplyToPackOrPage later writes those values onto the linked action or
' event, while the info kind only holds localized text and writes nothing.
Imports zenleTro.DB.Actions
Imports zenleTro.WebElement

Namespace DB.Packs
    ''' <summary>Paramètre de pack lié à un paramètre d'une action, dont il conserve le nom et la valeur
    ''' </summary>
    <Serializable>
    Public Class DBPackParamActionParam
        Inherits DBPackParamBase


        ''' <summary>
        ''' This field is not serialized, so after deserialization it stays Nothing until
        ''' ApplyToPackOrPage reloads it from the linked item or LinkToActionParam sets it.
        ''' </summary>
        <NonSerialized> Private _Action As DBActionBase
        Public ReadOnly Property Action() As DBActionBase
            Get
                Return _Action
            End Get
        End Property

        Private _ParamName As String
        Public Property ParamName() As String
            Get
                Return _ParamName
            End Get
            Set(value As String)
                _ParamName = value
            End Set
        End Property

        ''' <summary>
        ''' The value can be a Boolean when it comes from a check box, a String when it comes from
        ''' any other control, or any type read from the action or copied from a peer.
        ''' </summary>
        Private _ParamValue As Object
        Public Property ParamValue() As Object
            Get
                Return _ParamValue
            End Get
            Set(value As Object)
                _ParamValue = value
            End Set
        End Property

        ''' <summary>
        ''' The copy is built in cp when one is given, otherwise in a new instance. The base class
        ''' fills the shared state first, then the copy is linked to the same action and parameter
        ''' name.
        ''' </summary>
        Protected Overrides Function CloneParam(pack As DBElementPack, ds As PageDynStructure, Optional cp As DBPackParamBase = Nothing) As DBPackParamBase
            Dim p = DirectCast(cp, DBPackParamActionParam)
            If p Is Nothing Then p = New DBPackParamActionParam
            p = DirectCast(MyBase.CloneParam(pack, ds, p), DBPackParamActionParam)
            Dim li = GetLinkedDynItem(Of DBActionBase)()
            ' LinkToActionParam loads the action's current value into the copy, so it must run
            ' before the next line, which replaces that value with this parameter's own.
            If Not li Is Nothing Then p.LinkToActionParam(DirectCast(li, DBActionBase), ParamName)
            p.ParamValue = ParamValue
            Return p
        End Function

        Public Function IsBool() As Boolean
            Return (Not _ParamValue Is Nothing AndAlso TypeOf _ParamValue Is Boolean)
        End Function

        ''' <summary>
        ''' A Nothing action leaves everything unchanged. Otherwise the value is reset to Nothing
        ''' and filled from action.GetParams only when S1(parmName) is true and the key exists.
        ''' </summary>
        Public Sub LinkToActionParam(action As DBActionBase, parmName As String)
            If Not action Is Nothing Then
                LinkToPackItem(action)
                _Action = action
                _ParamName = parmName
                _ParamValue = Nothing
                If S1(parmName) AndAlso action.GetParams.ContainsKey(parmName) Then _ParamValue = action.GetParams(parmName)
            End If
        End Sub

        ''' <summary>
        ''' The action is looked up again before use. The method returns False when S0(_ParamName)
        ''' is true, when no action is linked, or when the action has no parameter by that name.
        ''' </summary>
        Public Overrides Function ApplyToPackOrPage() As Boolean
            If S0(_ParamName) Then Return False
            _Action = DirectCast(GetLinkedDynItem(Of DBActionBase)(), DBActionBase)
            If _Action Is Nothing Then
                Return False
            Else
                If Not Action.GetParams.ContainsKey(_ParamName) Then
                    Return False
                Else
                    ' A Nothing value is not written, yet the method still returns True, so the
                    ' action keeps its own setting.
                    If _ParamValue IsNot Nothing Then Action.SetParam(_ParamName, _ParamValue)
                    Return True
                End If
            End If
        End Function

        ''' <summary>
        ''' Only String values print. A Boolean from a check box, or Nothing, prints as an empty
        ''' string.
        ''' </summary>
        Public Overrides Function PrintValue(Optional modeExpert As Boolean = False, Optional culture As String = "DEFAULT") As String
            If Not _ParamValue Is Nothing AndAlso TypeOf _ParamValue Is String Then
                Return _ParamValue.ToString
            Else
                Return ""
            End If
        End Function

        ''' <summary>
        ''' A CheckEdit stores its Checked state as a Boolean, and any other control stores its Text
        ''' as a string. When the value is unchanged, the method exits early and
        ''' ModifiedByUserOrSample is left as it was.
        ''' </summary>
        Public Overrides Sub SetValueFromControl(c As Windows.Forms.Control, Optional culture As String = Nothing)
            If TypeOf c Is DevExpress.XtraEditors.CheckEdit Then
                Dim cc = DirectCast(c, DevExpress.XtraEditors.CheckEdit)
                If _ParamValue = cc.Checked Then Exit Sub
                _ParamValue = cc.Checked
            Else

                If StringEqual(_ParamValue, c.Text.ToString) Then Exit Sub
                _ParamValue = c.Text.ToString
            End If

            ModifiedByUserOrSample = True
        End Sub

        ''' <summary>
        ''' Name and value are copied from a peer of the same class, but the action link is not. The
        ''' parameter is marked modified even when the values match, and peers of other classes are
        ''' ignored.
        ''' </summary>
        Public Overrides Sub CopyValueFromParam(parmFrom As DBPackParamBase, Optional applyImmediately As Boolean = False)
            If TypeOf parmFrom Is DBPackParamActionParam Then
                Dim p As DBPackParamActionParam = DirectCast(parmFrom, DBPackParamActionParam)
                _ParamName = p._ParamName
                _ParamValue = p._ParamValue
                ModifiedByUserOrSample = True
                If applyImmediately Then ApplyToPackOrPage()
            End If
        End Sub
     End Class


    ''' <summary>Paramètre réprésentant une priorité attribuée à un evenement
    ''' </summary>
    <Serializable>
    Public Class DBPackParamEventPriority
        Inherits DBPackParamBase

        <NonSerialized> Private _Event As DBEvent
        Public Property PEvent() As DBEvent
            Get
                Return _Event
            End Get
            Set(value As DBEvent)
                _Event = value
            End Set
        End Property

        Private _Priority As Integer
        Public Property Priority() As Integer
            Get
                Return _Priority
            End Get
            Set(value As Integer)
                _Priority = value
            End Set
        End Property

        Protected Overrides Function CloneParam(pack As DBElementPack, ds As PageDynStructure, Optional cp As DBPackParamBase = Nothing) As DBPackParamBase
            Dim p = DirectCast(cp, DBPackParamEventPriority)
            If p Is Nothing Then p = New DBPackParamEventPriority
            p = DirectCast(MyBase.CloneParam(pack, ds, p), DBPackParamEventPriority)
            Dim li = GetLinkedDynItem(Of DBEvent)()
            If Not li Is Nothing Then p.LinkToEvent(DirectCast(li, DBEvent))
            p.Priority = Priority
            Return p
        End Function

        Public Sub LinkToEvent(ev As DBEvent)
            If Not ev Is Nothing Then
                LinkToPackItem(ev)
                _Event = ev
            End If
        End Sub

        ''' <summary>
        ''' The priority is written onto the event found through the link. When no event is linked,
        ''' the method returns False and changes nothing.
        ''' </summary>
        Public Overrides Function ApplyToPackOrPage() As Boolean
            _Event = DirectCast(GetLinkedDynItem(Of DBEvent)(), DBEvent)
            If _Event Is Nothing Then
                Return False
            Else
                _Event.Priority = _Priority
                Return True
            End If
        End Function

        Public Overrides Function PrintValue(Optional modeExpert As Boolean = False, Optional culture As String = "DEFAULT") As String
            Return _Priority.ToString
        End Function

        ''' <summary>
        ''' The control's text is compared with the priority printed as a string, so "5" against 5
        ''' exits early. For text that is not an integer, such as "abc", TryParse writes 0 into the
        ''' priority, and the parameter is still marked modified.
        ''' </summary>
        Public Overrides Sub SetValueFromControl(c As Windows.Forms.Control, Optional culture As String = Nothing)
            Dim v As String = c.Text
            If StringEqual(v, _Priority.ToString) Then Exit Sub
            Integer.TryParse(v, _Priority)
            ModifiedByUserOrSample = True
        End Sub

        ''' <summary>
        ''' Only the priority is copied; the event link is left as it is, and the parameter is
        ''' marked modified whatever the value.
        ''' </summary>
        Public Overrides Sub CopyValueFromParam(parmFrom As DBPackParamBase, Optional applyImmediately As Boolean = False)
            If TypeOf parmFrom Is DBPackParamEventPriority Then
                Dim p As DBPackParamEventPriority = DirectCast(parmFrom, DBPackParamEventPriority)
                _Priority = p._Priority
                ModifiedByUserOrSample = True
                If applyImmediately Then ApplyToPackOrPage()
            End If
        End Sub
     End Class


    ''' <summary>Paramètre de pack contenant du texte d'information
    ''' </summary>
    <Serializable>
    Public Class DBPackParamInfo
        Inherits DBPackParamBase

        ''' <summary>
        ''' This is created empty on first read, so PrintValue, SetValueFromControl and CloneParam
        ''' never see Nothing.
        ''' </summary>
        Private _Info As DataType.LocalizableString
        Public Property Info() As DataType.LocalizableString
            Get
                If _Info Is Nothing Then _Info = New DataType.LocalizableString
                Return _Info
            End Get
            Set(value As DataType.LocalizableString)
                _Info = value
            End Set
        End Property

        Protected Overrides Function CloneParam(pack As DBElementPack, ds As PageDynStructure, Optional cp As DBPackParamBase = Nothing) As DBPackParamBase
            Dim p = DirectCast(cp, DBPackParamInfo)
            If p Is Nothing Then p = New DBPackParamInfo
            p = DirectCast(MyBase.CloneParam(pack, ds, p), DBPackParamInfo)
            p.Info = Me.Info.Clone()
            Return p
        End Function

        Public Overrides Function ApplyToPackOrPage() As Boolean
            Return True
        End Function

        Public Overrides Function PrintValue(Optional modeExpert As Boolean = False, Optional culture As String = "DEFAULT") As String
            Return Info.GetValue(culture)
        End Function

        ''' <summary>
        ''' Only the text for the given culture is read and written. When that text already equals
        ''' the control's text, the method exits before marking the parameter modified.
        ''' </summary>
        Public Overrides Sub SetValueFromControl(c As Windows.Forms.Control, Optional culture As String = Nothing)
            Dim v As String = c.Text
            If Info.GetValue(culture) = v Then Exit Sub
            Info.SetValue(v, culture)
            ModifiedByUserOrSample = True
        End Sub

        Public Overrides Function DescriptionWithNotices(Optional culture As String = Nothing) As String
            Return ""
        End Function
    End Class

End Namespace
