' Shows the site's user accounts in a DevExpress grid bound to a DataTable, lets the administrator
' tick, add, edit and delete them, and writes the result back to the user config file.
' CurrentUserConfig and ListAllUsersRight load the user and site config files on first use, after
' copying them from the work connection, and LoadGridUser fills _TableUsers from both. Grid clicks
' and the dialogs change rows through UpdateUser, AddUser and DeleteUser, each of which sets
' TabUserChange. FileUserSave then reads every row back through GetAllUsersData and saves the user
' config inside a BeginBlockFileConfig/EndBlockFileConfig pair.
Option Explicit On

Imports zenleTro.WebSite
Imports Newtonsoft.Json
Imports zenleTro.WebSite.Config
Imports zenleTro.Tools.Common
Imports zenleTro.Tools
Imports DevExpress.XtraGrid.Views.Grid
Imports zenleTro.WebSite.Users
Imports zenleTro.WebSite.Connection
Imports zenleTro.Tools.Enu
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports System.ComponentModel
Imports zenleTro.WebSite.SiteMap
Imports zenleTro.Modules
Imports zenleTro.Forms

Namespace Controls
Friend NotInheritable Class CtlAdminUsers
    ''' <summary>
    ''' Row handle of the row where the last left-click drag started.
    ''' </summary>
    Private _OldDragGridViewRow As Integer
    ''' <summary>
    ''' Grid DataSource and the only store of pending edits until FileUserSave reads it back.
    ''' LoadGridUser creates its columns once.
    ''' </summary>
    Private _TableUsers As New DataTable("Users") ''doit etre un dataTable avec une databound pour l'apparence
    ''' <summary>
    ''' Cache behind CurrentUserConfig. It stays Nothing until the first successful read.
    ''' </summary>
    Private _CurrentUserConfig As UserConfig = Nothing

    ''' <summary>
    ''' Loads only in TeamWork mode; in any other mode it returns Nothing. The config file is copied
    ''' from the work connection to LocalRootPath before Open, so Open reads the fresh copy. A
    ''' failed copy or open shows an error and throws FatalProject.
    ''' </summary>
    Friend ReadOnly Property CurrentUserConfig As UserConfig
        Get
            If _CurrentUserConfig Is Nothing Then
                If GlobalConfiguration.WorkType = WorkType.TeamWork Then
                    Dim uConfig As New UserConfigConn(GlobalConfiguration.LocalRootPath)

                    If GlobalConfiguration.WorkType = WorkType.TeamWork AndAlso
                                    Not GlobalConfiguration.WorkingSystem.WorkConnection.MoveConfigFile(StructureType.ConfigUser, GlobalConfiguration.LocalRootPath, BrilavikConnection.ActionDirection.FromWorkConnection) Then
                        OError.ShowUserError("01 5 3 01")
                        Throw New OException.FatalProject
                    End If

                    _CurrentUserConfig = uConfig.Open

                    If _CurrentUserConfig Is Nothing Then
                        OError.ShowUserError("01 5 4 10")
                        Throw New OException.FatalProject
                    End If
                End If
            End If

            Return _CurrentUserConfig
        End Get
    End Property

    ''' <summary>
    ''' Set to True by every edit method here. Nothing in this class resets it.
    ''' </summary>
    Friend Property TabUserChange As Boolean
    Private _ListAllUsersRight As Dictionary(Of String, UserRights)
    ''' <summary>
    ''' Rights per user, keyed by login, taken from the site config. Unlike CurrentUserConfig, it
    ''' copies and opens the file whatever the work type. Any failure shows an error and throws
    ''' FatalProject.
    ''' </summary>
    Friend ReadOnly Property ListAllUsersRight As Dictionary(Of String, UserRights)
        Get
            If _ListAllUsersRight Is Nothing Then
                Dim sConfig As New SiteConfigConn(GlobalConfiguration.LocalRootPath)


                If Not GlobalConfiguration.WorkingSystem.WorkConnection.MoveConfigFile(StructureType.ConfigSite, GlobalConfiguration.LocalRootPath, BrilavikConnection.ActionDirection.FromWorkConnection) Then
                    OError.ShowUserError("01 5 3 01")
                    Throw New OException.FatalProject
                End If

                Dim _SiteConfig As SiteConfig = sConfig.Open(False)

                If _SiteConfig Is Nothing Then
                    OError.ShowUserError("01 5 4 05")
                    Throw New OException.FatalProject
                End If


                _ListAllUsersRight = _SiteConfig.ListUsersRights

            End If

            Return _ListAllUsersRight
        End Get
    End Property

    ''' <summary>
    ''' Runs only while the table has no columns, so later calls leave the grid unchanged. IDs are a
    ''' running counter. With the admin row and two users, the IDs are 0, 1 and 2. Without the admin
    ''' row, the two users get 0 and 1.
    ''' </summary>
    Friend Sub LoadGridUser(Optional ByVal withInitialize As Boolean = True)
        Dim lRow As DataRow
        Dim ByteImageListEdit As Byte()
        Dim ByteImageListEmpty As Byte()
        Dim ByteImageDeleteList As Byte()

        If _TableUsers.Columns.Count <= 0 Then
            ' Columns are created only when withInitialize is True.
            If withInitialize Then
                _TableUsers.Columns.Add(New DataColumn("Select", System.Type.GetType("System.Boolean", False, True)))
                _TableUsers.Columns.Add(New DataColumn("UserGroup", System.Type.GetType("System.object", False, True)))
                _TableUsers.Columns.Add(New DataColumn("ID", System.Type.GetType("System.Int32", False, True)))
                _TableUsers.Columns.Add(New DataColumn("Login", System.Type.GetType("System.String", False, True)))
                _TableUsers.Columns.Add(New DataColumn("PassWord", System.Type.GetType("System.String", False, True)))
                _TableUsers.Columns.Add(New DataColumn("Email", System.Type.GetType("System.String", False, True)))
                _TableUsers.Columns.Add(New DataColumn("Question", System.Type.GetType("System.String", False, True)))
                _TableUsers.Columns.Add(New DataColumn("Answer", System.Type.GetType("System.String", False, True)))
                _TableUsers.Columns.Add(New DataColumn("Edit", System.Type.GetType("System.Byte[]", False, True)))
                _TableUsers.Columns.Add(New DataColumn("Delete", System.Type.GetType("System.Byte[]", False, True)))
                _TableUsers.Columns.Add(New DataColumn("Rights", System.Type.GetType("System.object", False, True)))
            End If

            ' Images 2, 1 and 0 are the edit, empty and delete icons. They are converted to bytes
            ' once and shared by every row filled here.
            ByteImageListEdit = Picture.ImageToByteArray(IconCollection.Images(2))
            ByteImageListEmpty = Picture.ImageToByteArray(IconCollection.Images(1))
            ByteImageDeleteList = Picture.ImageToByteArray(IconCollection.Images(0))

            'user est admin on le met dans la datatable
            Dim lCount As Integer = 0
            ' The admin row comes first. It gets the empty icon in its Delete cell and a fresh
            ' UserRights instead of an entry from the site config.
            If GlobalConfiguration.IamADMIN Then
                Dim lUser As User = CurrentUserConfig.AdminUser

                lRow = _TableUsers.NewRow()
                lRow.Item("Select") = False
                lRow.Item("ID") = lCount
                lRow.Item("Login") = lUser.Login
                lRow.Item("PassWord") = lUser.Password
                lRow.Item("Email") = lUser.Email
                lRow.Item("Question") = lUser.RemenberPasswordQuestion
                lRow.Item("Answer") = lUser.RemenberPasswordAnswer
                lRow.Item("Edit") = ByteImageListEdit
                lRow.Item("Delete") = ByteImageListEmpty
                lRow.Item("Rights") = New UserRights
                lRow.Item("UserGroup") = My.Resources.Text.Control._0037

                _TableUsers.Rows.Add(lRow)

                lCount += 1
            End If

            For Each lUser As User In CurrentUserConfig.ListUser
                lRow = _TableUsers.NewRow()
                lRow.Item("Select") = False
                lRow.Item("ID") = lCount
                lRow.Item("Login") = lUser.Login
                lRow.Item("PassWord") = lUser.Password
                lRow.Item("Email") = lUser.Email
                lRow.Item("Question") = lUser.RemenberPasswordQuestion
                lRow.Item("Answer") = lUser.RemenberPasswordAnswer
                lRow.Item("Edit") = ByteImageListEdit
                lRow.Item("Delete") = ByteImageDeleteList
                ' Dictionary.Item throws KeyNotFoundException if a login in the user config has no
                ' entry in the site config rights.
                lRow.Item("Rights") = ListAllUsersRight.Item(lUser.Login)
                lRow.Item("UserGroup") = My.Resources.Text.Control._0038

                _TableUsers.Rows.Add(lRow)

                lCount += 1

            Next

            ' Only these columns are bound to grid columns. ID and Rights stay in the table for
            ' the code's own use.
            GridColumnUserSelect.FieldName = "Select"
            GridColumnUserLogin.FieldName = "Login"
            GridColumnUserPassWord.FieldName = "PassWord"
            GridColumnUserEmail.FieldName = "Email"
            GridColumnUserQuestion.FieldName = "Question"
            GridColumnUserAnswer.FieldName = "Answer"
            GridColumnUserEdit.FieldName = "Edit"
            GridColumnUserDelete.FieldName = "Delete"
            GridColumnUserGroup.FieldName = "UserGroup"

            GridUsers.DataSource = _TableUsers

            ' Editors open on the first click, so the Select checkbox reacts at once.
            GridViewUsers.OptionsBehavior.EditorShowMode = EditorShowMode.Click

            GridViewUsers.ExpandAllGroups()

        End If
    End Sub

    Private _FileList As FilesMap
    Private Sub LoadFileList()
        If frmAdmin IsNot Nothing Then
            _FileList = FrmAdmin.FileList
        Else
            ModMsgBox.OEMsgBox("Attention ce control ne fonctionne que sur le frmadmin", ModMsgBox.MsgBoxType.Critique)
        End If
    End Sub

    ''' <summary>
    ''' Matches index against the ID column, not against the row position, and updates only the
    ''' first matching row. If no row matches, nothing changes, but TabUserChange is still set. The
    ''' edited row is ticked and placed in the normal-users group.
    ''' </summary>
    Friend Sub UpdateUser(ByVal editUser As User, ByVal index As Integer)
        Dim lRow As DataRow


        _TabUserChange = True

        For Each lRow In _TableUsers.Rows
            If lRow.Item("ID") = index Then
                lRow.Item("Select") = True
                lRow.Item("Login") = editUser.Login
                lRow.Item("PassWord") = editUser.Password
                lRow.Item("Email") = editUser.Email
                lRow.Item("Question") = editUser.RemenberPasswordQuestion
                lRow.Item("Answer") = editUser.RemenberPasswordAnswer
                lRow.Item("Rights") = editUser.Right
                lRow.Item("UserGroup") = My.Resources.Text.Control._0038

                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' The new ID equals the current row count. With three rows, the new row gets ID 3. The row
    ''' starts ticked, and its icons are converted again on each call.
    ''' </summary>
    Friend Sub AddUser(ByVal editUser As User)
        Dim lRow As DataRow

        _TabUserChange = True

        lRow = _TableUsers.NewRow()
        lRow.Item("ID") = _TableUsers.Rows.Count
        lRow.Item("Select") = True
        lRow.Item("Login") = editUser.Login
        lRow.Item("PassWord") = editUser.Password
        lRow.Item("Email") = editUser.Email
        lRow.Item("Question") = editUser.RemenberPasswordQuestion
        lRow.Item("Answer") = editUser.RemenberPasswordAnswer
        lRow.Item("UserGroup") = My.Resources.Text.Control._0038

        lRow.Item("Edit") = Picture.ImageToByteArray(IconCollection.Images(2))
        lRow.Item("Delete") = Picture.ImageToByteArray(IconCollection.Images(0))
        lRow.Item("Rights") = editUser.Right

        _TableUsers.Rows.Add(lRow)
    End Sub

    ''' <summary>
    ''' The returned rights dictionary is keyed by login. On any failure it returns Nothing, and a
    ''' failed save also shows an error. ListUser is replaced in memory before the file lock is
    ''' taken, so the new list stays in CurrentUserConfig even when the save fails.
    ''' </summary>
    Friend Function FileUserSave() As Dictionary(Of String, UserRights)
        Dim sNewListRights As New Dictionary(Of String, UserRights)
        Dim sNewListUser As New List(Of User)

        GetAllUsersData(sNewListRights, sNewListUser)

        currentUserConfig.ListUser = sNewListUser


        If Not GlobalConfiguration.WorkingSystem.BeginBlockFileConfig(StructureType.ConfigUser, True, True) Then
            Return Nothing
        End If

        Dim uconfig As New UserConfigConn(GlobalConfiguration.LocalRootPath, currentUserConfig)
        If Not uconfig.Save Then
            OError.ShowUserError("01 5 3 02")
            Return Nothing
        End If


        If Not GlobalConfiguration.WorkingSystem.EndBlockFileConfig(StructureType.ConfigUser, True, True) Then
            Return Nothing
        End If

        Return sNewListRights
    End Function

    ''' <summary>
    ''' index is a position in _TableUsers.Rows. TabUserChange is set before the confirmation, so it
    ''' is True even when the user answers No.
    ''' </summary>
    Private Sub DeleteUser(ByVal index As Integer)
        Dim lRow As DataRow


        _TabUserChange = True

        lRow = _TableUsers.Rows(index)

        If ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Question._0020, lRow.Item("Login")), ModMsgBox.MsgBoxType.Question_YesNo) = ModMsgBox.MsgBoxReturn.Yes Then
            _TableUsers.Rows.Remove(lRow)
        End If
    End Sub


    ''' <summary>
    ''' Handles left clicks only. A click inside a row first starts DoDragDrop with that row's
    ''' handle, and DoDragDrop blocks until the drag ends. Only then is the clicked cell's column
    ''' used to choose edit, delete or toggle.
    ''' </summary>
    Private Sub GridViewUsers_Click(sender As Object, e As EventArgs) Handles GridViewUsers.Click
        Dim lView As GridView = CType(sender, GridView)
        Dim lCurrentGridUser As GridHitInfo
        Dim lMoveEventArgs As DXMouseEventArgs = CType(e, DXMouseEventArgs)

        If lMoveEventArgs.Button = Windows.Forms.MouseButtons.Left Then
            lCurrentGridUser = lView.CalcHitInfo(lMoveEventArgs.X, lMoveEventArgs.Y)
            If lCurrentGridUser.InRow Then
                _OldDragGridViewRow = lCurrentGridUser.RowHandle
                GridUsers.DoDragDrop(lCurrentGridUser.RowHandle, DragDropEffects.Move)
            End If

            If lCurrentGridUser.InRowCell Then
                Dim Index As Integer = GridViewUsers.GetDataSourceRowIndex(lCurrentGridUser.RowHandle)
                Dim lGridRow As DataRow = GridViewUsers.GetDataRow(Index)

                Select Case lCurrentGridUser.Column.FieldName
                    Case "Edit"
                        ' The row is rebuilt into a User for the dialog. "email" still finds the
                        ' Email column because DataTable column lookup falls back to a
                        ' case-insensitive match.
                        Dim oldUser As New Users.User(CType(lGridRow.Item("Login"), String), CType(lGridRow.Item("PassWord"), String), CType(lGridRow.Item("email"), String), CType(lGridRow.Item("Question"), String), CType(lGridRow.Item("Answer"), String), CType(lGridRow.Item("Rights"), UserRights))
                        Call LoadFileList()

                        frmNewUser.ShowDialog(oldUser, Index, _FileList, _TableUsers)
                    Case "Delete"
                        ' The row whose login is exactly "ADMIN" can never be deleted from the
                        ' grid.
                        If lGridRow.Item("Login") <> "ADMIN" Then
                            Call DeleteUser(Index)
                        End If
                    Case "Select"
                        ' Flips the tick, then refreshes the select-all button caption to match.
                        If lGridRow.Item("Select") = True Then
                            lGridRow.Item("Select") = False
                        Else
                            lGridRow.Item("Select") = True
                        End If
                        StateUsersSelect()
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' The caption itself holds the state. While it shows the select-all text, every row is ticked;
    ''' otherwise every row is cleared.
    ''' </summary>
    Private Sub BtnUserSelect_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnUserSelect.ItemClick
        Dim lSelect As Boolean

        If BtnUserSelect.Caption = My.Resources.Text.Control._0039 Then
            lSelect = True
        Else
            lSelect = False
        End If


        For Each lGridRow As DataRow In _TableUsers.Rows
            lGridRow.Item("Select") = lSelect
        Next

        StateUsersSelect()
    End Sub

    Private Enum SelectState
        Unknown = 0
        Selected = 1
        UnSelected = 2
    End Enum

    ''' <summary>
    ''' Any unticked row makes the result UnSelected and sets the select-all caption. An empty table
    ''' counts as all selected. Unknown is never returned, and the callers here ignore the result.
    ''' </summary>
    Private Function StateUsersSelect() As SelectState
        Dim lAllSelected As Boolean = True

        For Each lGridRow As DataRow In _TableUsers.Rows
            If lGridRow.Item("Select") = False Then
                lAllSelected = False
            End If
        Next

        If lAllSelected Then
            BtnUserSelect.Caption = My.Resources.Text.Control._0040 'Select none
            Return SelectState.Selected
        Else
            BtnUserSelect.Caption = My.Resources.Text.Control._0039
            Return SelectState.UnSelected
        End If
    End Function

    ''' <summary>
    ''' The ADMIN row updates the existing AdminUser in place and leaves its login unchanged. Every
    ''' other row becomes a new User with Nothing for rights, and its rights go into newListRight
    ''' under its login. Dictionary.Add throws ArgumentException if two rows share a login.
    ''' </summary>
    Private Sub GetAllUsersData(ByRef newListRight As Dictionary(Of String, UserRights), ByRef newListUser As List(Of User))

        For Each lGridRow As DataRow In _TableUsers.Rows
            If lGridRow.Item("Login") = "ADMIN" Then
                currentUserConfig.AdminUser.Password = CType(lGridRow.Item("PassWord"), String)
                currentUserConfig.AdminUser.Email = CType(lGridRow.Item("Email"), String)
                currentUserConfig.AdminUser.RemenberPasswordQuestion = lGridRow.Item("Question")
                currentUserConfig.AdminUser.RemenberPasswordAnswer = lGridRow.Item("Answer")
            Else
                Dim lNewUser As New User(CType(lGridRow.Item("Login"), String), CType(lGridRow.Item("PassWord"), String), CType(lGridRow.Item("Email"), String), CType(lGridRow.Item("Question"), String), CType(lGridRow.Item("Answer"), String), Nothing)

                newListUser.Add(lNewUser)
                newListRight.Add(CType(lGridRow.Item("Login"), String), CType(lGridRow.Item("Rights"), UserRights))
            End If
        Next
    End Sub

    ''' <summary>
    ''' The dialog receives the table itself. All groups are expanded afterwards so that an added
    ''' row is visible.
    ''' </summary>
    Private Sub BtnAddUser_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnAddUser.ItemClick
        Call LoadFileList()

        frmNewUser.ShowDialog(_FileList, _TableUsers)

        GridViewUsers.ExpandAllGroups()
    End Sub

    ''' <summary>
    ''' The licence dialog opens only if frmAdmin.SaveBeforeExportLicence succeeds first.
    ''' </summary>
    Private Sub BtnUserLicence_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnUserLicence.ItemClick
        If Not frmAdmin.SaveBeforeExportLicence Then
            Exit Sub
        End If

        frmLicence.ShowDialog(_TableUsers, Me)
    End Sub
End Class
End Namespace
