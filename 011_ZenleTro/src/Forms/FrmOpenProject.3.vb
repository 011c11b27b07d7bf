' Runs a project-opening dialog where the user reopens a recent project, picks a project file from
' the file system, or imports a site into a local folder with a user key. Switching tabs calls
' SetGlobalInfo to reset the title, the shared _SelectedPath and the Open and Import buttons. Each
' tab is set up once, guarded by the _TabOtherPath, _TabImport and _TabRecentProjVisited flags. A
' successful choice stores the project file path in _ActifPath and closes the form, and every
' close saves the recent-project list.
Imports ZenleTro.Modules
Imports ZenleTro.WebSite

Namespace Forms
Partial Friend Class FrmOpenProject
    Inherits DevExpress.XtraEditors.XtraForm

    Enum SelectedTab As Short
        OpenRecent
        Open
        Import
    End Enum

    ''' <summary>
    ''' Picks a branch in SetGlobalInfo. OpenRecentNone, OpenRecentOk and OpenNone evaluate to 1, 2
    ''' and 4. OpenRecentOk has no case there, so passing it changes nothing.
    ''' </summary>
    Private Enum TabType As Integer
        OpenRecentNone = 2 ^ 0
        OpenRecentOk = 2 ^ 1
        OpenNone = 2 ^ 2
        OpenOk = 5
        ImportNone = 7
        ImportOk = 8
    End Enum
#Region "Import"

    ''' <summary>
    ''' Ends in one of three ways. It can import into an empty folder, update the licence of a
    ''' project already in the folder, or stop with a message.
    ''' </summary>
    Private Sub Btn_Import_Click_1(sender As Object, e As EventArgs) Handles Btn_Import.Click
        Tools.Frm.WaitOpen(My.Resources.Text.Wait._0125, Tools.Frm.WaitIconType.Download, True)
        Dim ConfigPath As String
        Dim LocalWebSiteInfo As WebSite.Config.SystemConfig
        Dim RemoteWebSiteInfo As WebSite.Config.SystemConfig
        Dim DirSiteName As String
        Dim conn As WebSite.Config.SystemConfigConn
        Dim di As IO.DirectoryInfo
        Dim Files() As IO.FileInfo

        DirSiteName = Tools.Path.FormatElementName(TB_SiteName.Text)
        di = New IO.DirectoryInfo(TB_LocalFolder.Text)

        ' When the folder is missing, the user decides whether it is created; answering No ends
        ' the import here.
        If di.Exists = False Then
            If OEMsgBox(My.Resources.Text.Question._0009, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.No Then
                OEMsgBox(My.Resources.Text.MsgBox._0019, Modules.ModMsgBox.MsgBoxType.Critique, "")
                Exit Sub
            End If
            ' Reopens the wait dialog after the question box has been answered.
            Tools.Frm.WaitOpen(My.Resources.Text.Wait._0125, Tools.Frm.WaitIconType.Download, True)
            di.Create()
        End If

        ' A first import needs an empty target folder. This keeps imported files from mixing with
        ' existing content.
        If IsFirstImport() Then
            If di.GetDirectories().Length <> 0 OrElse di.GetFiles().Length <> 0 Then
                OError.ShowUserError("01 0 0 04", (di.FullName), "", "")
                Exit Sub
            End If

            ' The config name comes from NewConfigName, which also trims the site name box and may
            ' report a renamed site.
            ConfigPath = Tools.Path.CombinePath(TB_LocalFolder.Text, NewConfigName(), "/"c)
            ImportProject(DirSiteName, ConfigPath)
            Tools.Frm.WaitClose()
            Exit Sub
        End If

        ' Only the first .ope file found, Files(0), is treated as the local project config.
        Files = di.GetFiles("*.ope")
        ' A folder with no .ope file is imported as new only when it is completely empty. Any
        ' other content is refused.
        If Files.Length = 0 Then
            If di.GetFiles().Length <> 0 OrElse di.GetDirectories().Length <> 0 Then
                OEMsgBox(My.Resources.Text.MsgBox._0068, Modules.ModMsgBox.MsgBoxType.Critique, "")
                Exit Sub
            End If

            ConfigPath = Tools.Path.CombinePath(TB_LocalFolder.Text, NewConfigName(), "/"c)
            ImportProject(DirSiteName, ConfigPath)
            Tools.Frm.WaitClose()
            Exit Sub
        Else
            conn = New WebSite.Config.SystemConfigConn(Files(0).FullName)
            LocalWebSiteInfo = conn.Open()
        End If

        If LocalWebSiteInfo Is Nothing Then
            OError.ShowUserError("01 5 4 07", "", "", "")
            Exit Sub
        End If

        ' The remote config is opened from the user key text rather than from a file in the
        ' folder.
        conn = New WebSite.Config.SystemConfigConn(TB_UserKey.Text)
        RemoteWebSiteInfo = conn.Open()

        If RemoteWebSiteInfo Is Nothing Then
            OError.ShowUserError("01 5 4 08", "", "", "")
            Exit Sub
        End If

        ' The local and remote configs must describe the same project before the licence can be
        ' updated.
        If LocalWebSiteInfo.IDProject <> RemoteWebSiteInfo.IDProject Then
            OEMsgBox(My.Resources.Text.MsgBox._0068, Modules.ModMsgBox.MsgBoxType.Critique, "")
            Exit Sub
        End If

        ' Idem and Older each need a Yes before continuing. Any other comparison result updates
        ' the licence without asking.
        Select Case Tools.Various.CompareTwoDates(RemoteWebSiteInfo.VersionProject, LocalWebSiteInfo.VersionProject)
            Case Tools.Enu.DateCompare.Idem
                If OEMsgBoxRich(Modules.ModMsgBoxRich.MsgBoxRichType.Confirm_YesNo, My.Resources.Text.Question._0027, My.Resources.Text.Question._0026, "", FrmRichMsgBox.EnuRichMsgBoxImageType.Question, "", "", "") = Modules.ModMsgBoxRich.MsgBoxRichReturn.No Then
                    Return
                End If
            Case Tools.Enu.DateCompare.Older
                If OEMsgBoxRich(Modules.ModMsgBoxRich.MsgBoxRichType.Confirm_YesNo, My.Resources.Text.Question._0029, My.Resources.Text.Question._0028, "", FrmRichMsgBox.EnuRichMsgBoxImageType.Question, "", "", "") = Modules.ModMsgBoxRich.MsgBoxRichReturn.No Then
                    Return
                End If
        End Select
        WebSite.WebSite.UpdateLicence(TB_UserKey.Text, TB_LocalFolder.Text, NewConfigName())
        Tools.Frm.WaitClose()
    End Sub

    ''' <summary>
    ''' Index 0 of the radio group means a first import into an empty folder.
    ''' </summary>
    Private Function IsFirstImport() As Boolean
        If RadioBtn_firstImport.SelectedIndex = 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Index 0 asks WebSite.Import to import everything; it is passed straight through by
    ''' ImportProject.
    ''' </summary>
    Private Function ImportAll() As Boolean
        If RadioBtn_Import.SelectedIndex = 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Writes the trimmed text back into TB_SiteName. When trimming changes the text, TextChanged
    ''' fires and TB_LocalFolder is recomputed.
    ''' </summary>
    Private Function NewConfigName() As String
        Dim Name As String
        TB_SiteName.Text = TB_SiteName.Text.Trim()

        Name = Tools.Path.FormatElementName(TB_SiteName.Text)

        ' Tells the user when formatting altered the name, showing both the typed and the
        ' formatted name.
        If Name <> TB_SiteName.Text Then
            OEMsgBox(String.Format(My.Resources.Text.MsgBox._0067, TB_SiteName.Text, Name), Modules.ModMsgBox.MsgBoxType.Info, "")
        End If

        Name = Name & ".ope"

        Return Name
    End Function

#End Region

#Region "RecentSite/Select let user choose a site"

    ''' <summary>
    ''' Resets the state for the page being entered. It runs the one-time setup of that page only on
    ''' its first visit.
    ''' </summary>
    Private Sub XtraTabControl1_SelectedPageChanging(sender As Object, e As DevExpress.XtraTab.TabPageChangingEventArgs) Handles XtraTabControl1.SelectedPageChanging
        If e.Page Is Tab_FilesSystem Then
            SetGlobalInfo(TabType.OpenNone)
            If _TabOtherPath = False Then
                CtlFilesSystem.TypeDialog = Controls.CtlFileSystem.TypeFileSystemDialog.FilesDialog
                CtlFilesSystem.BrilavikSetBasePath(Tools.Enu.StructureType.DefaultWebSiteFolder)
                _TabOtherPath = True
            End If
        ElseIf e.Page Is Tab_ImportLic Then
            Dim Connection As WebSite.Connection.LocalConnection
            SetGlobalInfo(TabType.ImportNone)
            If _TabImport = False Then
                ' Proposes a default local folder inside the default website folder.
                ' SearchFolderName chooses the folder name from a resource base name.
                Connection = New WebSite.Connection.LocalConnection(Config.ConnectionUsage.Work, Tools.Path.GetStructurePath(Tools.Enu.StructureType.DefaultWebSiteFolder, "", ""))
                TB_LocalFolder.Text = Tools.Path.CombinePath(Connection.ConnectionPath, Tools.Path.SearchFolderName("", Connection, My.Resources.Text.Control._0001), "\"c)
                _TabImport = True
            End If

        ElseIf e.Page Is Tab_RecentSite Then
            SetGlobalInfo(TabType.OpenRecentNone)
            If _TabRecentProjVisited = False Then
                LoadRecentSite()
                _TabRecentProjVisited = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Types without a case here leave the form unchanged.
    ''' </summary>
    Private Sub SetGlobalInfo(ByVal Type As TabType, Optional ByVal SelectedPath As String = "")
        Select Case Type
            Case TabType.OpenRecentNone
                Me.Text = My.Resources.Text.Control._0079
                _SelectedPath = ""
            Case TabType.OpenNone
                _SelectedPath = ""
                Me.Text = My.Resources.Text.Control._0079
                TextEditProjectName.Text = ""
                Btn_Open.Enabled = False
            Case TabType.OpenOk
                _SelectedPath = SelectedPath
                TextEditProjectName.Text = SelectedPath
                Btn_Open.Enabled = True
            ' Only enables the button. The title and _SelectedPath keep their current values.
            Case TabType.ImportOk
                Btn_Import.Enabled = True
            Case TabType.ImportNone
                _SelectedPath = ""
                Btn_Import.Enabled = False
                Me.Text = My.Resources.Text.Control._0080
        End Select
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' A missing recent file is removed from the list and the list is reloaded, so the form stays
    ''' open for another choice.
    ''' </summary>
    Protected Sub OpenRecentProject(ByVal SelectedPath As String)
        If System.IO.File.Exists(SelectedPath) = False Then
            OEMsgBox(My.Resources.Text.MsgBox._0060, Modules.ModMsgBox.MsgBoxType.Info, "")
            Tools.Common.OpenRecentProjet.Delete(SelectedPath)
            LoadRecentSite()
        Else
            _ActifPath = SelectedPath
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The existence check runs only when the text box differs from _SelectedPath, and it tests
    ''' _SelectedPath. When both are equal, the typed text is accepted as is.
    ''' </summary>
    Protected Sub OpenProject()
        If Me.TextEditProjectName.Text <> _SelectedPath Then
            If System.IO.File.Exists(_SelectedPath) = False Then
                OEMsgBox(My.Resources.Text.MsgBox._0061, Modules.ModMsgBox.MsgBoxType.Info, "")
                SetGlobalInfo(TabType.OpenNone)
                Exit Sub
            End If
        End If
        _ActifPath = TextEditProjectName.Text
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Stops without closing when Import returns False. NewLicencePath is passed ByRef, so the path
    ''' stored in _ActifPath is whatever Import leaves in it.
    ''' </summary>
    Private Sub ImportProject(SiteName As String, ByRef NewLicencePath As String)
        If WebSite.WebSite.Import(TB_UserKey.Text, TB_LocalFolder.Text, ImportAll(), NewLicencePath) = False Then Exit Sub

        ' Answering No still closes the form but clears _ActifPath, so no project is opened.
        If OEMsgBox(My.Resources.Text.Question._0025, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.Yes Then
            _ActifPath = NewLicencePath
        Else
            _ActifPath = Nothing
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Persists the recent-project list on every close, including deletions made in
    ''' OpenRecentProject.
    ''' </summary>
    Private Sub FrmOpenProject_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Tools.Common.OpenRecentProjet.Save()
    End Sub

    ''' <summary>
    ''' Keeps the local folder in step with the site name: default website folder plus the
    ''' formatted, trimmed name, joined with '/'. Any folder typed by hand is overwritten.
    ''' </summary>
    Private Sub TB_SiteName_TextChanged(sender As Object, e As EventArgs) Handles TB_SiteName.TextChanged
        Dim Path As String
        Path = Tools.Path.GetStructurePath(Tools.Enu.StructureType.DefaultWebSiteFolder, "", "")
        Path = Tools.Path.CombinePath(Path, Tools.Path.FormatElementName(TB_SiteName.Text.Trim()), "/"c)
        TB_LocalFolder.Text = Path
    End Sub
End Class
End Namespace
