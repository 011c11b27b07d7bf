' Edits a counter configuration in a modal dialog. The constructor copies a WECounterConfig into
' the editors, and OK writes the editor values back into that same object before returning
' DialogResult.OK, while Cancel leaves the object untouched. Every editor change handler raises a
' Modified flag. The closing handler checks that flag and, when the user closes the window with
' unsaved edits, asks whether to save them.
Imports zenleTro.Modules
Imports DevExpress.XtraEditors

Namespace WebElement.ElementWECommon.Stats.Forms
Public Class FrmCounterConfig


#Region "Declarations"


    ''' <summary>
    ''' Marked Serializable, so the four private backing fields are what instances carry when
    ''' serialized.
    ''' </summary>
    <Serializable>
    Public Class WECounterConfig

        Private _TypeCounter As EnuTypeCounter

        Private _InitialValue As Integer

        Private _Lenght As Integer

        Private _CountMethod As EnuMethodCounter

        Public Sub New()

        End Sub

        Public Property TypeCounter As EnuTypeCounter
            Get
                Return _TypeCounter
            End Get
            Set(value As EnuTypeCounter)
                _TypeCounter = value
            End Set
        End Property

        Public Property InitialValue As Integer
            Get
                Return _InitialValue
            End Get
            Set(value As Integer)
                _InitialValue = value
            End Set
        End Property

        Public Property Lenght As Integer
            Get
                Return _Lenght
            End Get
            Set(value As Integer)
                _Lenght = value
            End Set
        End Property

        Public Property CountMethod As EnuMethodCounter
            Get
                Return _CountMethod
            End Get
            Set(value As EnuMethodCounter)
                _CountMethod = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the same localized text for every instance, whatever the field values hold.
        ''' </summary>
        Public Overrides Function ToString() As String

            Return My.Resources.Text.WeCommonLocalizable._0146a

        End Function
    End Class

    ''' <summary>
    ''' Save picks Unique (1) when the form's checkbox is ticked and All (0) otherwise.
    ''' </summary>
    Public Enum EnuMethodCounter As Short

        All = 0

        Unique = 1

    End Enum

    ''' <summary>
    ''' Values 0 to 4 double as the combo item indexes, so this order must match the order in which
    ''' the constructor adds the items.
    ''' </summary>
    Public Enum EnuTypeCounter As Short

        All = 0

        Daily = 1

        Weekly = 2

        Monthly = 3

        Yearly = 4

    End Enum

    ''' <summary>
    ''' Set by any editor change and read by the closing handler to decide whether to ask about
    ''' saving.
    ''' </summary>
    Private _Modified As Boolean

    Private _CounterConfig As WECounterConfig

    ''' <summary>
    ''' Holds the caller's object, which Save changes in place, so the caller sees the edits through
    ''' its own reference.
    ''' </summary>
    Public Property Config As WECounterConfig
        Get
            Return _CounterConfig
        End Get
        Set(value As WECounterConfig)
            _CounterConfig = value
        End Set
    End Property

    Private Property Modified As Boolean
        Get
            Return _Modified
        End Get
        Set(value As Boolean)
            _Modified = value
        End Set
    End Property

#End Region

#Region "Procedures"
    ''' <summary>
    ''' Reads pCounterConfig's members immediately, so it must not be Nothing.
    ''' </summary>
    Sub New(pCounterConfig As WECounterConfig)
        ' A Designer é necessária para essa chamada.
        InitializeComponent()
        ' Adicione qualquer inicialização depois da chamada InitializeComponent().
        Me.ComboTypeCounter.Properties.Items.Add(My.Resources.Text.WECommonLocalizable._0079)
        Me.ComboTypeCounter.Properties.Items.Add(My.Resources.Text.WECommonLocalizable._0080)
        Me.ComboTypeCounter.Properties.Items.Add(My.Resources.Text.WECommonLocalizable._0081)
        Me.ComboTypeCounter.Properties.Items.Add(My.Resources.Text.WECommonLocalizable._0082)
        Me.ComboTypeCounter.Properties.Items.Add(My.Resources.Text.WECommonLocalizable._0083)
        Me._CounterConfig = pCounterConfig
        Me.SpinInitialValue.EditValue = Me._CounterConfig.InitialValue
        Me.SpinLenght.EditValue = Me._CounterConfig.Lenght
        ' The enum value is used directly as the index; for example, Monthly (3) selects the
        ' fourth added item.
        Me.ComboTypeCounter.SelectedIndex = Me._CounterConfig.TypeCounter
        If Me._CounterConfig.CountMethod = EnuMethodCounter.Unique Then
            Me.CheckCountMethod.Checked = True
        Else
            Me.CheckCountMethod.Checked = False
        End If
        ' Filling the editors fires their change handlers, which set Modified, so clearing it here
        ' makes the form start unchanged.
        Me.Modified = False
    End Sub

    ''' <summary>
    ''' Called from OK and from a Yes answer on closing.
    ''' </summary>
    Private Sub Save()
        If Me.CheckCountMethod.Checked Then
            Me._CounterConfig.CountMethod = EnuMethodCounter.Unique
        Else
            Me._CounterConfig.CountMethod = EnuMethodCounter.All
        End If
        Dim pValue As Integer = CType(Me.SpinInitialValue.EditValue, Integer)
        ' A negative starting value is stored as its absolute value; for example, -5 becomes 5.
        Me._CounterConfig.InitialValue = Math.Abs(pValue)
        Dim pLenght As Integer = CType(Me.SpinLenght.EditValue, Integer)
        Me._CounterConfig.Lenght = pLenght
        ' The index maps back to the enum; for example, index 4 becomes Yearly.
        Me._CounterConfig.TypeCounter = Me.ComboTypeCounter.SelectedIndex
    End Sub

#End Region


    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        Save()
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub FrmCounterConfig_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If Not Me.Modified Then

            Return

        End If
        ' Closes not started by the user skip the prompt, and unsaved edits are not written.
        If e.CloseReason <> CloseReason.UserClosing Then
            Exit Sub
        End If

        ' Answering Yes saves and sets the result to OK; answering No lets the close go on without
        ' touching the config.
        If ModMsgBox.OEMsgBox(My.Resources.Text.WeCommonLocalizable._0123a,
               ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.Yes Then
            Save()
            Me.DialogResult = DialogResult.OK
        End If

    End Sub

    ''' <summary>
    ''' This handler and the three below only flag the form as changed; none of them writes to the
    ''' config.
    ''' </summary>
    Private Sub ComboTypeCounter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboTypeCounter.SelectedIndexChanged
        Me.Modified = True
    End Sub

    Private Sub SpinInitialValue_EditValueChanged(sender As Object, e As EventArgs) Handles SpinInitialValue.EditValueChanged
        Me.Modified = True
    End Sub

    Private Sub SpinLenght_EditValueChanged(sender As Object, e As EventArgs) Handles SpinLenght.EditValueChanged
        Me.Modified = True
    End Sub

    Private Sub CheckCountMethod_CheckedChanged(sender As Object, e As EventArgs) Handles CheckCountMethod.CheckedChanged
        Me.Modified = True
    End Sub

End Class
End Namespace
