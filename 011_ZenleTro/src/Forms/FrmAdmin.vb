' Administration dialog that gathers project settings from embedded controls for languages, common
' project data, advanced options, users, exclusive file locks and the online and work FTP
' connections, and writes them back. Load fills these controls from GlobalConfiguration and hides
' the team-only pages in solo work. Save and Apply both run SaveFormulaire. It first locks the
' shared site configuration with BeginBlockFileConfig, then writes each changed tab, and finally
' releases the lock with EndBlockFileConfig. It calls EndBlockFileConfig with False flags when
' saving the site or system configuration fails. The CloseForm flag decides whether a finished
' save also closes the dialog with an OK result.
Imports ZenleTro.AppConfig
Imports ZenleTro.Modules
Imports ZenleTro.Tools.Common
Imports ZenleTro.WebSite
Imports ZenleTro.WebSite.Connection
Imports ZenleTro.WebSite.Users
Imports ZenleTro.Tools

Namespace Forms

    ''' <summary>
    ''' Modal form; callers choose the starting page through the ShowDialog overload that takes a
    ''' tab value.
    ''' </summary>
    Friend NotInheritable Class FrmAdmin

#Region "Declaration"

        ''' <summary>
        ''' Identifies the page a caller asks ShowDialog to select.
        ''' </summary>
        Public Enum FrmDXAdministrationTabs
            Main = 0
            Traduction = 1
            OnlineConnection = 2
            WorkConnection = 3
            Users = 4
            ExclusiveMode = 5
            Advanced = 6
        End Enum
        ''' <summary>
        ''' The Save button sets this to True and Apply sets it to False; SaveFormulaire reads it at
        ''' the end to decide whether to set DialogResult OK and close the form.
        ''' </summary>
        Friend Property CloseForm As Boolean
            Get
                Return _CloseForm
            End Get
            Set(ByVal value As Boolean)
                _CloseForm = value
            End Set
        End Property
        ''' <summary>
        ''' The site map is read from the working system on first access and cached in _FileList; if
        ''' that read returns Nothing, it is fetched again on the next access.
        ''' </summary>
        Friend ReadOnly Property FileList As SiteMap.FilesMap
            Get
                If _FileList Is Nothing Then _FileList = GlobalConfiguration.WorkingSystem.GetSiteMaps
                Return _FileList
            End Get
        End Property

        Private _FileList As SiteMap.FilesMap
        Private _CloseForm As Boolean
        ''' <summary>
        ''' True while the current save holds the lock on the site configuration file, so later
        ''' steps know whether they must take it or release it.
        ''' </summary>
        Private _SiteConfigBlocked As Boolean

#End Region

#Region "Open/Init/Close Form "

        ''' <summary>
        ''' Sets the selected page from the argument, using the main page for any unlisted value,
        ''' then shows the form modally.
        ''' </summary>
        Public Sub ShowDialog(Optional ByVal Tabactif As FrmDXAdministrationTabs = FrmDXAdministrationTabs.Main)
            Select Case Tabactif
                Case FrmDXAdministrationTabs.Main
                    Tab.SelectedTabPage = TabMain
                Case FrmDXAdministrationTabs.Traduction
                    Tab.SelectedTabPage = TabTranslation
                Case FrmDXAdministrationTabs.OnlineConnection
                    Tab.SelectedTabPage = TabOnlineConnection
                Case FrmDXAdministrationTabs.WorkConnection
                    Tab.SelectedTabPage = TabWorkConnection
                Case FrmDXAdministrationTabs.Users
                    Tab.SelectedTabPage = TabUsers
                Case FrmDXAdministrationTabs.ExclusiveMode
                    Tab.SelectedTabPage = TabExclusiveMode
                Case FrmDXAdministrationTabs.Advanced

                Case Else
                    Tab.SelectedTabPage = TabMain
            End Select
            MyBase.ShowDialog()
        End Sub

        ''' <summary>
        ''' Fills the embedded controls from the current configuration; the exclusive-mode control
        ''' loads only when its page is selected. In solo work only the online connection is loaded,
        ''' and the work-connection, exclusive-mode and users pages are hidden. Team work also loads
        ''' the user grid and the work connection.
        ''' </summary>
        Private Sub FRMDXAdmin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
            Tab.SelectedTabPage = TabOnlineConnection
            CtlAdminLanguage1.LoadGridLanguage(True)
            CtlAdminProject1.LoadTabCommon()
            CtlAdvenced1.LoadAdvenced()
            If GlobalConfiguration.WorkType = WebSite.Config.WorkType.SoloWork Then
                CtlBrilavikConFTPOnline.LoadConnection(GlobalConfiguration, GlobalConfiguration.WorkingSystem.OnlineConnection)
                TabWorkConnection.PageVisible = False
                TabExclusiveMode.PageVisible = False
                TabUsers.PageVisible = False
            Else
                CtlAdminUsers1.LoadGridUser(True)
                CtlBrilavikConFTPWork.LoadConnection(GlobalConfiguration, GlobalConfiguration.WorkingSystem.WorkConnection)
                CtlBrilavikConFTPOnline.LoadConnection(GlobalConfiguration, GlobalConfiguration.WorkingSystem.OnlineConnection)
            End If
            LoadAdvencedConfiguration()

        End Sub

#End Region

#Region "Save"

        Private Sub SaveFormulaire()
            Dim Actconn As FTPConnection

            'Blocage par defaut de la config site
            _SiteConfigBlocked = False
            Dim Success As Boolean = True

            ' Every Exit Sub below terminates this wait dialog first, so any new early exit must
            ' do the same.
            Frm.Wait.Init(Me, False, My.Resources.Text.Wait._0064)
            'Sauvegarde application Config
            Dim AppConfFile As New ApplicationConfigConn(Path.GetStructurePath(Enu.StructureType.ApplicationConfigFile, "", ""), Tools.Common.ApplicationConfig)
            AppConfFile.Save()

            'Sauvegarde des droits d'acces exclusive
            If CtlAdminLockFiles1.TabModeExclusiveChange Then
                If Not CtlAdminLockFiles1.SaveTabModeExclusive Then
                    Frm.Wait.Terminate()
                    Exit Sub
                End If
            End If
            'Blocage Config Site
            If CtlAdminUsers1.TabUserChange OrElse
               CtlAdminLanguage1.TabLanguageChange OrElse
               CtlAdminProject1.TabCommonChange OrElse
               CtlAdvenced1.TabAdvencedChange Then

                ' A change in any of these four tabs means the site configuration will be
                ' rewritten, so it is locked first. If the lock cannot be obtained, nothing else
                ' is saved.
                _SiteConfigBlocked = GlobalConfiguration.WorkingSystem.BeginBlockFileConfig(Enu.StructureType.ConfigSite, False, True)
                If Not _SiteConfigBlocked Then
                    Frm.Wait.Terminate()
                    Exit Sub
                End If
            End If

            'Sauvegarde onglet language si change
            If CtlAdminLanguage1.TabLanguageChange Then
                CtlAdminLanguage1.SaveTabLanguage()
            End If
            'Sauvegarde config avancé
            If CtlAdvenced1.TabAdvencedChange Then
                CtlAdvenced1.SaveAdvenced()
            End If
            'Sauvegarde onglet commun
            If CtlAdminProject1.TabCommonChange Then
                CtlAdminProject1.SaveTabCommon()
            End If

            'Sauvegarde fichier user
            If CtlAdminUsers1.TabUserChange Then
                Frm.Wait.SetText2(My.Resources.Text.Wait._0065)
                ' The empty dictionary is replaced by the result of FileUserSave. Nothing from it
                ' means the users control did not produce data, and the save is abandoned.
                Dim Users As New Dictionary(Of String, UserRights)
                Users = CtlAdminUsers1.FileUserSave()
                If Users Is Nothing Then
                    Frm.Wait.Terminate()
                    Exit Sub
                End If
                ' Both branches rewrite the site configuration. On failure the lock is released
                ' with False flags, as on the later error paths.
                If Not GlobalConfiguration.SaveSiteConfig1(Users) Then
                    OError.ShowUserError("01 5 4 05", "", "", "")
                    GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Enu.StructureType.ConfigSite, False, False)
                    Frm.Wait.Terminate()
                    Exit Sub
                End If
            Else
                ' With no user changes, the overload taking False is used, so language, common or
                ' advanced changes are still written.
                If Not GlobalConfiguration.SaveSiteConfig1(False) Then
                    OError.ShowUserError("01 5 4 05", "", "", "")
                    GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Enu.StructureType.ConfigSite, False, False)
                    Frm.Wait.Terminate()
                    Exit Sub
                End If
            End If

            Frm.Wait.SetText2(My.Resources.Text.Wait._0066)
            'Sauvegarde connection online
            If Not CtlBrilavikConFTPOnline.SaveOnline() Then OError.ShowUserError("01 5 0 11", "", "", "")
            Actconn = GlobalConfiguration.WorkingSystem.OnlineConnection
            Dim TmpConn As FTPConnection = CtlBrilavikConFTPOnline.GetConnection
            'Changement connection online ?
            If TmpConn.LastUpdate <> Actconn.LastUpdate Then
                ' An edited connection that is neither an online connection nor activated is
                ' refused with an error message.
                If Not TmpConn.IsOnlineConn And Not TmpConn.Activated Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0117, ModMsgBox.MsgBoxType.Err, "")
                    GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Enu.StructureType.ConfigSite, False, False)
                    Frm.Wait.Terminate()
                    Exit Sub
                End If

                ' For an activated connection that is not an online one, the server parameters are
                ' fetched and shown before the connection is adopted.
                If Not TmpConn.IsOnlineConn AndAlso TmpConn.Activated AndAlso Not GetPhpInfo(TmpConn) Then
                    GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Enu.StructureType.ConfigSite, False, False)
                    Frm.Wait.Terminate()
                    Exit Sub
                End If

                'Sauvegarde online et systeme local
                GlobalConfiguration.WorkingSystem.SetOnlineConnection(TmpConn)

                ' A changed online connection makes the next upload a complete one.
                GlobalConfiguration.AutoUploadType = Enu.TypeUpload.CompleteSite
                ' The lock is requested here only if this call does not already hold it, because
                ' SaveSystemConfig follows.
                If Not _SiteConfigBlocked AndAlso Not GlobalConfiguration.WorkingSystem.BeginBlockFileConfig(Enu.StructureType.ConfigSite, False, True) Then
                    OError.ShowUserError("01 5 0 25", "", "", "")
                    Frm.Wait.Terminate()
                    Exit Sub
                End If
                If Not GlobalConfiguration.SaveSystemConfig(True) Then
                    OError.ShowUserError("01 5 4 19", "", "", "")
                    GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Enu.StructureType.ConfigSite, False, False)
                    Frm.Wait.Terminate()
                    Exit Sub
                End If
                ' In team work the user is offered a jump to the users page, and the wait dialog
                ' is opened again after the question.
                If GlobalConfiguration.WorkType = Config.WorkType.TeamWork AndAlso
                    ModMsgBox.OEMsgBox(My.Resources.Text.Question._0034, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.Yes Then
                    Tab.SelectedTabPage = TabUsers
                End If
                Frm.Wait.Init(Me, False, My.Resources.Text.Wait._0064)
                ' True flags release the lock after a successful save; if the release fails, the
                ' save ends without closing the form.
                If Not GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Enu.StructureType.ConfigSite, True, True) Then
                    Frm.Wait.Terminate()
                    Exit Sub
                End If
            ElseIf _SiteConfigBlocked Then
                If Not GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Enu.StructureType.ConfigSite, True, True) Then
                    Frm.Wait.Terminate()
                    Exit Sub
                End If
            End If
            'Sauvegarde session user + commmon changes
            If CtlAdminProject1.TabCommonChange Or CtlAdminLockFiles1.TabModeExclusiveChange Then
                UIAction.Various.Refresch()
            End If
            CtlAdminUsers1.TabUserChange = False
            Frm.Wait.Terminate()
            ' Reached only after every step has succeeded: Apply leaves the form open, while Save
            ' closes it by setting DialogResult.
            If _CloseForm Then Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End Sub

        ''' <summary>
        ''' Asks the connection for its server parameters. On failure it shows an error box;
        ''' otherwise it opens the host parameter form modally over this form with the connection.
        ''' It returns True either way.
        ''' </summary>
        Private Function GetPhpInfo(ByVal connection As FTPConnection) As Boolean
            'recupere les infos du serveur
            If Not connection.GetParam Then
                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0152, ModMsgBox.MsgBoxType.Err, "")
            Else
                My.Forms.FrmHostParam.ShowDialog(connection, Me)
            End If
            Return True
        End Function

        ''' <summary>
        ''' Allows the licence export to go ahead only when no language or user change is pending;
        ''' otherwise it shows an information message and returns False.
        ''' </summary>
        Friend Function SaveBeforeExportLicence()
            If CtlAdminLanguage1.TabLanguageChange Or CtlAdminUsers1.TabUserChange Then
                ModMsgBox.OEMsgBox(My.Resources.Text.Question._0021, ModMsgBox.MsgBoxType.Info, My.Resources.Text.MsgBox._0153)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Binds the property grid to the shared application configuration object and builds its
        ''' rows from that object's fields. Edits made in the grid land on the object that
        ''' SaveFormulaire writes to the application config file.
        ''' </summary>
        Friend Sub LoadAdvencedConfiguration()
            Me.PropertyGrid_advancedConfig.SelectedObject = Tools.Common.ApplicationConfig
            Me.PropertyGrid_advancedConfig.RetrieveFields()
        End Sub

#End Region

#Region "Command Bouton"

        Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
            Me.DialogResult = DialogResult.Cancel
        End Sub

        ''' <summary>
        ''' Save closes the form once the save finishes.
        ''' </summary>
        Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
            _CloseForm = True
            SaveFormulaire()
        End Sub

        ''' <summary>
        ''' Apply saves and keeps the form open.
        ''' </summary>
        Private Sub BtnAppliquer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAppliquer.Click
            _CloseForm = False
            SaveFormulaire()
        End Sub

        ''' <summary>
        ''' Prompts only on a close started by the user, and only when language, users or
        ''' exclusive-mode settings changed. Cancel keeps the form open, No discards the changes,
        ''' and Yes or any other answer saves and then sets DialogResult OK.
        ''' </summary>
        Private Sub FrmDXAdmin_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
            If e.CloseReason <> CloseReason.UserClosing Then Exit Sub
            'Test si fermeture form par user (presence bouton close)
            'Save auto si config changé ?
            If CtlAdminLanguage1.TabLanguageChange OrElse CtlAdminUsers1.TabUserChange OrElse CtlAdminLockFiles1.TabModeExclusiveChange Then
                Dim Msg As ModMsgBox.MsgBoxReturn = ModMsgBox.OEMsgBox(My.Resources.Text.Question._0003, ModMsgBox.MsgBoxType.Question_YesNoCancel, "")
                Select Case Msg
                    Case ModMsgBox.MsgBoxReturn.Cancel
                        e.Cancel = True
                    Case ModMsgBox.MsgBoxReturn.No
                        Me.DialogResult = DialogResult.Cancel
                    Case Else
                        SaveFormulaire()
                        Me.DialogResult = DialogResult.OK
                End Select
            End If

        End Sub

        ''' <summary>
        ''' The exclusive-mode control is loaded from its page when that page is selected, matched
        ''' by page name.
        ''' </summary>
        Private Sub Tab_SelectedPageChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles Tab.SelectedPageChanged
            Dim Tab As DevExpress.XtraTab.XtraTabControl = DirectCast(sender, DevExpress.XtraTab.XtraTabControl)
            If Tab.SelectedTabPage.Name = "TabExclusiveMode" Then
                CtlAdminLockFiles1.LoadModeExclusive()
            End If
            If Tab.SelectedTabPage.Name = "TabExclusiveMode" Then CtlAdminLockFiles1.LoadModeExclusive()
        End Sub

        ''' <summary>
        ''' Asks for confirmation, then calls GlobalConfiguration.UnLockAll behind a wait dialog and
        ''' reports the result with an information box or a user error.
        ''' </summary>
        Friend Sub UnLockAll()
            If ModMsgBox.OEMsgBox(My.Resources.Text.Question._0017, ModMsgBox.MsgBoxType.Question_YesNo, "") <> ModMsgBox.MsgBoxReturn.Yes Then
                Exit Sub
            End If
            Frm.Wait.Init(Me, False, My.Resources.Text.Wait._0063)
            Dim unlocked As Boolean = GlobalConfiguration.UnLockAll
            Frm.Wait.Terminate()
            If unlocked Then
                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0030, ModMsgBox.MsgBoxType.Info, "")
            Else
                OError.ShowUserError("01 5 3 04", "", "", "")
            End If
        End Sub
#End Region

    End Class
End Namespace
