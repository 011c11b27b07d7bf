' A wizard dialog that edits one popup menu's hook element, its trigger elements and the event
' that opens it. The constructor stores the menu group and the menu and hands them to
' CtlEditListOf. Load fills the three lists from the menu's page elements and current settings,
' then clears Modified. Page changes send the start page either to the trigger page or straight to
' the finish page, depending on the radio choice, and validate each page on the way. Save writes
' the choices back into the menu object itself, and closing by the user after edits asks whether
' to save.
Imports zenleTro.WebElement.Elements

Namespace Elements.Navigate.Editors.Form
Public Class FrmConfigPopupMenu
    ''' <summary>
    ''' Group passed in by the caller; it is exposed through MenuGroup and given to CtlEditListOf as
    ''' its start object.
    ''' </summary>
    Dim _MenuGroup As zenleTro.WebElement.DataType.WEMenuGroup
    ''' <summary>
    ''' The menu being edited; Save changes its Hook, Trigger and EventType in place rather than
    ''' working on a copy.
    ''' </summary>
    Dim _Menu As WEMenu
    ''' <summary>
    ''' Identifies which page ValidPage checks; only StartPage and TriggerPage have a rule.
    ''' </summary>
    Private Enum TypePage
        StartPage
        TriggerPage
        TreeviewPage
    End Enum

    Public Property MenuGroup() As zenleTro.WebElement.DataType.WEMenuGroup
        Get
            Return _MenuGroup
        End Get
        Set(ByVal value As zenleTro.WebElement.DataType.WEMenuGroup)
            _MenuGroup = value
        End Set
    End Property

    ''' <summary>
    ''' Only the reference in pMenu is stored, so edits reach the caller's menu object.
    ''' </summary>
    Public Sub New(ByVal pMenuGroup As zenleTro.WebElement.DataType.WEMenuGroup, ByRef pMenu As WEMenu)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _MenuGroup = pMenuGroup
        _Menu = pMenu
        CtlEditListOf.Element = pMenu
        CtlEditListOf.StartObj = pMenuGroup
    End Sub

    ''' <summary>
    ''' Adds one checked item per page element, skipping XBody and FileUser elements, and checks
    ''' those whose ID is in Trigger. The radio is set True only when a trigger other than the hook
    ''' exists: Trigger {A, B} with Hook A gives True, while Trigger {A} with Hook A gives False.
    ''' The False case matches Save, which stores just the hook as trigger.
    ''' </summary>
    Private Sub FillListTrigger()
        Dim __Checked As Boolean
        For Each E As ElementBase In _Menu.Page.AllElementsCache(False)
            If E.IsXBody = True Or E.ElementType = ElementBase.EnuElementType.FileUser Then Continue For
            Dim __State = CheckState.Unchecked
            If _Menu.Trigger.Contains(E.ID) Then
                __State = CheckState.Checked
                If _Menu.Hook <> E.ID Then
                    __Checked = True
                End If
            End If
            Dim Item As New DevExpress.XtraEditors.Controls.CheckedListBoxItem(E.ID, E.Name & " (" & E.ID & ")", __State)
            CheckedComboTrigger.Properties.Items.Add(Item)
        Next
        CType(RadioSelectTrigger, DevExpress.XtraEditors.RadioGroup).EditValue = __Checked

    End Sub
    ''' <summary>
    ''' Uses the same element filter as the trigger list, and selects an item as soon as it is added
    ''' if its ID equals Hook, so its index is Count - 1.
    ''' </summary>
    Private Sub FillListHook()
        For Each E As ElementBase In _Menu.Page.AllElementsCache(False)
            If E.IsXBody = True Or E.ElementType = ElementBase.EnuElementType.FileUser Then Continue For
            Dim Item As New zenleTro.ComboBoxItem(E.Name & " (" & E.ID & ")", E.ID)
            ComboListHook.Properties.Items.Add(Item)
            If _Menu.Hook = E.ID Then ComboListHook.SelectedIndex = ComboListHook.Properties.Items.Count - 1
        Next

        If String.IsNullOrEmpty(ComboListHook.SelectedText) Then
            ComboListHook.SelectedItem = 0
        End If
    End Sub
    ''' <summary>
    ''' The order of these four items must stay in step with the index mapping in Save: 0 OverClick,
    ''' 1 Click, 2 DblClick, 3 Over.
    ''' </summary>
    Private Sub FillListEvent()
        ComboListEvent.Properties.Items.Add(My.Resources.text.LocalizableFormAndConverter._0065)
        ComboListEvent.Properties.Items.Add(My.Resources.text.LocalizableFormAndConverter._0063)
        ComboListEvent.Properties.Items.Add(My.Resources.text.LocalizableFormAndConverter._0064)
        ComboListEvent.Properties.Items.Add(My.Resources.text.LocalizableFormAndConverter._0114)
        Select Case _Menu.EventType
            Case WEMenu.EnuEventType.OverClick
                ComboListEvent.SelectedIndex = 0
            Case WEMenu.EnuEventType.Click
                ComboListEvent.SelectedIndex = 1
            Case WEMenu.EnuEventType.DblClick
                ComboListEvent.SelectedIndex = 2
            Case WEMenu.EnuEventType.Over
                ComboListEvent.SelectedIndex = 3
        End Select
        ComboListEvent.SelectedItem = _Menu.EventType.ToString()
    End Sub

    Private Sub WizardControl1_CancelClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.CancelClick
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Going forward from the start page validates it, then goes to TriggerPage only when separate
    ''' triggers are chosen, otherwise it skips to FinishPage. Going back from FinishPage follows
    ''' the same choice in reverse.
    ''' </summary>
    Private Sub WizardControl1_SelectedPageChanging(ByVal sender As Object, ByVal e As DevExpress.XtraWizard.WizardPageChangingEventArgs) Handles WizardControl1.SelectedPageChanging

        If e.PrevPage Is StartPage And e.Direction = DevExpress.XtraWizard.Direction.Forward Then
            If Not ValidPage(TypePage.StartPage) Then
                ' Pointing e.Page at the page just left keeps the wizard where it is.
                e.Page = StartPage
                Exit Sub
            End If
            If RadioSelectTrigger.EditValue = True Then
                e.Page = TriggerPage
            Else
                e.Page = FinishPage
            End If

        ElseIf e.PrevPage Is TriggerPage Then
            If e.Direction = DevExpress.XtraWizard.Direction.Forward Then
                If Not ValidPage(TypePage.TriggerPage) Then
                    e.Page = TriggerPage
                    Exit Sub
                End If

                e.Page = FinishPage
            Else
                e.Page = StartPage
            End If
        ElseIf e.PrevPage Is FinishPage And e.Direction = DevExpress.XtraWizard.Direction.Backward Then
            If RadioSelectTrigger.EditValue = True Then
                e.Page = TriggerPage
            Else
                e.Page = StartPage
            End If

        End If
    End Sub

    ''' <summary>
    ''' StartPage passes when the hook combo holds an item whose ID is still found on the page.
    ''' TriggerPage passes when the checked combo's edit value is not empty. Any case that does not
    ''' return True shows __msg and returns False.
    ''' </summary>
    Private Function ValidPage(ByVal typePage As TypePage) As Boolean
        Dim __msg As String = ""
        Select Case typePage
            Case TypePage.StartPage
                Dim Item As zenleTro.ComboBoxItem
                Item = ComboListHook.EditValue
                If Item Is Nothing Then
                Else
                    If _Menu.Page.FindElementByID(Item.Value) Is Nothing Then
                    Else
                        Return True
                    End If
                End If
                __msg = My.Resources.text.LocalizableFormAndConverter._0087
            Case TypePage.TriggerPage
                If Not String.IsNullOrEmpty(CheckedComboTrigger.EditValue) Then
                    Return True
                End If
                __msg = My.Resources.text.LocalizableFormAndConverter._0088
            Case TypePage.TreeviewPage

        End Select

        zenleTro.Modules.ModMsgBox.OEMsgBox(__msg, zenleTro.Modules.ModMsgBox.MsgBoxType.OK, "")
        Return False
    End Function
    ''' <summary>
    ''' Save runs when Finish is clicked, and the dialog result is then set to OK.
    ''' </summary>
    Private Sub WizardControl1_FinishClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.FinishClick
        If Not Save() Then
            e.Cancel = False
        End If
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    ''' <summary>
    ''' Resolves the selected hook first and returns False before touching the menu if there is no
    ''' selection or the ID is no longer on the page, so a failed save leaves the menu as it was.
    ''' </summary>
    Private Function Save() As Boolean
        Dim __Element As zenleTro.WebElement.Elements.ElementBase
        Dim Item As zenleTro.ComboBoxItem
        Item = ComboListHook.EditValue
        If Item Is Nothing Then
            zenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.text.LocalizableFormAndConverter._0086, zenleTro.Modules.ModMsgBox.MsgBoxType.OK, "")
            Return False
        End If
        __Element = _Menu.Page.FindElementByID(Item.Value)
        If __Element Is Nothing Then
            zenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.text.LocalizableFormAndConverter._0086, zenleTro.Modules.ModMsgBox.MsgBoxType.OK, "")
            Return False
        End If
        _Menu.Hook = __Element.ID
        ' Trigger is rebuilt from scratch, so unchecked elements and stale IDs are dropped.
        _Menu.Trigger.Clear()
        If CType(RadioSelectTrigger.EditValue, Boolean) Then
            If CheckedComboTrigger.Properties.Items.Count = 0 Then
            Else
                For Each I As DevExpress.XtraEditors.Controls.CheckedListBoxItem In CheckedComboTrigger.Properties.Items
                    If I.CheckState = CheckState.Checked Then _Menu.Trigger.Add(I.Value)
                Next
            End If
        Else
            ' Without separate triggers, the hook element is the only trigger.
            _Menu.Trigger.Add(_Menu.Hook)
        End If

        ' Case Else maps index 3 and any other index, including -1 when nothing is selected, to
        ' Over.
        Select Case ComboListEvent.SelectedIndex
            Case 0
                _Menu.EventType = WEMenu.EnuEventType.OverClick
            Case 1
                _Menu.EventType = WEMenu.EnuEventType.Click
            Case 2
                _Menu.EventType = WEMenu.EnuEventType.DblClick
            Case Else
                _Menu.EventType = WEMenu.EnuEventType.Over
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Filling and selecting items raises the change handlers below, which set Modified. Resetting
    ''' it last means only the user's later edits count.
    ''' </summary>
    Private Sub FrmConfigPopupMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillListTrigger()
        FillListHook()
        FillListEvent()
        Modified = False
    End Sub
    ''' <summary>
    ''' Backing field for Modified, which records whether the user changed anything since Load.
    ''' </summary>
    Dim _Modified As Boolean
    Private Property Modified() As Boolean
        Get
            Return _Modified
        End Get
        Set(ByVal value As Boolean)
            _Modified = value
        End Set
    End Property

    ''' <summary>
    ''' This handler and the three after it mark the dialog as modified for the prompt in
    ''' FormClosing.
    ''' </summary>
    Private Sub ComboListHook_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboListHook.SelectedIndexChanged
        Modified = True
    End Sub

    Private Sub ComboListEvent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboListEvent.SelectedIndexChanged
        Modified = True
    End Sub

    Private Sub RadioSelectTrigger_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioSelectTrigger.SelectedIndexChanged
        Modified = True
    End Sub

    Private Sub CheckedComboTrigger_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedComboTrigger.EditValueChanged
        Modified = True
    End Sub

    Private Sub CtlPopupMenuGrid1_Changed()
        Modified = True
    End Sub

    ''' <summary>
    ''' Prompts only when something changed and the close came from the user, for example through
    ''' the Cancel button's Close call.
    ''' </summary>
    Private Sub FrmConfigPopupMenu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not Modified Then Exit Sub
        If e.CloseReason <> Windows.Forms.CloseReason.UserClosing Then Exit Sub
        ' Answering Yes saves and reports OK to the caller. Any other answer lets the form close
        ' with the menu unchanged.
        If zenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.text.LocalizableOpen._0123, zenleTro.Modules.ModMsgBox.MsgBoxType.YesNo, "") = zenleTro.Modules.ModMsgBox.MsgBoxReturn.Yes Then
            Save()
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

End Class
End Namespace
