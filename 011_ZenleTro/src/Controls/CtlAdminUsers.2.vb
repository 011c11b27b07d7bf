' Runs the user administration grid. Users come from the user configuration and rights per login
' come from the site configuration. Both are loaded lazily; each copies its file from the work
' connection and opens it, and any failure throws a fatal project exception. LoadGridUser builds a
' DataTable once and binds it to a DevExpress grid. Grid clicks, toolbar buttons and the add/edit
' dialog then change rows through UpdateUser, AddUser and DeleteUser, each of which sets
' TabUserChange. FileUserSave splits the table back into the admin user, a list of ordinary users
' and a rights dictionary keyed by login, and saves between a begin and an end block on the user
' configuration file.
Imports ZenleTro.WebSite
Imports ZenleTro.WebSite.SiteMap
Namespace Controls
Friend NotInheritable Class CtlAdminUsers

#Region "Declaration des Variables"
   ''' <summary>
   ''' Row handle recorded when a drag-and-drop starts from a clicked row.
   ''' </summary>
   Private _OldDragGridViewRow As Integer
   ''' <summary>
   ''' Backing table for the grid. Having columns is what stops LoadGridUser from running twice, and
   ''' the ID column is the key that UpdateUser matches on.
   ''' </summary>
   Private _TableUsers As New DataTable("Users")
   ''' <summary>
   ''' Stays Nothing until the first read of CurrentUserConfig in team-work mode; only that getter
   ''' assigns it.
   ''' </summary>
   Private _CurrentUserConfig As ZenleTro.WebSite.Config.UserConfig = Nothing
   Private _ListAllUsersRight As Dictionary(Of String, ZenleTro.WebSite.Users.UserRights)
   ''' <summary>
   ''' Set to True by UpdateUser, AddUser and DeleteUser; it is reset only through the property
   ''' setter.
   ''' </summary>
   Private _TabUserChange As Boolean
   ''' <summary>
   ''' File list taken from the admin form and passed to the user dialogs.
   ''' </summary>
   Private _FileList As FilesMap
#End Region

#Region "Declaration des Enumerations"
   ''' <summary>
   ''' Result type of StateUsersSelect, which returns only Selected or UnSelected, never Unknown.
   ''' </summary>
   Private Enum SelectState
      Unknown
      Selected
      UnSelected
   End Enum
#End Region

#Region "Declaration des Proprietes"
   Friend ReadOnly Property CurrentUserConfig() As ZenleTro.WebSite.Config.UserConfig
      Get
         ' Loading happens only in team-work mode. In any other mode the field is never assigned,
         ' so the property returns Nothing.
         If _CurrentUserConfig Is Nothing AndAlso Tools.Common.GlobalConfiguration.WorkType = Config.WorkType.TeamWork Then
            Dim UserConfConn As New Config.UserConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath)
            If Tools.Common.GlobalConfiguration.WorkType = Config.WorkType.TeamWork Then
               ' The user configuration file is brought from the work connection into the local
               ' root before it is opened, so Open reads the current copy; a failed move shows an
               ' error and aborts the project.
               If Not Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.MoveConfigFile(Tools.Enu.StructureType.ConfigUser, Tools.Common.GlobalConfiguration.LocalRootPath, WebSite.Connection.BrilavikConnection.ActionDirection.FromWorkConnection) Then
                  OError.ShowUserError("01 5 3 01", "", "", "")
                  Throw New OException.FatalProject
               End If
            End If
            _CurrentUserConfig = UserConfConn.Open
            ' A Nothing result from Open is fatal, so this path never hands Nothing back to
            ' callers.
            If _CurrentUserConfig Is Nothing Then
               OError.ShowUserError("01 5 4 10", "", "", "")
               Throw New OException.FatalProject
            End If
         End If
         Return _CurrentUserConfig
      End Get
   End Property
   Friend Property TabUserChange() As Boolean
      Get
         Return _TabUserChange
      End Get
      Set(ByVal value As Boolean)
         _TabUserChange = value
      End Set
   End Property
   Friend ReadOnly Property ListAllUsersRight() As Dictionary(Of String, WebSite.Users.UserRights)
      Get
         ' Loaded once and cached; unlike CurrentUserConfig, this runs in every work mode.
         If _ListAllUsersRight Is Nothing Then
            Dim SiteConfConn As New WebSite.Config.SiteConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath)
            If Not Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.MoveConfigFile(Tools.Enu.StructureType.ConfigSite, Tools.Common.GlobalConfiguration.LocalRootPath, WebSite.Connection.BrilavikConnection.ActionDirection.FromWorkConnection) Then
               OError.ShowUserError("01 5 3 01", "", "", "")
               Throw New OException.FatalProject
            End If
            Dim SiteConfig As Config.SiteConfig = SiteConfConn.Open
            If SiteConfig Is Nothing Then
               OError.ShowUserError("01 5 4 05", "", "", "")
               Throw New OException.FatalProject
            Else
               ' The dictionary is keyed by login. LoadGridUser indexes it with each ordinary
               ' user's login, so every such login must have an entry or the lookup throws
               ' KeyNotFoundException.
               _ListAllUsersRight = SiteConfig.ListUsersRights
            End If
         End If
         Return _ListAllUsersRight
      End Get
   End Property
#End Region

#Region "Methodes publiques"

   ''' <summary>
   ''' Builds the rows and binds the table to the grid columns by field name. It returns at once
   ''' when the table already has columns, so rows are built only once per control instance.
   ''' </summary>
   Friend Sub LoadGridUser(Optional WithInitialize As Boolean = True)
      If _TableUsers.Columns.Count > 0 Then
         Exit Sub
      End If
      If WithInitialize Then
         ' Type names are looked up ignoring case, which is how "System.object" resolves to
         ' System.Object.
         _TableUsers.Columns.Add(New DataColumn("Select", Type.GetType("System.Boolean", False, True)))
         _TableUsers.Columns.Add(New DataColumn("UserGroup", Type.GetType("System.object", False, True)))
         _TableUsers.Columns.Add(New DataColumn("ID", Type.GetType("System.Int32", False, True)))
         _TableUsers.Columns.Add(New DataColumn("Login", Type.GetType("System.String", False, True)))
         _TableUsers.Columns.Add(New DataColumn("PassWord", Type.GetType("System.String", False, True)))
         _TableUsers.Columns.Add(New DataColumn("Email", Type.GetType("System.String", False, True)))
         _TableUsers.Columns.Add(New DataColumn("Question", Type.GetType("System.String", False, True)))
         _TableUsers.Columns.Add(New DataColumn("Answer", Type.GetType("System.String", False, True)))
         _TableUsers.Columns.Add(New DataColumn("Edit", Type.GetType("System.Byte[]", False, True)))
         _TableUsers.Columns.Add(New DataColumn("Delete", Type.GetType("System.Byte[]", False, True)))
         _TableUsers.Columns.Add(New DataColumn("Rights", Type.GetType("System.object", False, True)))
      End If
      Dim DrUser As DataRow
      ' Each icon is converted to a byte array once, and the same arrays are shared by all rows;
      ' the Edit and Delete columns hold images, not text.
      Dim AdminColEdit() As Byte = Tools.Picture.ImageToByteArray(IconCollection.Images(2))
      Dim UserColEdit() As Byte = Tools.Picture.ImageToByteArray(IconCollection.Images(1))
      Dim UserColDelete() As Byte = Tools.Picture.ImageToByteArray(IconCollection.Images(0))
      ' IDs count from 0 in insertion order. With an admin session, the admin row gets 0 and the
      ' listed users get 1, 2 and so on; without one, the first user gets 0.
      Dim IndexLigneTable As Integer = 0
      ' The admin row exists only when the session is admin, and it gets a fresh empty UserRights
      ' instead of an entry from the site rights.
      If Tools.Common.GlobalConfiguration.IamADMIN Then
         Dim User As Users.User = CurrentUserConfig.AdminUser
         DrUser = _TableUsers.NewRow
         DrUser("Select") = False
         DrUser("ID") = IndexLigneTable
         DrUser("Login") = User.Login
         DrUser("PassWord") = User.Password
         DrUser("Email") = User.Email
         DrUser("Question") = User.RemenberPasswordQuestion
         DrUser("Answer") = User.RemenberPasswordAnswer
         DrUser("Edit") = AdminColEdit
         DrUser("Delete") = UserColEdit
         DrUser("Rights") = New WebSite.Users.UserRights
         DrUser("UserGroup") = My.Resources.Text.Control._0037
         _TableUsers.Rows.Add(DrUser)
         IndexLigneTable += 1
      End If
      ' Each ordinary user's rights come from ListAllUsersRight by login, which may trigger the
      ' site configuration load on first use.
      For Each User As Users.User In CurrentUserConfig.ListUser
         DrUser = _TableUsers.NewRow
         DrUser("Select") = False
         DrUser("ID") = IndexLigneTable
         DrUser("Login") = User.Login
         DrUser("PassWord") = User.Password
         DrUser("Email") = User.Email
         DrUser("Question") = User.RemenberPasswordQuestion
         DrUser("Answer") = User.RemenberPasswordAnswer
         DrUser("Edit") = AdminColEdit
         DrUser("Delete") = UserColDelete
         DrUser("Rights") = ListAllUsersRight(User.Login)
         DrUser("UserGroup") = My.Resources.Text.Control._0038
         _TableUsers.Rows.Add(DrUser)
         IndexLigneTable += 1
      Next
      'liaison du DT aux colonnes du DGV
      Me.GridColumnUserSelect.FieldName = "Select"
      Me.GridColumnUserLogin.FieldName = "Login"
      Me.GridColumnUserPassWord.FieldName = "PassWord"
      Me.GridColumnUserEmail.FieldName = "Email"
      Me.GridColumnUserQuestion.FieldName = "Question"
      Me.GridColumnUserAnswer.FieldName = "Answer"
      Me.GridColumnUserEdit.FieldName = "Edit"
      Me.GridColumnUserDelete.FieldName = "Delete"
      Me.GridColumnUserGroup.FieldName = "UserGroup"
      ' The table is bound only after all rows exist.
      Me.GridUsers.DataSource = _TableUsers
      Me.GridViewUsers.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.Click
      ' Expanding the groups makes every row visible after binding.
      Me.GridViewUsers.ExpandAllGroups()
   End Sub

   ''' <summary>
   ''' m_FrmAdmin is checked instead of FrmAdmin because the My.Forms default-instance property
   ''' creates the form when read. Without the form, _FileList keeps its previous value and a
   ''' critical message box is shown.
   ''' </summary>
   Private Sub LoadFileList()
      If My.Forms.m_FrmAdmin IsNot Nothing Then
         _FileList = My.Forms.FrmAdmin.FileList
      Else
         Modules.ModMsgBox.OEMsgBox("Attention ce control ne fonctionne que sur le frmadmin", Modules.ModMsgBox.MsgBoxType.Critique, "")
      End If
   End Sub

   ''' <summary>
   ''' Index is matched against the ID column, not the row position. The first row with that ID is
   ''' overwritten and ticked, and its Edit and Delete icons are kept. If no ID matches, no row
   ''' changes, but TabUserChange is still set.
   ''' </summary>
   Friend Sub UpdateUser(EditUser As WebSite.Users.User, Index As Integer)
      _TabUserChange = True
      For Each DrUsers As DataRow In _TableUsers.Rows
         If DrUsers("ID") = Index Then
            DrUsers("Select") = True
            DrUsers("Login") = EditUser.Login
            DrUsers("PassWord") = EditUser.Password
            DrUsers("Email") = EditUser.Email
            DrUsers("Question") = EditUser.RemenberPasswordQuestion
            DrUsers("Answer") = EditUser.RemenberPasswordAnswer
            DrUsers("Rights") = EditUser.Right
            DrUsers("UserGroup") = My.Resources.Text.Control._0038
            Exit For
         End If
      Next
   End Sub

   ''' <summary>
   ''' The new ID is the current row count: with 3 rows the new row gets ID 3. New rows start
   ''' ticked, with the ordinary-user group text.
   ''' </summary>
   Friend Sub AddUser(EditUser As WebSite.Users.User)
      _TabUserChange = True
      Dim NewLine As DataRow = _TableUsers.NewRow
      NewLine("ID") = _TableUsers.Rows.Count
      NewLine("Select") = True
      NewLine("Login") = EditUser.Login
      NewLine("PassWord") = EditUser.Password
      NewLine("Email") = EditUser.Email
      NewLine("Question") = EditUser.RemenberPasswordQuestion
      NewLine("Answer") = EditUser.RemenberPasswordAnswer
      NewLine("UserGroup") = My.Resources.Text.Control._0038
      NewLine("Edit") = Tools.Picture.ImageToByteArray(IconCollection.Images(2))
      NewLine("Delete") = Tools.Picture.ImageToByteArray(IconCollection.Images(0))
      NewLine("Rights") = EditUser.Right
      _TableUsers.Rows.Add(NewLine)
   End Sub

   ''' <summary>
   ''' Replaces CurrentUserConfig.ListUser with the users in the table before any lock is taken,
   ''' then saves. It returns the rights dictionary for the caller, or Nothing when the begin block,
   ''' the save or the end block fails.
   ''' </summary>
   Friend Function FileUserSave() As Dictionary(Of String, WebSite.Users.UserRights)
      Dim ExecOk As Boolean = True
      Dim ListRights As New Dictionary(Of String, WebSite.Users.UserRights)
      Dim ListUser As New List(Of WebSite.Users.User)
      GetAllUsersData(ListRights, ListUser)
      CurrentUserConfig.ListUser = ListUser
      ' The save happens only between BeginBlockFileConfig and EndBlockFileConfig on the user
      ' configuration structure.
      If Not Tools.Common.GlobalConfiguration.WorkingSystem.BeginBlockFileConfig(Tools.Enu.StructureType.ConfigUser, True, True) Then
         Return Nothing
      End If
      Dim CUserSave As New Config.UserConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath, CurrentUserConfig)
      If Not CUserSave.Save() Then
         OError.ShowUserError("01 5 3 02", "", "", "")
         Return Nothing
      End If
      If Not Tools.Common.GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Tools.Enu.StructureType.ConfigUser, True, True) Then
         Return Nothing
      End If
      Return ListRights
   End Function

#End Region

#Region "Methodes privees"

   ''' <summary>
   ''' index is a position in _TableUsers.Rows, which the click handler supplies as a data-source
   ''' row index. TabUserChange is set even if the user answers No to the confirmation, which has
   ''' the login formatted into it.
   ''' </summary>
   Private Sub DeleteUser(ByVal index As Integer)
      _TabUserChange = True
      Dim UserDr As DataRow = _TableUsers.Rows(index)
      If Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Question._0020, UserDr("Login")), Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.Yes Then
         _TableUsers.Rows.Remove(UserDr)
      End If
   End Sub

#End Region

#Region "Gestion des Events"

   Private Sub GridViewUsers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridViewUsers.Click
      Dim View As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
      Dim EArgs As DevExpress.Utils.DXMouseEventArgs = CType(e, DevExpress.Utils.DXMouseEventArgs)
      If EArgs.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
      ' The hit test maps mouse coordinates to a row and column. A left click on a row first
      ' starts a move drag with its handle, and a click on a cell then acts according to its
      ' column.
      Dim Hi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = View.CalcHitInfo(EArgs.X, EArgs.Y)
      If Hi.InRow Then
         _OldDragGridViewRow = Hi.RowHandle
         Me.GridUsers.DoDragDrop(Hi.RowHandle, DragDropEffects.Move)
      End If
      If Hi.InRowCell Then
         Dim ColCount As Integer = 0
         ' Row handles follow the grid's visual order, so they are converted to the row's position
         ' in _TableUsers; that position is what the dialog and DeleteUser receive.
         Dim RowDs As Integer = GridViewUsers.GetDataSourceRowIndex(Hi.RowHandle)
         Dim UserDr As DataRow = GridViewUsers.GetDataRow(rowHandle:=Hi.RowHandle)
         Dim SelUser As WebSite.Users.User
         Select Case Hi.Column.FieldName
            Case "Edit"
               ' A User is built from the row's values to prefill the edit dialog, which also gets
               ' the row position and the table itself.
               SelUser = New WebSite.Users.User(UserDr("Login"), UserDr("PassWord"), UserDr("email"), UserDr("Question"), UserDr("Answer"), UserDr("Rights"))
               LoadFileList()
               FrmNewUser.ShowDialog(SelUser, RowDs, _FileList, _TableUsers)
            Case "Delete"
               'l'utilisateur est-il admin?
               If UserDr("Login") <> "ADMIN" Then
                  ' Rows whose login is literally "ADMIN" cannot be deleted here; GetAllUsersData
                  ' uses the same literal to pick out the admin row.
                  DeleteUser(RowDs)
               End If
            Case "Select"
               ' Flips the row's tick, then refreshes the select-all button caption.
               If UserDr("Select") = True Then
                  UserDr("Select") = False
               Else
                  UserDr("Select") = True
               End If
               StateUsersSelect()
         End Select
      End If
   End Sub

   ''' <summary>
   ''' The button caption carries the toggle state. When it shows the _0039 text, every row is
   ''' ticked; otherwise every row is cleared. StateUsersSelect then resets the caption.
   ''' </summary>
   Private Sub BtnUserSelect_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnUserSelect.ItemClick
      Dim valBol As Boolean
      If BtnUserSelect.Caption = My.Resources.Text.Control._0039 Then
         valBol = True
      Else
         valBol = False
      End If
      For Each UserDr As DataRow In _TableUsers.Rows
         UserDr("Select") = valBol
      Next
      StateUsersSelect()
   End Sub

   ''' <summary>
   ''' Returns Selected only when every row is ticked, which includes an empty table because the
   ''' flag starts True. Any other mix gives UnSelected: for rows True, True, False the caption
   ''' becomes _0039, so the next button click ticks all rows.
   ''' </summary>
   Private Function StateUsersSelect() As SelectState
      Dim ValSelectGroup As Boolean = True
      Dim ValUnSelectGroup As Boolean = True
      For Each UserRow As DataRow In _TableUsers.Rows
         If UserRow("Select") = False Then
            ValSelectGroup = False
         End If
         If UserRow("Select") = True Then
            ValUnSelectGroup = False
         End If
      Next
      If ValSelectGroup Then
         'toute les lignes sont deja selectionnées
         Me.BtnUserSelect.Caption = My.Resources.Text.Control._0040
         Return SelectState.Selected
      Else
         Me.BtnUserSelect.Caption = My.Resources.Text.Control._0039
         Return SelectState.UnSelected
      End If

   End Function

   ''' <summary>
   ''' The ADMIN row updates the existing AdminUser in place, but its login is not copied. Every
   ''' other row becomes a new User with Nothing rights, and its rights go into the dictionary under
   ''' its login. A duplicate login makes Dictionary.Add throw ArgumentException.
   ''' </summary>
   Private Sub GetAllUsersData(ByRef NewListRight As Dictionary(Of String, WebSite.Users.UserRights), ByRef NewListUser As List(Of WebSite.Users.User))
      Dim NewUser As Users.User
      For Each UserDr As DataRow In _TableUsers.Rows
         If UserDr("Login") = "ADMIN" Then
            CurrentUserConfig.AdminUser.Password = UserDr("PassWord")
            CurrentUserConfig.AdminUser.Email = UserDr("Email")
            CurrentUserConfig.AdminUser.RemenberPasswordQuestion = UserDr("Question")
            CurrentUserConfig.AdminUser.RemenberPasswordAnswer = UserDr("Answer")
         Else
            NewUser = New Users.User(UserDr("Login"), UserDr("PassWord"), UserDr("Email"), UserDr("Question"), UserDr("Answer"), Nothing)
            NewListUser.Add(NewUser)
            NewListRight.Add(UserDr("Login"), UserDr("Rights"))
         End If
      Next
   End Sub

#End Region

   ''' <summary>
   ''' The dialog gets the file list and the table; the groups are expanded again afterwards so a
   ''' newly added row is visible.
   ''' </summary>
   Private Sub BtnAddUser_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnAddUser.ItemClick
      LoadFileList()
      FrmNewUser.ShowDialog(_FileList, _TableUsers)
      GridViewUsers.ExpandAllGroups()
   End Sub

   ''' <summary>
   ''' The licence dialog opens only when the admin form's SaveBeforeExportLicence returns True.
   ''' </summary>
   Private Sub BtnUserLicence_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnUserLicence.ItemClick
      If Not My.Forms.FrmAdmin.SaveBeforeExportLicence Then Exit Sub
      FrmLicence.ShowDialog(_TableUsers, Me)
   End Sub

End Class
End Namespace
