' Runs a wizard that protects a site path by an IP list or by a named user list, then stores the
' resulting command. Both ShowDialog overloads first put a cloned or new command in _HtCde and
' then call FillData. The first overload looks up the command by path in the global configuration.
' The second takes the caller's command and the caller's list of user lists. When no caller list
' was given, the global configuration's list is used as the working list. The page-changing
' handlers route the wizard's pages, and Save writes the result back, persisting the htaccess only
' when WithSave is set.
Imports zenleTro.WebElement.HtAccess
Imports zenleTro.Modules
Imports zenleTro.Tools.Common

Namespace Forms
Friend Class FrmHtPwdProtect
  Dim _path As String
  Dim _HtCde As HtCdePwdProtect
  Dim _CurrentHtPassWrd As HtPasswd
  ''' <summary>
  ''' Index of the edited user list in the working list, or -1 for the new-list placeholder; Save
  ''' uses it to add or replace.
  ''' </summary>
  Dim _IndexHtPasswrd As Integer = -1
  ''' <summary>
  ''' Position of this path's protect command in the global command list, or -1 when there is none;
  ''' Save then adds instead of replacing.
  ''' </summary>
  Dim _IndexHtCde As Integer
  ''' <summary>
  ''' When False, Save only closes with OK and stores nothing in the global configuration.
  ''' </summary>
  Dim _WithSave As Boolean
  ''' <summary>
  ''' Caller-owned list from the second ShowDialog overload; Nothing with the first, which makes
  ''' every lookup fall back to the global list.
  ''' </summary>
  Dim _ListHtHtPasswd As List(Of HtPasswd)
  ''' <summary>
  ''' Set while FormClosing runs; Save also reads it to copy a caller-list change into the global
  ''' list.
  ''' </summary>
  Dim _IsFormClosing As Boolean = False

  Private Property CurrentHtPassWrd() As HtPasswd
    Get
      Return _CurrentHtPassWrd
    End Get
    Set(ByVal value As HtPasswd)
      _CurrentHtPassWrd = value
    End Set
  End Property

  Friend ReadOnly Property HtCde As HtCdePwdProtect
    Get
      Return _HtCde
    End Get
  End Property

  Friend Property IndexHtCde() As Integer
    Get
      Return _IndexHtCde
    End Get
    Set(ByVal value As Integer)
      _IndexHtCde = value
    End Set
  End Property

  Friend Property IndexHtPasswrd() As Integer
    Get
      Return _IndexHtPasswrd
    End Get
    Set(ByVal value As Integer)
      _IndexHtPasswrd = value
    End Set
  End Property

  Friend Property Path() As String
    Get
      Return _path
    End Get
    Set(ByVal value As String)
      _path = value
    End Set
  End Property

  Private Property WithSave() As Boolean
    Get
      Return _WithSave
    End Get
    Set(ByVal value As Boolean)
      _WithSave = value
    End Set
  End Property

  Friend ReadOnly Property ListHtHtPasswd As List(Of HtPasswd)
    Get
      Return _ListHtHtPasswd
    End Get
  End Property


  Public Overloads Function ShowDialog(ByVal pPath As String, _
                                       ByVal pWithSave As Boolean) As DialogResult
    Path = pPath
    WithSave = pWithSave
    'Chargement du html
    Dim oHtmlDoc As New WebElement.LinksManager.Link()
    ' The link gives a new command its target when no command exists yet for this path.
    oHtmlDoc.UpdateLink(WebElement.LinksManager.Link.EnuLinkType.AutoPage, Path, Nothing)

    'charge le code htaccess existant
    IndexHtCde = GlobalConfiguration.HtAccess.ContainHtPwdProtectCde(Path)
    If (IndexHtCde = -1) Then
      _HtCde = New HtCdePwdProtect(oHtmlDoc)
    Else
      ' A clone is edited so that cancelling the wizard leaves the stored command unchanged.
      _HtCde = Serialization.Clone(Of HtCommand)(GlobalConfiguration.HtAccess.ListHtCde(IndexHtCde))
    End If

    LblIntro.Text = String.Format(LblIntro.Text, Path)

    FillData()

    Return MyBase.ShowDialog()

  End Function


  Public Overloads Function ShowDialog(ByVal phtCde As HtCommand, _
                                       ByVal pListHTHTPasswd As List(Of HtPasswd), _
                                       ByVal pWithSave As Boolean) As DialogResult
    WithSave = pWithSave
    _ListHtHtPasswd = pListHTHTPasswd
    _HtCde = Serialization.Clone(Of HtCommand)(phtCde)
    ' The path is taken from the command, but the index is still searched in the global
    ' configuration.
    Path = HtCde.Path.GetSitePath()
    IndexHtCde = GlobalConfiguration.HtAccess.ContainHtPwdProtectCde(Path)
    LblIntro.Text = String.Format(LblIntro.Text, Path)

    FillData()

    Return MyBase.ShowDialog()

  End Function

  Friend Sub FillData()
    LblIntro.Text = String.Format(LblIntro.Text, Path)

    'Choix du type de protection/restriction
    RadioTypProtect.EditValue = HtCde.TypProtect.ToString

    'choix des adresses Ip
    CtlHtListIP1.ListIP = HtCde.ListIP
    CtlHtListIP1.fillGridView(True)

    ' Placeholder entry for a new list; it is always item 0, and its resource name marks it as new
    ' in later handlers.
    CurrentHtPassWrd = New HtPasswd(My.Resources.Text.Control._0144)

    ListBoxHtPasswrd.Items.Clear()
    ListBoxHtPasswrd.Items.Add(New ComboBoxItem(CurrentHtPassWrd.Name, _
                                                CurrentHtPassWrd))
    ' If() picks the caller's list when one exists, else the global list.
    For Each curHtPassWrd In If(ListHtHtPasswd, GlobalConfiguration.HtAccess.ListHtPasswrd)

      Dim cItem As New ComboBoxItem(curHtPassWrd.Name, _
                                    Serialization.Clone(Of HtPasswd)(curHtPassWrd)) 'Doit cloner sinon, supprimer sur l'interface supprime dans la liste principale

      ListBoxHtPasswrd.Items.Add(cItem)

      ' Selecting the item fires SelectedIndexChanged, which replaces CurrentHtPassWrd, so the
      ' grid below shows the list tied to the command, or the placeholder's users when none
      ' matches.
      If (HtCde.IdHtpasswd = curHtPassWrd.Id) Then
        ListBoxHtPasswrd.SelectedItem = cItem
      End If

    Next
    CtlHtListUsers1.SetListUser(CurrentHtPassWrd.ListUser)
    CtlHtListUsers1.fillGridView(True)

  End Sub

  ''' <summary>
  ''' Returns False to keep the wizard open; on success the command and the user lists are written
  ''' where the mode and the caller list require.
  ''' </summary>
  Private Function Save() As Boolean
    'verifie que nom utilisateur et mot de passe rempli
    If (Not RadioTypProtect.EditValue.Equals("IP")) And _
       (String.IsNullOrEmpty(TxtListUserName.Text) Or TxtListUserName.Text.Equals(My.Resources.Text.Control._0144)) Then
      ModMsgBox.OEMsgBox(My.Resources.Text.Control._0147, _
                         ModMsgBox.MsgBoxType.Err, "")
      Return False

    End If
    Dim oHtmlDoc As New WebElement.LinksManager.Link()
    oHtmlDoc.UpdateLink(WebElement.LinksManager.Link.EnuLinkType.AutoPage, _
                        Path, Nothing)

    If HtCde Is Nothing Then
      _HtCde = New HtCdePwdProtect(oHtmlDoc)
    End If

    If (RadioTypProtect.EditValue.Equals("IP")) Then
      _HtCde.TypProtect = HtCdePwdProtect.EnuTypProtect.IP
      _HtCde.ListIP = CtlHtListIP1.ListIP
    Else
      'update infos CurrentHtPassWrd avec bon nom

      CurrentHtPassWrd.Name = TxtListUserName.Text
      _HtCde.TypProtect = HtCdePwdProtect.EnuTypProtect.User
      _HtCde.IdHtpasswd = CurrentHtPassWrd.Id

      ' A new list is added to the caller's list, and to the global list when there is no caller
      ' list or when the form is closing.
      If (IndexHtPasswrd = -1) Then
        If ListHtHtPasswd IsNot Nothing Then _ListHtHtPasswd.Add(CurrentHtPassWrd)
        If ListHtHtPasswd Is Nothing OrElse _IsFormClosing Then GlobalConfiguration.HtAccess.ListHtPasswrd.Add(CurrentHtPassWrd)
      Else
        If ListHtHtPasswd Is Nothing Then
          ' Existing lists are replaced by clones, so later edits in the list box do not reach the
          ' stored list.
          GlobalConfiguration.HtAccess.ListHtPasswrd(IndexHtPasswrd) = Serialization.Clone(Of HtPasswd)(CurrentHtPassWrd)
        Else
          _ListHtHtPasswd(IndexHtPasswrd) = Serialization.Clone(Of HtPasswd)(CurrentHtPassWrd)
          If _IsFormClosing Then
            GlobalConfiguration.HtAccess.ListHtPasswrd(IndexHtPasswrd) = Serialization.Clone(Of HtPasswd)(CurrentHtPassWrd)
          End If
        End If


      End If

    End If


    ' Without WithSave the caller is responsible for storing HtCde.
    If (Not WithSave) Then
      Me.DialogResult = DialogResult.OK
      Me.Close()
      Return True
    Else
      If IndexHtCde = -1 Then
        GlobalConfiguration.HtAccess.AddHtCommand(HtCde)
      Else
        GlobalConfiguration.HtAccess.ListHtCde(IndexHtCde) = HtCde
      End If

      ' A failed write reports an error and returns False, which cancels the finish in
      ' FinishClick.
      If (Not WebSite.UIAction.Various.SaveHtAccess()) Then
          ModMsgBox.OEMsgBox(My.Resources.Text.Control._0153, _
                             ModMsgBox.MsgBoxType.Err, "")
        Return False
      End If
      Return True
    End If

  End Function

  ''' <summary>
  ''' Cancelling the event leaves the wizard on its finish page when Save fails.
  ''' </summary>
  Private Sub WizardControl1_FinishClick(ByVal sender As Object, _
                                         ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.FinishClick
    If Not Save() Then
      e.Cancel = True
    Else
      Me.DialogResult = DialogResult.OK
    End If

  End Sub

  Private Sub WizardControl1_SelectedPageChanging(sender As Object, _
                                                  e As DevExpress.XtraWizard.WizardPageChangingEventArgs) Handles WizardControl1.SelectedPageChanging

    If (e.Direction = DevExpress.XtraWizard.Direction.Forward) Then
      ForwardAction(e)
    Else
      BackwardAction(e)
    End If
  End Sub

  Private Sub ForwardAction(ByRef e As DevExpress.XtraWizard.WizardPageChangingEventArgs)
    ' Routing for "IP": start, IP list, finish; for users: start, list choice, user edit, finish.
    ' The finish text is built just before the finish page opens.
    Select Case e.PrevPage.Name
      Case "PageStart"

        If RadioTypProtect.EditValue.Equals("IP") Then
          e.Page = PageListIP
        Else
          e.Page = PageListUser
        End If

      Case "PageListIP"
        PageFinishDisplay()
        e.Page = PageFinish
      Case "PageListUser"
        e.Page = PageUser
      Case "PageUser"
          PageFinishDisplay()
          e.Page = PageFinish
    End Select

  End Sub

  ''' <summary>
  ''' Copies the grid's users into the current list before the summary is shown, so Save sees the
  ''' edited users.
  ''' </summary>
  Private Sub PageFinishDisplay()
    'Sauvegarde de la liste
    CurrentHtPassWrd.ListUser = CtlHtListUsers1.GetListUser()
    ' The original label text is kept in Tag as the format template, so going back and forward
    ' formats it again from the template.
    If LblFinish.Tag Is Nothing Then LblFinish.Tag = LblFinish.Text

    If (RadioTypProtect.EditValue.Equals("IP")) Then
      LblFinish.Text = String.Format(CStr(LblFinish.Tag), _
                                     Path, _
                                     My.Resources.Text.Control._0146)

      Dim sTxt = HtCde.ListIPToString()

      LblListIP.Text = My.Resources.Text.Control._0206

      If Not String.IsNullOrEmpty(sTxt) Then
        ' An IP text of, for example, 800 characters is cut to its first 500 characters plus
        ' "...".
        If sTxt.Length > 500 Then sTxt = sTxt.Substring(0, 500) + "..."
        LblListIP.Text += sTxt
      End If

      LayoutControlItemListUserName.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
      LayoutControlItemListIP.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
    Else
      LblFinish.Text = String.Format(CStr(LblFinish.Tag), _
                                     Path, _
                                     My.Resources.Text.Control._0145)

      LayoutControlItemListUserName.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
      LayoutControlItemListIP.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

      ' Save reads the name back from this box, so the placeholder's name shows here until the
      ' user changes it.
      TxtListUserName.Text = CurrentHtPassWrd.Name

    End If

  End Sub

  Private Sub BackwardAction(ByRef e As DevExpress.XtraWizard.WizardPageChangingEventArgs)
    ' Mirrors ForwardAction so that Back retraces the route chosen on the start page.
    Select Case e.PrevPage.Name

      Case "PageListIP"
        e.Page = PageStart

      Case "PageFinish"
        If (RadioTypProtect.EditValue.Equals("IP")) Then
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

  Private Sub ListBoxHtPasswrd_KeyDown(sender As Object, e As KeyEventArgs) Handles ListBoxHtPasswrd.KeyDown
    If (e.KeyCode = Keys.Delete) Then
      RemoveSelectedHtPasswrd()
    End If

  End Sub

  Private Sub LabelDeleteListUser_Click(sender As Object, e As EventArgs) Handles LabelDeleteListUser.Click
    RemoveSelectedHtPasswrd()
  End Sub
  Private Sub RemoveSelectedHtPasswrd()
    ' Index 0 is the placeholder and -1 means no selection; neither can be removed.
    If ListBoxHtPasswrd.SelectedIndex <= 0 Then Return
    Dim oHtPassWrd As HtPasswd = Nothing
    ' The list box holds clones, so the instance in the list the box was filled from (the caller's
    ' copy, else the configuration's) is found by Id. The removal below must act on that instance.
    For Each curHtPassWrd In If(ListHtHtPasswd, GlobalConfiguration.HtAccess.ListHtPasswrd)
      If CurrentHtPassWrd.Id.Equals(curHtPassWrd.Id) Then
        oHtPassWrd = curHtPassWrd
        Exit For
      End If
    Next
    If oHtPassWrd Is Nothing Then Return

    If ModMsgBox.OEMsgBox(My.Resources.Text.Control._0387, _
                          ModMsgBox.MsgBoxType.Question_YesNo, "") = _
      ModMsgBox.MsgBoxReturn.Yes Then
      'si un security est présent sur le fichier dans l'html

      For Each curHtCde In If(ListHtHtPasswd Is Nothing, GlobalConfiguration.HtAccess, FrmHtMain.HtAccess).ListHtCde
        If (curHtCde.Type = EnuType.Security AndAlso _
            Not curHtCde.Delete) Then

          Dim oHtCde As HtCdePwdProtect = curHtCde
          If Not (_HtCde.ID.Equals(oHtCde.ID)) AndAlso _
             oHtCde.IdHtpasswd.Equals(oHtPassWrd.Id) Then
            ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Control._0388, vbNewLine), _
                               ModMsgBox.MsgBoxType.Critique, "")
            Return
          End If
        End If
      Next
      ' The list is removed from the working list first and then from the list box, keeping
      ' indexes in both aligned for IndexHtPasswrd.
      Call If(ListHtHtPasswd, GlobalConfiguration.HtAccess.ListHtPasswrd).Remove(oHtPassWrd)

      'supprime sur l'affichage
      ListBoxHtPasswrd.Items.Remove(ListBoxHtPasswrd.SelectedItem)


    End If

  End Sub


  ''' <summary>
  ''' Box index 3 gives IndexHtPasswrd 2, the third entry of the working list, because box item 0 is
  ''' the placeholder; the placeholder gives -1.
  ''' </summary>
  Private Sub ListBoxHtPasswrd_SelectedIndexChanged(ByVal sender As Object, _
                                                    ByVal e As System.EventArgs) Handles ListBoxHtPasswrd.SelectedIndexChanged
    If ListBoxHtPasswrd.SelectedItem Is Nothing Then Return
    CurrentHtPassWrd = DirectCast(DirectCast(ListBoxHtPasswrd.SelectedItem, _
                                             ComboBoxItem).Value, HtPasswd)

    If CurrentHtPassWrd.Name.Equals(My.Resources.Text.Control._0144) Then
      IndexHtPasswrd = -1
    Else
      IndexHtPasswrd = ListBoxHtPasswrd.SelectedIndex - 1
    End If

    CtlHtListUsers1.SetListUser(CurrentHtPassWrd.ListUser)
    CtlHtListUsers1.fillGridView(False)

    If ListBoxHtPasswrd.SelectedIndex > 0 Then
      ' The delete link is enabled only for real lists, never for the placeholder.
      LabelDeleteListUser.Enabled = True
    Else
      LabelDeleteListUser.Enabled = False
    End If
  End Sub

  ''' <summary>
  ''' Handles closing by the window's close box: before the finish page the dialog is cancelled
  ''' without saving; on the finish page the user is asked whether to save.
  ''' </summary>
  Private Sub FrmHtPwdProtect_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
    If Not _IsFormClosing Then
      Try
        'Dans le cas ou un user clique sur la crois rouge.
        _IsFormClosing = True

        If Not (WizardControl1.SelectedPage.Name.Equals(PageFinish.Name)) Then
          'fermeture du wizard direct
          Me.DialogResult = DialogResult.Cancel
          Return
        End If
        'Demande de confirmation de sauvegarde
        If e.CloseReason = CloseReason.UserClosing Then
          If ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0129, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.Yes Then
            WithSave = True
            ' A failed save cancels the close so the user can correct the input.
            If Not Save() Then
              e.Cancel = True
              Return
            Else
              Me.DialogResult = DialogResult.OK
            End If
          Else
            Me.DialogResult = DialogResult.Cancel

          End If
          _IsFormClosing = False

        End If

      Catch ex As Exception
      Finally
        ' Finally also runs after the early Return above, so the flag is always reset.
        _IsFormClosing = False
      End Try
    End If

  End Sub


End Class

End Namespace
