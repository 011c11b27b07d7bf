' Sets up a wizard for creating a new project. On load it proposes a project name, derives a
' default local folder from that name, and fills the language picker from an XML flag list.
' Editing the name keeps the folder suggestion in step with it. Choosing the work type forces or
' frees the password and online-connection options and records the matching settings in form
' fields. Picture clicks are shortcuts for the work-type choice, and cancelling the wizard closes
' the form.
Imports System.IO

Namespace Forms

    Partial Friend Class FrmNewProject
        Inherits DevExpress.XtraEditors.XtraForm

        Private Sub FrmCreateProject_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' The connection points at the default web site folder, so the proposed name is
            ' searched against what already exists there.
            Dim Loc As New WebSite.Connection.LocalConnection(WebSite.Config.ConnectionUsage.Work, Tools.Path.GetStructurePath(Tools.Enu.StructureType.DefaultWebSiteFolder))

            TxtProjectName.Text = Tools.Path.SearchFolderName("", Loc, My.Resources.Text.Control._0001)
            ' The name must be set first, because CreateDefaultPath builds the folder from
            ' TxtProjectName.Text.
            CtliziConLocal1.DefaultPath = CreateDefaultPath()
            CtliziConLocal1.FirstButton = FrmSimpleFolderDialog.EnuTypeFirstButton.ZenleTro
            LoadListLanguage()
            RadioTeamConfig.SelectedIndex = 0
            _tempCreate = False

        End Sub

        ''' <summary>
        ''' The counter i serves as the image index in both flag collections and as the combo item
        ''' index, so each language's flags line up with its entry.
        ''' </summary>
        Private Sub LoadListLanguage()
            Dim dsLang As New DataSet
            Dim i As Integer = 0, Name As String
            ' If the XML has no Language table, Tables returns Nothing and the loop fails.
            dsLang.ReadXml(Tools.Path.CombinePath(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Application), "Config\Flag.xml", "\"c))
            For Each LangRow In dsLang.Tables("Language").Rows
                ImageCollectionFlag.AddImage(My.Resources.Image.Flag.ResourceManager.GetObject(LangRow.Item("Flag")))
                ImageCollectionFlag32.AddImage(My.Resources.Image.Flag32.ResourceManager.GetObject(LangRow.Item("Flag")))
                Name = LangRow.Item("Name")
                Dim LangComboItemnew As New DevExpress.XtraEditors.Controls.ImageComboBoxItem(Name, i, i)
                ImgComboLanguage.Properties.Items.Add(LangComboItemnew)
                ImgComboLanguage.Properties.Items(i).Value = LangRow.item("Code") ' Valeur de la propriétés 
                ' Any row with a non-null default column selects itself, so the last such row
                ' wins.
                If IsDBNull(LangRow.item("default")) = False Then ImgComboLanguage.SelectedIndex = i
                i += 1
            Next
            ImgComboLanguage.Properties.LargeImages = ImageCollectionFlag32
            ImgComboLanguage.Properties.SmallImages = ImageCollectionFlag

        End Sub

        Private Function CreateDefaultPath() As String
            ' An empty name gives an empty default path rather than the bare folder.
            If String.IsNullOrEmpty(TxtProjectName.Text) Then Return String.Empty
            Return Tools.Path.CombinePath(Tools.Path.GetStructurePath(Tools.Enu.StructureType.DefaultWebSiteFolder), TxtProjectName.Text, "/"c)
        End Function

        Private Sub TxtProjectName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtProjectName.TextChanged
            CtliziConLocal1.DefaultPath = CreateDefaultPath()
        End Sub

        Private Sub RadioWorkType_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioWorkType_tmp.EditValueChanged
            ' TeamWork forces both options on and locks them, while any other value clears and
            ' unlocks them. Both branches keep the team configuration at Independent.
            If RadioWorkType_tmp.EditValue = "TeamWork" Then
                Dim Choice As Modules.ModMsgBoxRich.MsgBoxRichReturn = Modules.ModMsgBoxRich.MsgBoxRichReturn.Yes

                RadioWithPassWord.EditValue = True
                RadioWithPassWord.Enabled = False

                RadioWithOnlineConnection.EditValue = True
                RadioWithOnlineConnection.Enabled = False

                _TeamConfig = Tools.Enu.TeamWorkConfiguration.Independent
                _PassWordProtected = True
                _ConfigureOnlineConnection = True

            Else

                RadioWithOnlineConnection.EditValue = False
                RadioWithOnlineConnection.Enabled = True

                RadioWithPassWord.EditValue = False
                RadioWithPassWord.Enabled = True

                _TeamConfig = Tools.Enu.TeamWorkConfiguration.Independent
                _PassWordProtected = False
                _ConfigureOnlineConnection = False

            End If

            ' The held temporary global configuration is disposed each time the work type changes.
            If _TempGlobalConf IsNot Nothing Then _TempGlobalConf.Dispose()

        End Sub

        Private Sub PctUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PctUser.Click
            ' Selecting an index raises EditValueChanged, so the work-type logic runs as though
            ' the radio had been clicked.
            RadioWorkType_tmp.SelectedIndex = 0
        End Sub

        Private Sub PctUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PctUsers.Click
            RadioWorkType_tmp.SelectedIndex = 1
        End Sub


        Private Sub WizardControl1_CancelClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.CancelClick
            Me.Close()
        End Sub

    End Class
End Namespace
