' Drives a wizard that gathers settings for a new website project and then builds the project on
' disk. Every page change goes through ForwardAction or BackwardAction. The forward path first
' checks the page being left with ValidPage, then picks the next page from the shared fields
' _TempGlobalConf, _PassWordProtected, _ConfigureOnlineConnection, _TeamConfig and _SelectedModel.
' Clicking Finish saves the system config and calls ImportModel, which leads through InstallModel
' to EndCreate. EndCreate copies the model and writes the site, user, trash and lock configs; for
' team work it also uploads the project. A failing step calls CancelCreateProject, which empties
' the local root folder again.
Imports ZenleTro.Tools.File
Imports ZenleTro.WebSite.Connection
Imports ZenleTro.WebSite.Config
Imports DevExpress.XtraEditors.Controls

Namespace Forms
''' <summary>
''' Fenetre de création d'un nouveau projet
''' </summary>
''' <remarks></remarks>
Partial Friend NotInheritable Class FrmNewProject
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Wizard"
    ''' <summary>
    ''' Splits each page change by direction. Both handlers may overwrite e.Page to skip pages or to
    ''' keep the current one.
    ''' </summary>
    Private Sub WizardControl1_SelectedPageChanging(ByVal sender As Object, ByVal e As DevExpress.XtraWizard.WizardPageChangingEventArgs) Handles WizardControl1.SelectedPageChanging
        If e.Direction = DevExpress.XtraWizard.Direction.Forward Then
            Me.ForwardAction(e)
        Else
            Me.BackwardAction(e)
        End If
    End Sub
    ''' <summary>
    ''' Setting e.Page back to e.PrevPage cancels the move, so the user stays where they were. The
    ''' next page depends on work type, password and online choices. For example, solo work with no
    ''' password but an online connection goes from PageStart straight to PageOnlineConnexion.
    ''' </summary>
    Private Sub ForwardAction(ByRef e As DevExpress.XtraWizard.WizardPageChangingEventArgs)
        If ValidPage(e.PrevPage.Name) = False Then
            e.Page = e.PrevPage
        Else
            Select Case e.PrevPage.Name
                Case "PageStart"
                    ' ValidPage has already rejected a Nothing connection from this control before
                    ' this point, so the cast result is used without a check.
                    Dim LocalConnection = CType(CtliziConLocal1.GetConnection, ZenleTro.WebSite.Connection.LocalConnection)
                    ' Solo work uses the local folder as its work connection and prepares only the
                    ' online FTP control.
                    If RadioWorkType_tmp.EditValue = "SoloWork" Then
                        Me._TempGlobalConf = New GlobalConfig(True, WorkType.SoloWork, LocalConnection.ConnectionPath)

                        Me._TempGlobalConf.WorkingSystem.SetWorkConnection(LocalConnection)
                        '---------temporaire---------
                        Me._TempGlobalConf.TripleDES = New TripleDES
                        Me.CtlBrilavikConFTP2.LoadConnection(Me._TempGlobalConf, New ZenleTro.WebSite.Connection.FTPConnection(ConnectionUsage.Online))
                    Else
                        'equipe

                        Dim Answer = ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0086, ZenleTro.Modules.ModMsgBox.MsgBoxType.Question_YesNo, "")

                        ' If the user declines the team-work question, the radio resets to its
                        ' first item and the wizard stays on PageStart without building a config.
                        If Answer = vbNo Then
                            RadioWorkType_tmp.SelectedIndex = 0
                            e.Page = e.PrevPage
                            Exit Sub
                        End If

                        ' Team work loads both FTP controls with the same temporary config.
                        ' CtlBrilavikConFTP2 is loaded for online use and CtlBrilavikConFTP1 for
                        ' the work server.
                        Me._TempGlobalConf = New GlobalConfig(True, WorkType.TeamWork, LocalConnection.ConnectionPath)
                        '---------temporaire---------
                        Me._TempGlobalConf.TripleDES = New TripleDES
                        Me.CtlBrilavikConFTP2.LoadConnection(Me._TempGlobalConf, New ZenleTro.WebSite.Connection.FTPConnection(ConnectionUsage.Online))
                        Me.CtlBrilavikConFTP1.LoadConnection(Me._TempGlobalConf, New ZenleTro.WebSite.Connection.FTPConnection(ConnectionUsage.Work))

                    End If

                    ' The default file is stored with a .dat extension; CompleteFinishPage shows
                    ' it as .htm.
                    Me._TempGlobalConf.DefaultFileName = "index.dat"

                    Me._TempGlobalConf.SiteName = Me.TxtProjectName.Text.Trim

                    ' The selected item's ImageIndex picks the flag from both image collections,
                    ' so the two collections must keep the same order.
                    Dim LanguageItem = CType(Me.ImgComboLanguage.SelectedItem, ImageComboBoxItem)
                    Dim Flag16 = Me.ImageCollectionFlag.Images(LanguageItem.ImageIndex)
                    Dim Flag32 = Me.ImageCollectionFlag32.Images(LanguageItem.ImageIndex)
                    ' The language value is upper-cased, so an item whose value is "fr" is stored
                    ' as "FR".
                    Me._TempGlobalConf.ListLanguage.SetDefaultlanguageNewProject(New ZenleTro.WebSite.Config.Language(LanguageItem.Description, "DEFAULT", LanguageItem.Value.ToString.ToUpper, Flag16, Flag32, True, True))

                    ' These choices are read again each time PageStart is left, so going back and
                    ' changing them reroutes the later pages.
                    Me._PassWordProtected = Me.RadioWithPassWord.EditValue
                    Me._ConfigureOnlineConnection = Me.RadioWithOnlineConnection.EditValue


                    ' Team work always passes through PagePassWord, even without the password
                    ' option, because the admin user built in EndCreate then takes the question
                    ' and answer.
                    If Me._TempGlobalConf.WorkType = WorkType.TeamWork Or Me._PassWordProtected Then
                        e.Page = Me.PagePassWord
                    ElseIf Me._TempGlobalConf.WorkType = WorkType.SoloWork And Me._ConfigureOnlineConnection Then
                        e.Page = Me.PageOnlineConnexion
                    Else
                        e.Page = Me.PageModel
                    End If
                Case "PagePassWord"
                    'prochaine page equipe
                    If Me._TempGlobalConf.WorkType = WorkType.TeamWork Then
                        e.Page = Me.PageTeamConfig
                    ElseIf Me._ConfigureOnlineConnection Then
                        e.Page = Me.PageOnlineConnexion
                    Else
                        e.Page = Me.PageModel
                    End If
                Case "PageTeamConfig"
                    ' _TeamConfig was set a moment earlier by ValidPage for this same page. Any
                    ' value other than Independent skips the work server page.
                    If Me._TeamConfig <> Tools.Enu.TeamWorkConfiguration.Independent Then
                        e.Page = Me.PageOnlineConnexion
                    Else
                        e.Page = Me.PageTeamWorkConnexion
                    End If
                Case "PageTeamWorkConnexion"
                    If Me._ConfigureOnlineConnection Then
                        e.Page = Me.PageOnlineConnexion
                    Else
                        e.Page = Me.PageModel
                    End If
                Case "PageOnlineConnexion"
                    e.Page = Me.PageModel
                Case "PageModel"
                    ' With no model selected, the wizard stays on PageModel. CompleteFinishPage
                    ' runs in both cases.
                    Me._SelectedModel = Me.CtlModelDownload1.GetSelectedModel
                    If Me._SelectedModel Is Nothing Then
                        e.Page = e.PrevPage
                    Else
                        e.Page = Me.PageFinish
                    End If
                    Me.CompleteFinishPage()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Moving back does no validation. Each case mirrors the forward route so Back returns to the
    ''' page actually visited. For example, solo work with password and online connection goes
    ''' PageModel → PageOnlineConnexion → PagePassWord → PageStart.
    ''' </summary>
    Private Sub BackwardAction(ByRef e As DevExpress.XtraWizard.WizardPageChangingEventArgs)
        Select Case e.PrevPage.Name
            Case "PagePassWord"
                e.Page = Me.PageStart
            Case "PageTeamConfig"
                e.Page = Me.PagePassWord
            Case "PageTeamWorkConnexion"
                e.Page = Me.PageTeamConfig
            Case "PageOnlineConnexion"
                If Me._TempGlobalConf.WorkType = WorkType.TeamWork Then
                    If Me._TeamConfig <> Tools.Enu.TeamWorkConfiguration.Independent Then
                        e.Page = Me.PageTeamConfig
                    Else
                        e.Page = Me.PageTeamWorkConnexion
                    End If
                Else
                    If Me._PassWordProtected Then
                        e.Page = Me.PagePassWord
                    Else
                        e.Page = Me.PageStart
                    End If
                End If
            Case "PageModel"
                ' Clears the chosen model, so moving forward again reads the selection afresh.
                Me._SelectedModel = Nothing
                If Me._ConfigureOnlineConnection Then
                    e.Page = Me.PageOnlineConnexion
                ElseIf Me._TempGlobalConf.WorkType = WorkType.TeamWork Then
                    e.Page = Me.PageTeamWorkConnexion
                Else
                    If Me._PassWordProtected Then
                        e.Page = Me.PagePassWord
                    Else
                        e.Page = Me.PageStart
                    End If
                End If
            ' Either work type returns to PageModel.
            Case "PageFinish"
                If Me._TempGlobalConf.WorkType = WorkType.TeamWork Then
                    e.Page = Me.PageModel
                Else
                    e.Page = Me.PageModel
                End If

        End Select
    End Sub
    ''' <summary>
    ''' Starts from a common header and appends one line per problem. All problems then appear
    ''' together in one critical box, and the function returns False so ForwardAction keeps the
    ''' page. Pages not listed here always pass.
    ''' </summary>
    Private Function ValidPage(ByVal PageName As String) As Boolean
        Dim Err As Boolean
        Dim ErrMsg As String = My.Resources.Text.MsgBox._0010 & vbCrLf

        Select Case PageName
            Case "PageStart"
                'Control du nom
                Dim WebSiteName = Me.TxtProjectName.Text.Trim
                If String.IsNullOrEmpty(WebSiteName) Then
                    Err = True
                    ErrMsg &= vbCrLf & My.Resources.Text.MsgBox._0011
                End If
                ' Caractère(s) invalide(s) pour un nom de fichier
                Dim CharInErr() As String = Tools.Path.InvalideChar(WebSiteName, True)
                ' InvalideChar returns the offending characters; each one is added to the message
                ' after a space.
                If CharInErr IsNot Nothing AndAlso CharInErr.Length > 0 Then
                    ErrMsg &= vbCrLf & My.Resources.Text.MsgBox._0197
                    For Each c As Char In CharInErr
                        ErrMsg &= " " & c
                    Next
                    Err = True
                End If
                Dim StartLocalConnection = CType(Me.CtliziConLocal1.GetConnection, ZenleTro.WebSite.Connection.LocalConnection)
                If StartLocalConnection Is Nothing Then
                    Err = True
                    ErrMsg &= vbCrLf & My.Resources.Text.MsgBox._0154
                Else
                    ' Folder errors replace ErrMsg instead of appending to it, so only the folder
                    ' message is shown, even if the name also failed.
                    If Not OEIO.Directory.Exists(StartLocalConnection.ConnectionPath, True, True) Then
                        Err = True
                        ErrMsg = My.Resources.Text.MsgBox._0155
                    ElseIf Tools.File.TestDirectoryRight(StartLocalConnection.ConnectionPath) = False Then
                        Err = True
                        ErrMsg = My.Resources.Text.MsgBox._0156
                    End If
                End If
            Case "PagePassWord"
                'control password
                If String.IsNullOrEmpty(Me.TxtPassWord.Text.Trim) Then
                    Err = True
                    ErrMsg &= vbCrLf & My.Resources.Text.MsgBox._0012
                End If


                ' The mismatch is checked only when a password was typed, so an empty password
                ' produces just one message. Both sides are compared after Trim.
                If Not String.IsNullOrEmpty(Me.TxtPassWord.Text.Trim) And Me.TxtConfirmPassword.Text.Trim <> Me.TxtPassWord.Text.Trim Then
                    Err = True
                    ErrMsg &= vbCrLf & My.Resources.Text.MsgBox._0013
                End If

                ' An answer to the security question is required here, and EndCreate later stores
                ' it.
                If String.IsNullOrEmpty(Me.TxtAnswer.Text.Trim) Then
                    Err = True
                    ErrMsg &= vbCrLf & My.Resources.Text.MsgBox._0078
                End If
            ' This page never fails. Any stored value above zero turns on the online connection
            ' setup, which ForwardAction then routes to.
            Case "PageTeamConfig"
                'control dans page suivante
                Me._TeamConfig = CType(Me.RadioTeamConfig.EditValue, Short)
                'local local ou online online
                If Me._TeamConfig > 0 Then Me._ConfigureOnlineConnection = True
            Case "PageTeamWorkConnexion"
                Dim FTPConnection = Me.CtlBrilavikConFTP1.GetConnection
                ' The work FTP connection must exist and be activated. Only then does it become
                ' the work connection of the temporary config.
                If FTPConnection Is Nothing OrElse Not FTPConnection.Activated Then
                    Err = True
                    ErrMsg &= vbCrLf & My.Resources.Text.MsgBox._0014
                Else
                    Me._TempGlobalConf.WorkingSystem.SetWorkConnection(FTPConnection)
                End If
            Case "PageOnlineConnexion"
                ' A failed SaveOnline shows a user error, but Err is not set; the connection is
                ' still read and stored below.
                If Not Me.CtlBrilavikConFTP2.SaveOnline Then
                    OError.ShowUserError("01 5 0 11", "", "", "")
                End If
                Dim FTPConnection = Me.CtlBrilavikConFTP2.GetConnection
                Me._TempGlobalConf.WorkingSystem.SetOnlineConnection(FTPConnection)
                Tools.Various.LiveUpdateBrilavikHostConnexion(Me._TempGlobalConf, FTPConnection, False)

        End Select

        If Err Then
            ZenleTro.Modules.ModMsgBox.OEMsgBox(ErrMsg, ZenleTro.Modules.ModMsgBox.MsgBoxType.Critique, "")
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns the first free folder under DefaultFolder. With "/www/", it tries
    ''' "/www/ZenleTro", then "/www/ZenleTro(1)", "/www/ZenleTro(2)" and so on. An existing
    ''' folder with no files and no subfolders also counts as free. A GUID name is the last resort.
    ''' </summary>
    Private Function SearchValidFolderName(ByVal DefaultFolder As String, ByVal FTPConnection As ZenleTro.WebSite.Connection.FTPConnection) As String
        ' Trimming a trailing slash avoids a double slash when joining names.
        If DefaultFolder.EndsWith("/") Then DefaultFolder = DefaultFolder.Remove(DefaultFolder.Length - 1)
        Dim ProjectFolderName = DefaultFolder & "/" & "ZenleTro"
        If Not FTPConnection.Exist(ProjectFolderName) Then
            Return ProjectFolderName
        Else
            Dim FilesMap = FTPConnection.GetListElement(ProjectFolderName, "", False, True)
            ' The folder counts as free when the listing finds no files and no folders.
            If FilesMap.CollFile.Count = 0 And FilesMap.CollFolder.Count = 0 Then
                Return ProjectFolderName
            Else
                ' folder existant et en contient des fichiers donc return un autre nom
                For i As Short = 1 To Short.MaxValue
                    ' i.ToString gives names such as "ZenleTro(1)". The loop runs up to
                    ' Short.MaxValue (32767) candidates before falling through to the GUID name.
                    ProjectFolderName = DefaultFolder & "/" & "ZenleTro(" & i.ToString & ")"
                    If Not FTPConnection.Exist(ProjectFolderName) Then
                        Return ProjectFolderName
                    Else
                        Dim FilesMap2 = FTPConnection.GetListElement(ProjectFolderName, "", False, True)
                        If FilesMap2.CollFile.Count = 0 And FilesMap2.CollFolder.Count = 0 Then
                            Return ProjectFolderName
                        End If
                    End If
                Next
            End If
        End If
        ' fail on retourne une valeur aléatoire
        Return DefaultFolder & "/" & Tools.Various.CreateGUID
    End Function

    ''' <summary>
    ''' Fills the summary page from _TempGlobalConf and the form fields. It runs when PageModel is
    ''' left, so it reads the language and work settings set when PageStart was left.
    ''' </summary>
    Private Sub CompleteFinishPage()
        If Me._SelectedModel IsNot Nothing Then Me.LblModelName.Text = Me._SelectedModel.Title
        Me.LblProjectName.Text = Me._TempGlobalConf.SiteName
        Me.LblLocalPath.Text = Me._TempGlobalConf.LocalRootPath
        Dim DefaultLanguage = Me._TempGlobalConf.ListLanguage.GetDefaultLanguage
        Me.LblLanguage.Text = DefaultLanguage.Name
        Me.PictureEditFlag.Image = DefaultLanguage.FlagImageSrc
        Me.LblDefaultFile.Text = Me._TempGlobalConf.DefaultFileName.Replace(".dat", ".htm")
        ' Resets to "-" first, so solo work never shows a stale server from an earlier pass.
        Me.LblWorkServer.Text = "-"
        If Me._TempGlobalConf.WorkType = WorkType.SoloWork Then
            Me.LblWokType.Text = My.Resources.Text.Control._0138
            Me.LayoutLblWorkServer.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            Me.LayoutLblTeamConfig.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Else
            Me.LblWokType.Text = My.Resources.Text.Control._0139
            ' Shows the description of the selected team-config radio item.
            Me.LblTeamConfig.Text = Me.RadioTeamConfig.Properties.Items(Me.RadioTeamConfig.SelectedIndex).Description
            Me.LblWorkServer.Text = Me._TempGlobalConf.WorkingSystem.WorkConnection.ToString
            Me.LayoutLblWorkServer.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Me.LayoutLblTeamConfig.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End If
        If Me._PassWordProtected Then
            Me.LblPassWordProtected.Text = My.Resources.Text.Control._0128
        Else
            Me.LblPassWordProtected.Text = My.Resources.Text.Control._0126
        End If

        ' Hidden first and shown only when an online connection was configured, which clears the
        ' visibility left by a previous pass.
        Me.LayoutLblOnlineServer.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        If Me._ConfigureOnlineConnection Then
            Me.LayoutLblOnlineServer.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Me.LblOnlineServer.Text = Me._TempGlobalConf.WorkingSystem.OnlineConnection.ToString
        End If
    End Sub
    ''' <summary>
    ''' The _tempCreate flag makes a second Finish click leave at once instead of starting a second
    ''' creation.
    ''' </summary>
    Private Sub WizardControl1_FinishClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.FinishClick
        If _tempCreate Then
            'pour éviter le double clique
            Exit Sub
        Else
            _tempCreate = True
        End If
        ' The wizard is hidden while the wait window runs over the main form.
        Me.Visible = False
        Tools.Frm.Wait.Init(BaseForm.CurrentFrmMain, False, My.Resources.Text.Wait._0077)
        Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0079)

        ' The system config is saved before any files are copied. On failure, the local root is
        ' emptied.
        If Not Me._TempGlobalConf.SaveSystemConfig(False) Then
            CancelCreateProject()
            OError.ShowUserError("01 5 4 17", "", "", "")
            Exit Sub
        End If
        Dim SelectedModel = Me.CtlModelDownload1.GetSelectedModel
        ' Uses _SelectedModel, captured when PageModel was last left forward.
        Me.ImportModel(Me._SelectedModel.FileSrc)
        ' Cancelling stops the wizard from closing itself; EndCreate closes the form when creation
        ' succeeds.
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Final step, reached from ImportModel or InstallModel. An empty _TempModelPath means the
    ''' model could not be obtained, so it reports this and returns the wizard to PageModel.
    ''' </summary>
    Private Sub EndCreate()
        If String.IsNullOrEmpty(Me._TempModelPath) Then
            Tools.Frm.Wait.Terminate()
            ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0157, ZenleTro.Modules.ModMsgBox.MsgBoxType.Err, My.Resources.Text.MsgBox._0158)
            Me.WizardControl1.SelectedPage = Me.PageModel
            Exit Sub
        End If

        Dim MasterUser As ZenleTro.WebSite.Users.User
        Dim ParentTempModelFolderPath = Tools.Path.GetParentDirectory(Me._TempModelPath)
        Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0084)

        ' Copies the model folder into the local root. Any result other than OESuccess.Yes undoes
        ' the creation.
        If ZenleTro.WebSite.Connection.LocalConnection.ImportFolder(Me._TempModelPath, Me._TempGlobalConf.LocalRootPath) <> OESuccess.Yes Then
            CancelCreateProject()
            OError.ShowUserError("01 5 0 01", "", "", "")
            Exit Sub
        End If


        Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0080)
        Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0081)
        ' Set before SaveSiteConfig1 so that the first upload, a complete one, is part of the saved site config.
        Me._TempGlobalConf.AutoUploadType = ZenleTro.Tools.Enu.TypeUpload.CompleteSite
        If Not Me._TempGlobalConf.SaveSiteConfig1(True) Then
            CancelCreateProject()
            OError.ShowUserError("01 5 4 16", "", "", "")
            Exit Sub
        End If
        Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0082)

        ' With a password or team work, the admin user gets the question from ComboQuestion and
        ' the trimmed answer. Otherwise the question and answer are empty and the trimmed password
        ' box is used as it stands.
        If Me._PassWordProtected Or Me._TempGlobalConf.WorkType = WorkType.TeamWork Then
            MasterUser = New ZenleTro.WebSite.Users.User("ADMIN", Me.TxtPassWord.Text.Trim, "", Me.ComboQuestion.SelectedItem.ToString, Me.TxtAnswer.Text.Trim, Nothing)
        Else
            MasterUser = New ZenleTro.WebSite.Users.User("ADMIN", Me.TxtPassWord.Text.Trim, "", "", "", Nothing)
        End If
        ' The user config ties the admin user to the project id and is saved under the local root.
        Dim TempUserConfigConn As New ZenleTro.WebSite.Config.UserConfigConn(Me._TempGlobalConf.LocalRootPath, New ZenleTro.WebSite.Config.UserConfig(MasterUser, _TempGlobalConf.IDProject))
        If Not TempUserConfigConn.Save Then
            CancelCreateProject()
            OError.ShowUserError("01 5 4 16", "", "", "")
            Exit Sub
        End If
        ' An empty trash and lock configuration, which opening the project reads.
        Dim TempGarbageConn As New ZenleTro.WebSite.Config.Garbage.GarbageConfigConn(Me._TempGlobalConf.LocalRootPath, New ZenleTro.WebSite.Config.Garbage.Garbage)
        TempGarbageConn.Save()
        Dim TempLockConn As New ZenleTro.WebSite.Config.Lock.LockConfigConn(Me._TempGlobalConf.LocalRootPath, New ZenleTro.WebSite.Config.Lock.LockConfig)
        ' A failed lock config save undoes the whole creation.
        If Not TempLockConn.Save() Then
            CancelCreateProject()
            OError.ShowUserError("01 5 4 15", "", "", "")
            Exit Sub
        End If

        ' Only team work installs the site sync and uploads the project to the work server. A
        ' failed upload empties the local root.
        If Me._TempGlobalConf.WorkType = WorkType.TeamWork Then
            ' 1 install le site sync 
            ZenleTro.WebSite.WebSite.InstallSiteSync(Me._TempGlobalConf, True, False)
            '2 upload le site ont prend tout cad tout les files excepter le fichier sync_config
            Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0085)
            If Not Me.ExportTeamWorkProject Then
                CancelCreateProject()
                Exit Sub
            End If
        End If

        Me.Close()
        Tools.Frm.Wait.Terminate()
        ' The checkbox chooses between opening the new project from its system config path and
        ' just showing a success message.
        If Me.CheckOpenProject.Checked Then
            'Ouvre le system
            ZenleTro.WebSite.WebSite.Open(Me._TempGlobalConf.LocalSystemConfigPath, True)
        Else
            'affiche Success
            ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0103, ZenleTro.Modules.ModMsgBox.MsgBoxType.Info, "")
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' Handles three cases. An empty path reports an error and reaches EndCreate with no model.
    ''' "Default" uses the built-in structure with no download. Any other value is downloaded into a
    ''' new temporary folder under its own file name and then goes to InstallModel. If the download
    ''' fails, the path is cleared.
    ''' </summary>
    Private Sub ImportModel(ByVal FilePath As String)
        If String.Equals(FilePath, String.Empty) Then
            Me._TempModelPath = String.Empty
            OError.ShowUserError("01 5 0 09", "", "", "")
            EndCreate()
        ElseIf String.Equals(FilePath, "Default") Then
            Me._TempModelPath = ZenleTro.Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.WebSiteModelDefault, "", "")
            Me.EndCreate()
        Else
            'creer fichier temporaire
            Me._TempModelPath = ZenleTro.Tools.Path.CombinePath(ZenleTro.Tools.Path.CreateTemporyFolder, ZenleTro.Tools.Path.GetFileOrFolderName(FilePath, True), "/"c)
            'telechargement
            If ZenleTro.Tools.Download.Start(FilePath, Me._TempModelPath, True) Then
                Me.InstallModel()
            Else
                Me._TempModelPath = String.Empty
            End If
        End If
    End Sub
    Private Sub InstallModel()
        ' An empty path only ends the wait window.
        If String.IsNullOrEmpty(Me._TempModelPath) Then
            ZenleTro.Tools.Frm.Wait.Terminate()
            Exit Sub
        End If
        Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0182)
        ' Backslashes are used from here on because the extraction and search work on local
        ' folders.
        Me._TempModelPath = ZenleTro.Tools.Path.SlashConverter(Me._TempModelPath, "\"c)
        ' The extraction folder sits next to the downloaded file and is named by
        ' GetFileOrFolderName with False.
        Dim TempExtractFolder = ZenleTro.Tools.Path.CombinePath(ZenleTro.Tools.Path.GetParentDirectory(Me._TempModelPath), ZenleTro.Tools.Path.GetFileOrFolderName(Me._TempModelPath, False), "\"c)

        If Not OEIO.Directory.Exists(TempExtractFolder, True, True) Then OEIO.Directory.CreateDirectory(TempExtractFolder, True, True)

        Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0183)
        ' After a successful unzip, the search below starts from the extraction folder.
        If ZenleTro.Tools.File.UnZip(Me._TempModelPath, TempExtractFolder) Then
            Me._TempModelPath = TempExtractFolder
        Else
            OError.ShowUserError("01 5 0 08", "", "", "")
            Me._TempModelPath = String.Empty
        End If


        ' Looks for the model root. A folder holding a ".ope" file is the root, and that file is
        ' deleted. Otherwise a folder with a "WEFiles" or "Common" subfolder is the root.
        ' Otherwise the search moves down into a subfolder. For example,
        ' extract\model\site\WEFiles goes extract → model → site, and site becomes the path.
        Dim ListFile2Kill As String = ""
        Dim CheckFolderPath As String = Me._TempModelPath
        Dim Found As Boolean
        While Not Found
            Dim Folder = New OEIO.DirectoryInfo(CheckFolderPath, True, True)
            ' A missing folder, as after a failed unzip, clears the path so that EndCreate reports
            ' the failure.
            If Not Folder.Exists(True, True) Then
                Me._TempModelPath = String.Empty
                EndCreate()
                Exit Sub
            End If
            For Each file As OEIO.FileInfo In Folder.GetFiles("*", System.IO.SearchOption.TopDirectoryOnly, True, True)
                If String.Equals(file.Extension(True, True), ".ope") Then
                    Me._TempModelPath = Folder.FullName(True, True)
                    file.Delete(True, True)
                    Exit While
                End If
            Next
            ' A folder with no subfolders ends the search, and the path keeps whatever it held
            ' last.
            If Folder.GetDirectories("*", System.IO.SearchOption.TopDirectoryOnly, True, True).Length = 0 Then
                Exit While
            Else
                ' Only the first subfolder is ever checked, because a non-matching one restarts
                ' the loop inside it through Continue While.
                For Each subFolder As OEIO.DirectoryInfo In Folder.GetDirectories("*", System.IO.SearchOption.TopDirectoryOnly, True, True)
                    If String.Equals(subFolder.Name(True, True), "WEFiles") OrElse String.Equals(subFolder.Name(True, True), "Common") Then
                        Me._TempModelPath = subFolder.Parent(True, True).FullName(True, True)
                        Exit While
                    Else
                        CheckFolderPath = subFolder.FullName(True, True)
                        Continue While
                    End If
                Next
            End If
            If String.Equals(Folder.FullName(True, True), Me._TempModelPath) Then
                CancelCreateProject()
                OError.ShowUserError("", "", "", "")
                Exit Sub
            End If
        End While
        EndCreate()
    End Sub

    Private Function UpdateSerialPage(ByVal TempSiteConfig As ZenleTro.WebSite.Config.SiteConfig) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Lists the top-level folders and files of the local root and uploads them to the work server.
    ''' Folders are flagged with size 0. Files ending in .ope or .null are skipped. A Nothing result
    ''' or any returned entry counts as failure, showing an error and returning False.
    ''' </summary>
    Private Function ExportTeamWorkProject() As Boolean
        ' Monte le site sur le serveur de travail
        Dim ListFile As New List(Of ZenleTro.WebSite.SiteMap.InfoFile)
        Dim NOK As List(Of String)
        ' The cast holds because EndCreate calls this only for team work.
        Dim LocalConnection As ZenleTro.WebSite.Connection.LocalConnection = CType(Me._TempGlobalConf.WorkingSystem, ZenleTro.WebSite.WorkingSystem.TeamWork).LocalConnection
        For Each FolderName As String In LocalConnection.GetListFolder(LocalConnection.ConnectionPath)
            ListFile.Add(New ZenleTro.WebSite.SiteMap.InfoFile(FolderName, ZenleTro.Tools.Path.CombinePath(LocalConnection.ConnectionPath, FolderName, "/"c), 0L, True))
        Next
        For Each FileName As String In LocalConnection.GetListFile(LocalConnection.ConnectionPath, "")
            If ZenleTro.Tools.Path.GetFileExtention(FileName) = ".ope" Or ZenleTro.Tools.Path.GetFileExtention(FileName) = ".null" Then Continue For
            ListFile.Add(New ZenleTro.WebSite.SiteMap.InfoFile(FileName, ZenleTro.Tools.Path.CombinePath(LocalConnection.ConnectionPath, FileName, "/"c)))
        Next
        NOK = Me._TempGlobalConf.WorkingSystem.WorkConnection.MoveElement(ListFile, ZenleTro.WebSite.Connection.BrilavikConnection.ActionDirection.ToDistantConnection, True, False, False, True)
        If NOK Is Nothing OrElse NOK.Count > 0 Then
            OError.ShowUserError("02 1 1 05", "", "", "")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Ends the wait window and closes the log. It then deletes the local root and creates it again
    ''' empty, so the chosen folder still exists for another try.
    ''' </summary>
    Private Sub CancelCreateProject()
        Tools.Frm.Wait.Terminate()
        OELog.Close()
        Dim LC As New ZenleTro.WebSite.Connection.LocalConnection(ConnectionUsage.Work, Me._TempGlobalConf.LocalRootPath)
        LC.Delete("")
        LC.Create("")
    End Sub
#End Region

    ''' <summary>
    ''' The model library loads each time PageModel becomes the current page, from either direction.
    ''' </summary>
    Private Sub WizardControl1_SelectedPageChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraWizard.WizardPageChangedEventArgs) Handles WizardControl1.SelectedPageChanged
        If e.Page Is Me.PageModel Then
            Me.CtlModelDownload1.LoadLibrary()
        End If
    End Sub

    ''' <summary>
    ''' Déclanche le passage à la page suivante
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CtlModelDownload1_NextPage() Handles CtlModelDownload1.NextPage
        ' Advancing this way still raises SelectedPageChanging, so the usual PageModel check and
        ' summary fill happen.
        Me.WizardControl1.SetNextPage()
    End Sub
End Class
End Namespace
