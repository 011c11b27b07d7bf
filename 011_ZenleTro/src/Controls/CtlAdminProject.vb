' Shows the project's common settings from Tools.Common.GlobalConfiguration and writes back the
' site name and the default file. LoadTabCommon fills the fields, remembers the current default
' file name and clears TabCommonChange. The edit handlers set that flag again whenever a field
' changes. SaveTabCommon compares the chosen combo item, plus ".dat", with the configured default
' file. If they differ and the site map has no page with the new name, it renames the old page or
' creates a new one, then stores the new name.
Namespace Controls
Friend NotInheritable Class CtlAdminProject

#Region "Property"
    ''' <summary>
    ''' Set to True by the edit handlers below. Cleared at the end of LoadTabCommon and after a
    ''' default file change is saved.
    ''' </summary>
    Friend Property TabCommonChange As Boolean
#End Region

    ''' <summary>
    ''' Default file name with its ".dat" suffix, as loaded or last saved. SaveTabCommon uses it as
    ''' the old name to rename and restores it if the rename fails.
    ''' </summary>
    Private _DefaultFileName As String

    Public Sub New()
        InitializeComponent()
        'INIT Default File List
        For Each DefaultFile As String In Tools.Common.DefaultFileName
            Me.CBE_DefaultfileList.Properties.Items.Add(DefaultFile)
        Next
    End Sub

    Friend Sub LoadTabCommon()
        _DefaultFileName = Tools.Common.GlobalConfiguration.DefaultFileName
        Me.LayoutControlGroup2_project.Text = Tools.Common.GlobalConfiguration.SiteName & My.Resources.Text.Control._0137 & Tools.Common.GlobalConfiguration.VersionProject

        ' Selecting an item raises SelectedIndexChanged, which sets the change flag.
        InitialiseComboBoxEditDefaultFile(Tools.Common.GlobalConfiguration.DefaultFileName)
        Me.TxtCommonSiteName.Text = Tools.Common.GlobalConfiguration.SiteName
        Me.TxtCommonDefaultLanguage.Text = Tools.Common.GlobalConfiguration.ListLanguage.GetDefaultLanguage.Name
        Me.TxtCommonLocalRootPath.Text = Tools.Common.GlobalConfiguration.LocalRootPath

        ' Every work type other than SoloWork shows the same second text.
        If Tools.Common.GlobalConfiguration.WorkType = WebSite.Config.WorkType.SoloWork Then
            Me.TxtWorkType.Text = My.Resources.Text.Control._0138
        Else
            Me.TxtWorkType.Text = My.Resources.Text.Control._0139
        End If

        Me.TxtUserLogin.Text = Tools.Common.GlobalConfiguration.CurrentUser.Login

        ' A missing connection shows the same text as an unrecognised connection type.
        If Not Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection Is Nothing Then
            Select Case Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection.TypeConnection
                Case WebSite.Config.BrilavikConnectionType.Ftp
                    Me.TxtOnlineConnectionType.Text = "FTP"
                Case WebSite.Config.BrilavikConnectionType.Lan
                    Me.TxtOnlineConnectionType.Text = "LAN"
                Case WebSite.Config.BrilavikConnectionType.Local
                    Me.TxtOnlineConnectionType.Text = My.Resources.Text.Control._0140
                Case Else
                    Me.TxtOnlineConnectionType.Text = My.Resources.Text.Control._0141
            End Select
        Else
            Me.TxtOnlineConnectionType.Text = My.Resources.Text.Control._0141
        End If

        If Not Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection Is Nothing Then
            Select Case Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.TypeConnection
                Case WebSite.Config.BrilavikConnectionType.Ftp
                    Me.TxtWorkConnectionType.Text = "FTP"
                Case WebSite.Config.BrilavikConnectionType.Lan
                    Me.TxtWorkConnectionType.Text = "LAN"
                Case WebSite.Config.BrilavikConnectionType.Local
                    Me.TxtWorkConnectionType.Text = My.Resources.Text.Control._0140
                Case Else
                    Me.TxtWorkConnectionType.Text = My.Resources.Text.Control._0141
            End Select
        Else
            Me.TxtWorkConnectionType.Text = My.Resources.Text.Control._0141
        End If

        ' Reset last, because filling the fields above raises the EditValueChanged handlers, which
        ' set the flag to True.
        _TabCommonChange = False
    End Sub

    Private Sub InitialiseComboBoxEditDefaultFile(ByVal DefaultFileName As String)
        Dim I As Integer
        Dim ItemName As String
        ' Linear search where the first match wins. For example, "index.dat" selects the item
        ' "index". With no match, the current selection stays unchanged.
        For I = 0 To Me.CBE_DefaultfileList.Properties.Items.Count - 1
            ItemName = Me.CBE_DefaultfileList.Properties.Items(I).ToString
            If String.Equals(Me.CBE_DefaultfileList.Properties.Items(I).ToString & ".dat", DefaultFileName) Then
                Me.CBE_DefaultfileList.SelectedIndex = I
                Me.CBE_DefaultfileList.SelectionStart = I
                Exit Sub
            End If
        Next
    End Sub

    Friend Sub SaveTabCommon()
        Dim OldNameFile As String
        Dim NewNameFile As String
        Dim PagNode As DevExpress.XtraTreeList.Nodes.TreeListNode

        Wait.SetText2(My.Resources.Text.Wait._0120)

        ' The site name is saved on every call, even when the default file is unchanged.
        Tools.Common.GlobalConfiguration.SiteName = Me.TxtCommonSiteName.Text

        ' For example, if "home" is selected and the configuration holds "index.dat", then
        ' "home.dat" differs and the default file is switched.
        If Me.CBE_DefaultfileList.SelectedItem.ToString & ".dat" <> Tools.Common.GlobalConfiguration.DefaultFileName Then

            OldNameFile = _DefaultFileName

            NewNameFile = Me.CBE_DefaultfileList.SelectedItem.ToString

            ' If a page with the new name already exists, only the configuration is updated below
            ' and no page is touched.
            PagNode = My.Forms.FrmMain.CtldXSiteMap.GetNodeByPath(Me.CBE_DefaultfileList.SelectedItem.ToString & ".dat")

            If PagNode Is Nothing Then
                ' Yes renames the old default page to the new name. No creates a new, empty page
                ' with the new name instead.
                If Modules.ModMsgBoxRich.OEMsgBoxRich(Modules.ModMsgBoxRich.MsgBoxRichType.ConfirmYesNo, My.Resources.Text.Question._0032, My.Resources.Text.Question._0033, "", Forms.FrmRichMsgBox.EnuRichMsgBoxImageType.Question, "", "", "") = Modules.ModMsgBoxRich.MsgBoxRichReturn.Yes Then
                    Wait.SetText2(My.Resources.Text.Wait._0129)
                    Dim NodeDefaultFile As DevExpress.XtraTreeList.Nodes.TreeListNode
                    NodeDefaultFile = My.Forms.FrmMain.CtldXSiteMap.GetNodeByPath(OldNameFile)
                    ' The old name keeps its suffix, the new name is passed both without and with
                    ' ".dat". On failure the configuration is restored and the method leaves with
                    ' TabCommonChange untouched.
                    If WebSite.UIAction.Page.PageRename(OldNameFile, NewNameFile, NewNameFile & ".dat", NodeDefaultFile) = False Then
                        Tools.Common.GlobalConfiguration.DefaultFileName = _DefaultFileName
                        Exit Sub
                    Else
                        ' The tree node's ObjectName column holds the name without the suffix.
                        NodeDefaultFile.SetValue("ObjectName", NewNameFile)
                    End If

                Else
                    WebSite.UIAction.PageEdit.CreateNew("", Me.CBE_DefaultfileList.SelectedItem.ToString & ".dat", "", "")

                End If

            End If

            ' Stored with the suffix so later comparisons match the configured form.
            _DefaultFileName = NewNameFile & ".dat"

            Tools.Common.GlobalConfiguration.DefaultFileName = Me._DefaultFileName

            ' Only cleared on this path, so a save that changes just the site name leaves the flag
            ' set.
            TabCommonChange = False

        End If

    End Sub

    Private Sub TxtCommonSiteName_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCommonSiteName.EditValueChanged
        _TabCommonChange = True
    End Sub

    Private Sub TxtCommonDefaultFile_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _TabCommonChange = True
    End Sub

    Private Sub TxtWorkType_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtWorkType.EditValueChanged
        _TabCommonChange = True
    End Sub

    Private Sub TxtUserLogin_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtUserLogin.EditValueChanged
        _TabCommonChange = True
    End Sub
    ''' <summary>
    ''' Despite its name, this handler is attached to TxtOnlineConnectionType.
    ''' </summary>
    Private Sub TxtOnlineConnectionOK_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtOnlineConnectionType.EditValueChanged
        _TabCommonChange = True
    End Sub

    ''' <summary>
    ''' Also fires when LoadTabCommon selects the current default file.
    ''' </summary>
    Private Sub CBE_DefaultfileList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBE_DefaultfileList.SelectedIndexChanged
        _TabCommonChange = True
    End Sub
End Class
End Namespace
