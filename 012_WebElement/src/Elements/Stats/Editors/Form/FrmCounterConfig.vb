' Modal dialog that edits a WECounterConfig. The constructor fills the counter-type combo with
' five localized entries, copies the config's values into the editors and then clears Modified.
' Each editor's change handler sets Modified again. OK runs Save, which writes the editor values
' back into CounterConfig, and returns OK. Cancel returns Cancel without writing anything. A
' user-initiated close with pending edits asks whether to save first.
Imports zenleTro.Modules

Namespace Elements.Stats.Editors.Form
Public Class FrmCounterConfig

    Private _CounterConfig As WECounterConfig
    Public Property CounterConfig() As WECounterConfig
        Get
            Return _CounterConfig
        End Get
        Set(ByVal value As WECounterConfig)
            _CounterConfig = value
        End Set
    End Property
    Private Modified As Boolean

    Public Sub New(ByVal pCounterConfig As WECounterConfig)

        InitializeComponent()
        ComboTypeCounter.Properties.Items.Add(My.Resources.text.LocalizableFormAndConverter._0079)
        ComboTypeCounter.Properties.Items.Add(My.Resources.text.LocalizableFormAndConverter._0080)
        ComboTypeCounter.Properties.Items.Add(My.Resources.text.LocalizableFormAndConverter._0081)
        ComboTypeCounter.Properties.Items.Add(My.Resources.text.LocalizableFormAndConverter._0082)
        ComboTypeCounter.Properties.Items.Add(My.Resources.text.LocalizableFormAndConverter._0083)
        Me.CounterConfig = pCounterConfig
        SpinInitialValue.EditValue = CounterConfig.InitialValue
        SpinLenght.EditValue = CounterConfig.Lenght

        ' The combo index is used directly as the TypeCounter enum value, and Save casts it back.
        ' The five items above must therefore stay in enum order: for example, the third item is
        ' index 2 and maps to enum value 2.
        ComboTypeCounter.SelectedIndex = CounterConfig.TypeCounter
        If CounterConfig.CountMethod = WECounter.EnuMethodCounter.Unique Then
            CheckCountMethod.Checked = True
        Else
            CheckCountMethod.Checked = False
        End If

        ' Filling the editors above fires their change handlers, which set Modified. Resetting it
        ' here means a form that is opened and closed without edits does not prompt.
        Me.Modified = False 'Reinicia la variable modificado
    End Sub

    Private Sub Save()
        If CheckCountMethod.Checked = True Then CounterConfig.CountMethod = WECounter.EnuMethodCounter.Unique Else CounterConfig.CountMethod = WECounter.EnuMethodCounter.All
        Dim iiInitialValue As Integer = SpinInitialValue.EditValue
        ' Negative input is stored as its magnitude, so -5 becomes 5.
        CounterConfig.InitialValue = System.Math.Abs(iiInitialValue)
        Dim iiLenght As Integer = SpinLenght.EditValue
        CounterConfig.Lenght = iiLenght
        CounterConfig.TypeCounter = CType(ComboTypeCounter.SelectedIndex, WECounter.EnuTypeCounter)
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Save()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub FrmCounterConfig_FormClosing(ByVal sender As Object, ByVal e As  _
           System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Not Modified Then Exit Sub
        ' Only closes the user starts can prompt. If the user answers No, the form still closes
        ' and CounterConfig is left unchanged.
        If e.CloseReason <> CloseReason.UserClosing Then Exit Sub
        If ModMsgBox.OEMsgBox(My.Resources.text.LocalizableOpen._0123, ModMsgBox.MsgBoxType.Yes_No, "") = ModMsgBox.MsgBoxReturn.Yes Then
            Save()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' This handler and the three below it mark the form dirty, which enables the save prompt on
    ''' close.
    ''' </summary>
    Private Sub ComboTypeCounter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboTypeCounter.SelectedIndexChanged
        Modified = True
    End Sub

    Private Sub SpinInitialValue_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpinInitialValue.EditValueChanged
        Modified = True
    End Sub

    Private Sub SpinLenght_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpinLenght.EditValueChanged
        Modified = True
    End Sub

    Private Sub CheckCountMethod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckCountMethod.CheckedChanged
        Modified = True
    End Sub
End Class
End Namespace
