' Runs a wizard dialog that sets up password or IP protection for one site path as an
' HtCdePwdProtect command. Either ShowDialog overload loads the command and calls FillData. The
' wizard page handlers then route the user through the IP pages or the user-list pages. Save runs
' from the Finish button or from a confirmed close. It writes the password list entry and, when
' WithSave is True, stores the command in GlobalConfiguration.HtAccess.ListHtCde and calls
' SaveHtAccess. CurrentHtPassWrd and the two index properties carry state between the list box,
' the pages and Save.
Imports ZenleTro.Modules.ModMsgBox
Imports ZenleTro.SharedCode.OEException
Imports ZenleTro.Tools.Common
Imports ZenleTro.WebSite.UIAction.Various
Imports ZenleTro.WebElement
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraWizard
Imports ZenleTro.WebElement.HtAccess
Imports ZenleTro.WebElement.LinksManager
Namespace Forms
Friend NotInheritable Class FrmHtPwdProtect

    ''' <summary>
    ''' The password list being edited. It is either the new entry built in FillData or the object
    ''' held by the selected list box item.
    ''' </summary>
    Private Property CurrentHtPassWrd As HtAccess.HtPasswd
    Friend ReadOnly Property HtCde As HtAccess.HtCdePwdProtect
    ''' <summary>
    ''' Position of the edited command in ListHtCde. -1 means the path had no command, so Save adds
    ''' one instead of replacing one.
    ''' </summary>
    Friend Property IndexHtCde As Integer
    ''' <summary>
    ''' Position of CurrentHtPassWrd in the password list. -1 marks the new entry, which Save
    ''' appends.
    ''' </summary>
    Friend Property IndexHtPasswrd As Integer = -1
    Friend Property Path As String

#Region "NewWinodow"

    Public Shadows Function ShowDialog(ByVal PPath As String, ByVal PWithSave As Boolean) As DialogResult
        Path = PPath
        WithSave = PWithSave
        Dim myLink As New Link()
        myLink.UpdateLink(LinksManager.Link.EnuLinkType.AutoPage, Path, Nothing)
        ' A result of -1 means no protection command exists for this path yet. Otherwise the
        ' stored command is passed through Serialization.Clone, and Save writes it back at the
        ' same index.
        IndexHtCde = GlobalConfiguration.HtAccess.ContainHtPwdProtectCde(Path)
        If IndexHtCde = -1 Then
            _HtCde = New HtAccess.HtCdePwdProtect(myLink)
        Else
            _HtCde = CType(Serialization.Clone(GlobalConfiguration.HtAccess.ListHtCde.Item(IndexHtCde)), HtCdePwdProtect)
        End If
        LblIntro.Text = String.Format(LblIntro.Text, Path)
        FillData()
        Return MyBase.ShowDialog()
    End Function

    Public Shadows Function ShowDialog(ByVal PHtCde As HtAccess.HtCommand, ByVal PListHtHtPasswd As List(Of HtAccess.HtPasswd), ByVal PWithSave As Boolean) As DialogResult
        WithSave = PWithSave
        _ListHtHtPasswd = PListHtHtPasswd
        ' The cast throws InvalidCastException if the command is not an HtCdePwdProtect.
        ' IndexHtCde is not set here.
        _HtCde = CType(PHtCde, HtCdePwdProtect)
        Path = HtCde.Path.GetLink(Nothing)
        LblIntro.Text = String.Format(LblIntro.Text, Path)
        FillData()
        Return MyBase.ShowDialog()
    End Function

#End Region

    Friend Sub FillData()
        LblIntro.Text = String.Format(LblIntro.Text, Path)
        RadioTypProtect.EditValue = HtCde.TypProtect.ToString
        CtlHtListIP1.ListIP = HtCde.ListIP
        CtlHtListIP1.fillGridView(True)
        ' Item 0 of the list box is always this new list, named with the _0144 resource text. Save
        ' and the selection handler recognise it by that name.
        CurrentHtPassWrd = New HtAccess.HtPasswd(My.Resources.Text.Control._0144)
        ListBoxHtPasswrd.Items.Clear()
        ListBoxHtPasswrd.Items.Add(New ComboBoxItem(CurrentHtPassWrd.Name, CurrentHtPassWrd))
        For Each ht As HtAccess.HtPasswd In GlobalConfiguration.HtAccess.ListHtPasswrd
            Dim cmbItem As New ComboBoxItem(ht.Name, CType(Serialization.Clone(ht), HtAccess.HtPasswd))
            ListBoxHtPasswrd.Items.Add(cmbItem)
            If HtCde.IdHtpasswd = ht.Id Then
                ' Setting SelectedItem raises SelectedIndexChanged, which switches
                ' CurrentHtPassWrd to the list the command already uses. The SetListUser call
                ' after the loop then shows that list's users.
                ListBoxHtPasswrd.SelectedItem = cmbItem
            End If
        Next
        CtlHtListUsers1.SetListUser(CurrentHtPassWrd.ListUser)
        CtlHtListUsers1.fillGridView(True)
    End Sub

    Private Function Save() As Boolean
        ' Outside IP mode, a list name is required, and it must not be the placeholder text. For
        ' example, mode "User" with an empty name shows the _0147 error and keeps the wizard open.
        If Not RadioTypProtect.EditValue.Equals("IP") _
            And (String.IsNullOrEmpty(TxtListUserName.Text) Or TxtListUserName.Text.Equals(My.Resources.Text.Control._0144)) Then
            OEMsgBox(My.Resources.Text.Control._0147, MsgBoxType.Err, "")
            Return False
        End If
        Dim myLink As Link = New Link()
        myLink.UpdateLink(Link.EnuLinkType.AutoPage, Path, Nothing)
        If HtCde Is Nothing Then
            _HtCde = New HtCdePwdProtect(myLink)
        End If
        If RadioTypProtect.EditValue.Equals("IP") Then
            _HtCde.TypProtect = HtCdePwdProtect.EnuTypProtect.IP
            _HtCde.ListIP = CtlHtListIP1.ListIP
        Else
            CurrentHtPassWrd.Name = TxtListUserName.Text
            _HtCde.TypProtect = HtCdePwdProtect.EnuTypProtect.User
            _HtCde.IdHtpasswd = CurrentHtPassWrd.Id
            ' The new entry is appended. An existing entry is replaced at its index by the object
            ' Serialization.Clone returns. The replacement goes into the caller's list when one
            ' was passed to the second ShowDialog overload.
            If IndexHtPasswrd = -1 Then
                GlobalConfiguration.HtAccess.ListHtPasswrd.Add(CurrentHtPassWrd)
            Else
                If _ListHtHtPasswd Is Nothing Then
                    GlobalConfiguration.HtAccess.ListHtPasswrd.Item(IndexHtPasswrd) = CType(Serialization.Clone(CurrentHtPassWrd), HtAccess.HtPasswd)
                Else
                    _ListHtHtPasswd.Item(IndexHtPasswrd) = CType(Serialization.Clone(CurrentHtPassWrd), HtAccess.HtPasswd)
                End If
            End If
        End If
        ' Without WithSave the form closes here and ListHtCde is left untouched. The caller reads
        ' the result from HtCde. Nothing converts to False for the Boolean return.
        If WithSave = False Then
            DialogResult = DialogResult.OK
            Me.Close()
            Return Nothing
        End If
        If IndexHtCde = -1 Then
            GlobalConfiguration.HtAccess.AddHtCommand(HtCde)
        Else
            GlobalConfiguration.HtAccess.ListHtCde.Item(IndexHtCde) = HtCde
        End If
        ' If SaveHtAccess fails, an error is shown and False is returned. The caller then keeps
        ' the dialog open, but the ListHtCde change above stays in place.
        If Not SaveHtAccess() Then
            OEMsgBox(My.Resources.Text.Control._0153, MsgBoxType.Err, "")
            Return False
        End If
        Return True
    End Function
#Region "Wizard"


    Private Property WithSave As Boolean

    Private Sub WizardControl1_FinishClick(ByVal sender As Object, ByVal e As CancelEventArgs) Handles WizardControl1.FinishClick
        ' Cancelling the event keeps the wizard on the Finish page when Save fails.
        If Not Save() Then
            e.Cancel = True
        Else
            DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub WizardControl1_SelectedPageChanging(ByVal sender As Object, ByVal e As WizardPageChangingEventArgs) Handles WizardControl1.SelectedPageChanging
        If e.Direction = Direction.Forward Then
            ForwardAction(e)
        Else
            BackwardAction(e)
        End If
    End Sub

    ''' <summary>
    ''' Paths are PageStart to PageListIP to PageFinish, or PageStart to PageListUser to PageUser to
    ''' PageFinish. The path depends on the radio value "IP".
    ''' </summary>
    Private Sub ForwardAction(ByRef e As WizardPageChangingEventArgs)
        Select Case e.PrevPage.Name
            Case "PageStart"
                If RadioTypProtect.EditValue.Equals("IP") Then
                    e.Page = PageListIP
                Else
                    e.Page = PageListUser
                End If
            Case "PageListIP"
                ' The finish summary has to be built before PageFinish is shown, because Save
                ' later reads TxtListUserName, which is filled there.
                PageFinishDisplay()
                e.Page = PageFinish
            Case "PageListUser"
                e.Page = PageUser
            Case "PageUser"
                PageFinishDisplay()
                e.Page = PageFinish
        End Select
    End Sub

    Private Sub PageFinishDisplay()
        ' The user grid is copied back into CurrentHtPassWrd before the summary is built, so Save
        ' stores the edited users.
        CurrentHtPassWrd.ListUser = CtlHtListUsers1.GetListUser
        If RadioTypProtect.EditValue.Equals("IP") Then
            LblFinish.Text = String.Format(LblFinish.Text, Path, My.Resources.Text.Control._0146)
            Dim ListIPString As String = HtCde.ListIPToString
            LblListIP.Text = My.Resources.Text.Control._0206
            If Not String.IsNullOrEmpty(ListIPString) Then
                ' Long IP lists are cut for display. For example, a 620-character string shows its
                ' first 500 characters followed by "...".
                If ListIPString.Length > 500 Then
                    ListIPString = ListIPString.Substring(0, 500) & "..."
                End If
                LblListIP.Text &= ListIPString
            End If
            LayoutControlItemListUserName.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlItemListIP.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Else
            LblFinish.Text = String.Format(LblFinish.Text, Path, My.Resources.Text.Control._0145)
            LayoutControlItemListUserName.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            LayoutControlItemListIP.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            TxtListUserName.Text = CurrentHtPassWrd.Name
        End If
    End Sub

    ''' <summary>
    ''' These routes mirror ForwardAction, so Back returns along the same path the user took.
    ''' </summary>
    Private Sub BackwardAction(ByRef e As WizardPageChangingEventArgs)
        Select Case e.PrevPage.Name
            Case "PageListIP"
                e.Page = PageStart
            Case "PageFinish"
                If RadioTypProtect.EditValue.Equals("IP") Then
                    e.Page = PageListIP
                Else
                    e.Page = PageUser
                End If
            Case "PageListUser"
                e.Page = PageStart
            Case "PageUser"
                e.Page = PageListUser
        End Select
    End Sub

#End Region
    ''' <summary>
    ''' Backing field _ListHtHtPasswd is set only by the second ShowDialog overload. When it is set,
    ''' Save replaces existing entries there rather than in the global list.
    ''' </summary>
    Friend ReadOnly Property ListHtHtPasswd As List(Of HtAccess.HtPasswd)

    Private Sub ListBoxHtPasswrd_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListBoxHtPasswrd.SelectedIndexChanged
        If ListBoxHtPasswrd.SelectedItem Is Nothing Then
            Return
        End If
        CurrentHtPassWrd = CType(CType(ListBoxHtPasswrd.SelectedItem, ComboBoxItem).Value, HtAccess.HtPasswd)
        If CurrentHtPassWrd.Name.Equals(My.Resources.Text.Control._0144) Then
            IndexHtPasswrd = -1
        Else
            ' The offset of one skips the placeholder at item 0. For example, SelectedIndex 3 maps
            ' to index 2 of the password list.
            IndexHtPasswrd = ListBoxHtPasswrd.SelectedIndex - 1
        End If
        CtlHtListUsers1.SetListUser(CurrentHtPassWrd.ListUser)
        CtlHtListUsers1.fillGridView(False)
    End Sub

    Private Sub FrmHtPwdProtect_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing before the Finish page is treated as a cancel, without any prompt.
        If Not WizardControl1.SelectedPage.Name.Equals(PageFinish.Name) Then
            DialogResult = DialogResult.Cancel
            Return
        End If
        If e.CloseReason <> CloseReason.UserClosing Then
            Return
        End If
        ' On the Finish page, a close by the user asks whether to save. If Save then fails, the
        ' close is cancelled so nothing is lost.
        If OEMsgBox(My.Resources.Text.MsgBox._0129, MsgBoxType.Question_YesNo, "") = MsgBoxReturn.Yes Then
            If Not Save() Then
                e.Cancel = True
            Else
                DialogResult = DialogResult.OK
            End If
        Else
            DialogResult = DialogResult.Cancel
        End If
    End Sub

End Class
End Namespace
