' Wizard dialog that edits a popup menu's configuration: the hook element it attaches to, the
' elements that trigger it, and the triggering event. The constructor takes the current values and
' the owning element, whose page supplies the candidate elements. Load fills the three pickers
' from those values and then clears the modified flag. Page navigation skips the trigger page
' unless the radio chooses explicit triggers, and each forward step is validated. Save writes the
' chosen values back into the fields that Hook, Trigger and EventType expose, either on Finish or
' when the user confirms on closing with unsaved changes.
Imports System.ComponentModel
Imports DevExpress.XtraVerticalGrid.Rows
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports System.Windows.Forms
Imports Newtonsoft.Json
Imports zenleTro.WebElement.Elements.ElementBase
Imports zenleTro.ElementWECommon
Imports zenleTro.WebElement.DataType

Namespace WebElement.ElementWECommon.Navigate.Forms
Public Class FrmConfigPopupMenu
    Inherits OEXtraForm
#Region "Declare"
    ''' <summary>
    ''' Stored event codes. Their numeric values (Click 0, OverClick 1, DblClick 2, Over 3) differ
    ''' from the order of the event combo, so FillListEvent and Save translate between them.
    ''' </summary>
    Private Enum EnuEventType As Short
        Click
        OverClick
        DblClick
        Over
    End Enum

    Private Enum EnuSpeedEffect As Short
        Fast
        Slow
        UltraFast
    End Enum
    Private Enum EnuStartPosition As Short
        RightTop
        RightBottom
        LeftBottom
        LeftTop
    End Enum
    ''' <summary>
    ''' Identifies which wizard page ValidPage checks.
    ''' </summary>
    Private Enum TypePage
        StartPage
        TriggerPage
        TreeviewPage
    End Enum
    Private _MenuGroup As WebElement.DataType.WEMenuGroup
    Public Property MenuGroup As WebElement.DataType.WEMenuGroup
        Get
            Return _MenuGroup
        End Get
        Set(value As WebElement.DataType.WEMenuGroup)
            _MenuGroup = value

        End Set
    End Property

    Private _MenuConfig_Hook As String
    ''' <summary>
    ''' Holds the caller's list by reference. Save clears and refills it in place, so the caller
    ''' also sees the new triggers through its own list.
    ''' </summary>
    Private _MenuConfig_Trigger As List(Of String)
    Private _MenuConfig_EventType As Short
    Private _page As WebElement.Page
    ''' <summary>
    ''' Set by each editor change handler and read on closing to decide whether to offer saving.
    ''' </summary>
    Private _Modified As Boolean
    Private Property Modified As Boolean
        Get
            Return _Modified
        End Get
        Set(value As Boolean)
            _Modified = value
        End Set
    End Property
    Public ReadOnly Property Hook() As String
        Get
            Return _MenuConfig_Hook
        End Get
    End Property

    Public ReadOnly Property Trigger() As List(Of String)
        Get
            Return _MenuConfig_Trigger
        End Get
    End Property
    ''' <summary>
    ''' Returns the event code as last loaded or saved.
    ''' </summary>
    Public Property EventType() As Short
        Get
            Return _MenuConfig_EventType
        End Get
        Set(ByVal Value As Short)
        End Set
    End Property

    Public Sub New(ByVal pMenuGroup As WEMenuGroup,
                   hook As String,
                   trigger As List(Of String),
                   eventtype As Short,
                   element As Elements.ElementBase)
        ' This call is required by the designer.
        InitializeComponent()
        _MenuGroup = pMenuGroup
        _MenuConfig_Hook = hook
        _MenuConfig_Trigger = trigger
        _MenuConfig_EventType = eventtype

        CtlEditListOf.Element = element
        CtlEditListOf.StartObj = pMenuGroup
        ' The owning element's page supplies every element that is listed and looked up later, so
        ' element must not be Nothing.
        _page = element.Page
        ' Add any initialization after the InitializeComponent() call.

    End Sub


#End Region


#Region "Event"


    ''' <summary>
    ''' Lists each page element except the body and hidden edits as a checked item keyed by ID,
    ''' checking those already in the trigger list. The radio turns on when a checked trigger
    ''' differs from the hook. For example, hook "A" with triggers {"A"} leaves it off, while
    ''' triggers {"A","B"} turns it on.
    ''' </summary>
    Private Sub FillListTrigger()
        Dim hasHook As Boolean
        For Each e As Elements.ElementBase In _page.GetElementsCache(False)
            If e.IsXBody Or e.ElementType = Elements.ElementBase.EnuElementType.HiddenEdit Then Continue For

            Dim ch As New CheckState
            ch = CheckState.Unchecked
            If _MenuConfig_Trigger.Contains(e.ID) Then
                ch = CheckState.Checked
                If Not _MenuConfig_Hook = e.ID Then
                    hasHook = True
                End If

            End If
            Dim lst As New CheckedListBoxItem(e.ID, (e.Name + " (" + e.ID + ")"), ch)
            CheckedComboTrigger.Properties.Items.Add(lst)

        Next
        RadioSelectTrigger.EditValue = hasHook
    End Sub
    ''' <summary>
    ''' Lists the same elements as hook candidates, with text "Name (ID)" and value ID, and selects
    ''' the one whose ID equals the current hook.
    ''' </summary>
    Private Sub FillListHook()
        For Each e As Elements.ElementBase In _page.GetElementsCache(False)
            If e.IsXBody Or e.ElementType = Elements.ElementBase.EnuElementType.HiddenEdit Then Continue For

            Dim cb As New ComboBoxItem((e.Name + " (" + e.ID + ")"), e.ID)
            ComboListHook.Properties.Items.Add(cb)
            If _MenuConfig_Hook = e.ID Then
                ComboListHook.SelectedIndex = ComboListHook.Properties.Items.Count - 1
            End If

        Next
        If String.IsNullOrEmpty(ComboListHook.SelectedText) Then
            ComboListHook.SelectedItem = 0
        End If

    End Sub

    Private Sub FillListEvent()
        ComboListEvent.Properties.Items.Add(My.Resources.Text.WECommonLocalizable._0065)
        ComboListEvent.Properties.Items.Add(My.Resources.Text.WECommonLocalizable._0063)
        ComboListEvent.Properties.Items.Add(My.Resources.Text.WECommonLocalizable._0064)
        ComboListEvent.Properties.Items.Add(My.Resources.Text.WECommonLocalizable._0114)
        ' Maps the stored code to a combo position: OverClick (1) shows at index 0, Click (0) at
        ' index 1, and DblClick and Over keep 2 and 3.
        Select Case _MenuConfig_EventType
            Case EnuEventType.OverClick
                ComboListEvent.SelectedIndex = 0
            Case EnuEventType.Click
                ComboListEvent.SelectedIndex = 1

            Case EnuEventType.DblClick
                ComboListEvent.SelectedIndex = 2

            Case EnuEventType.Over
                ComboListEvent.SelectedIndex = 3

        End Select
        ComboListEvent.SelectedItem = _MenuConfig_EventType.ToString
    End Sub

#End Region

#Region "Wizard"


    Private Sub WizardControl1_CancelClick(sender As Object, e As CancelEventArgs) Handles WizardControl1.CancelClick
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
    ''' <summary>
    ''' Replaces the wizard's default page order, because the trigger page is optional.
    ''' </summary>
    Private Sub WizardControl1_SelectedPageChanging(sender As Object, e As DevExpress.XtraWizard.WizardPageChangingEventArgs) Handles WizardControl1.SelectedPageChanging
        ' When leaving the start page forward, stay if the hook is invalid. Otherwise go to the
        ' trigger page only when explicit triggers are chosen, and straight to finish when they
        ' are not.
        If e.PrevPage Is StartPage And e.Direction = DevExpress.XtraWizard.Direction.Forward Then
            If Not ValidPage(TypePage.StartPage) Then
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
    ''' Returns True when the given page's input is usable; otherwise shows that page's error
    ''' message and returns False. The start page needs a hook item whose ID still resolves to an
    ''' element on the page, and the trigger page needs a non-empty checked-combo value.
    ''' </summary>
    Private Function ValidPage(pageType As TypePage) As Boolean
        Dim msg As String = ""

        Select Case pageType
            Case TypePage.StartPage
                Dim item = CType(ComboListHook.EditValue, ComboBoxItem)
                If item IsNot Nothing Then
                    Dim el = _page.FindElementByID(CType(item.Value, String))
                    If el IsNot Nothing Then
                        Return True
                    End If
                End If

                msg = My.Resources.Text.WECommonLocalizable._0087

            Case TypePage.TriggerPage
                If Not String.IsNullOrEmpty(CType(CheckedComboTrigger.EditValue, String)) Then
                    Return True
                End If
                msg = My.Resources.Text.WECommonLocalizable._0088

            Case TypePage.TreeviewPage

        End Select
        Modules.ModMsgBox.OEMsgBox(msg, Modules.ModMsgBox.MsgBoxType.Err, "")

        Return False
    End Function
    ''' <summary>
    ''' Saves the editors' values and sets the dialog result to OK.
    ''' </summary>
    Private Sub WizardControl1_FinishClick(sender As Object, e As CancelEventArgs) Handles WizardControl1.FinishClick
        If Not Save() Then e.Cancel = False

        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' Checks the hook again, then rebuilds the trigger list and event code from the editors. If
    ''' the hook cannot be resolved, it shows an error and returns False before the triggers are
    ''' touched.
    ''' </summary>
    Private Function Save() As Boolean
        'xoa cu, tao moi

        Dim item = CType(ComboListHook.EditValue, ComboBoxItem)
        If item Is Nothing Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.WECommonLocalizable._0086, Modules.ModMsgBox.MsgBoxType.Err, "")
            Return False
        End If
        Dim el = _page.FindElementByID(CType(item.Value, String))
        If el Is Nothing Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.WECommonLocalizable._0086, Modules.ModMsgBox.MsgBoxType.Err, "")
            Return False
        End If
        _MenuConfig_Hook = el.ID

        ' With explicit triggers off, the hook alone becomes the trigger. With them on, the
        ' checked items are copied, so the list stays empty if none are checked.
        _MenuConfig_Trigger.Clear()
        If CType(RadioSelectTrigger.EditValue, Boolean) Then
            If CheckedComboTrigger.Properties.Items.Count = 0 Then

            Else
                For Each l As CheckedListBoxItem In CheckedComboTrigger.Properties.Items
                    If l.CheckState = CheckState.Checked Then
                        _MenuConfig_Trigger.Add(CType(l.Value, String))
                    End If
                Next
            End If
        Else
            _MenuConfig_Trigger.Add(_MenuConfig_Hook)

        End If


        ' Reverses the mapping in FillListEvent: index 0 gives OverClick (1), 1 gives Click (0), 2
        ' gives DblClick, and any other index, including -1 when nothing is selected, gives Over.
        Select Case ComboListEvent.SelectedIndex
            Case 0
                _MenuConfig_EventType = EnuEventType.OverClick
            Case 1
                _MenuConfig_EventType = EnuEventType.Click
            Case 2
                _MenuConfig_EventType = EnuEventType.DblClick
            Case Else
                _MenuConfig_EventType = EnuEventType.Over
        End Select

        Return True

    End Function

#End Region

    ''' <summary>
    ''' Filling the editors sets their selections, which raises the change handlers, so Modified is
    ''' cleared only afterwards and then reflects user edits alone.
    ''' </summary>
    Private Sub FrmConfigPopupMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FillListTrigger()
        FillListHook()
        FillListEvent()
        Modified = False
    End Sub

    Private Sub ComboListHook_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboListHook.SelectedIndexChanged
        Modified = True
    End Sub

    Private Sub ComboListEvent_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboListEvent.SelectedIndexChanged
        Modified = True
    End Sub
    Private Sub RadioSelectTrigger_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RadioSelectTrigger.SelectedIndexChanged
        Modified = True
    End Sub
    Private Sub CheckedComboTrigger_EditValueChanged(sender As Object, e As EventArgs) Handles CheckedComboTrigger.EditValueChanged
        Modified = True
    End Sub
    Private Sub CtlPopupMenuGrid1_Changed()
        Modified = True
    End Sub


    ''' <summary>
    ''' Prompts only when the user starts the close and edits are pending. A Yes saves and marks the
    ''' result OK, while a No closes without writing the edits back.
    ''' </summary>
    Private Sub FrmConfigPopupMenu_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Modified Then
            If e.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
                Dim msg = Modules.ModMsgBox.OEMsgBox(My.Resources.Text.WECommonLocalizable._0123a, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "")
                If msg = Modules.ModMsgBox.MsgBoxReturn.Yes Then
                    Save()
                    DialogResult = Windows.Forms.DialogResult.OK
                End If
            End If

        End If
    End Sub


End Class
End Namespace
