' Edits a list of HtUser entries, each a login and password, through a DevExpress grid bound to a
' DataTable that mirrors the list row for row. The caller passes the list in with SetListUser and
' then calls fillGridView; GetListUser returns that same list after edits. A mouse press on the
' grid stores the clicked row's index in ActiveID. The add, edit and delete paths, reached from
' buttons, menu items, double-click and the Delete key, change the list and the table together at
' that index.
Imports DevExpress.XtraBars
Imports DevExpress.Utils.Menu
Imports zenleTro.Forms

Namespace Controls
Friend NotInheritable Class CtlHtListUsers

#Region "Variables Globales"
    ''' <summary>
    ''' The caller's list reference is kept, so edits here change the caller's list. It must be set
    ''' before fillGridView, whose loop walks it.
    ''' </summary>
    Private Property ListUser As List(Of WebElement.HtAccess.HtUser)
    Private Property TableListUser As New DataTable("HtListUser")
    ''' <summary>
    ''' Index shared by ListUser and the TableListUser rows. It starts at 0 and becomes -1 when the
    ''' last click hit neither a row nor a column.
    ''' </summary>
    Private Property ActiveID As Integer
#End Region

#Region "Subs Globales"
    ''' <summary>
    ''' Rempli la GridView
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub fillGridView(Optional ByVal WithInitialize As Boolean = True)
        Dim NewRow As DataRow

        'D'abord la table
        If TableListUser.Columns.Count <= 0 Then
            TableListUser.Columns.Add(New DataColumn("Login", Type.GetType("System." & "String", False, True)))
            TableListUser.Columns.Add(New DataColumn("Pwd", Type.GetType("System." & "String", False, True)))
        End If
        TableListUser.Clear()

        ' Rows are added in list order, so row i holds user i, which the edit and delete paths
        ' rely on.
        For Each cUser As WebElement.HtAccess.HtUser In ListUser
            NewRow = TableListUser.NewRow
            NewRow("Login") = cUser.Login
            NewRow("Pwd") = cUser.Pwd
            TableListUser.Rows.Add(NewRow)
        Next

        'La gridView
        GridColLogin.FieldName = "Login"
        GridColPwd.FieldName = "Pwd"
        GridControlUser.DataSource = TableListUser

    End Sub


#End Region

#Region "Subs Privées"
    Private Sub AddUser()
        Dim cNewRow As DataRow
        If FrmEditUser.ShowDialog(New WebElement.HtAccess.HtUser) = DialogResult.OK Then
            Dim cNewUser As WebElement.HtAccess.HtUser = FrmEditUser.User
            ' The new user is appended to both the list and the table, keeping their indices in
            ' step.
            ListUser.Add(cNewUser)
            FrmEditUser.Dispose()

            cNewRow = TableListUser.NewRow
            cNewRow("Login") = cNewUser.Login
            cNewRow("Pwd") = cNewUser.Pwd
            TableListUser.Rows.Add(cNewRow)
            GridViewUser.RefreshData()
        End If
    End Sub

    Private Sub UpdateUser()
        If ActiveID < 0 Or ListUser.Count = 0 Then Exit Sub

        If FrmEditUser.ShowDialog(ListUser(ActiveID)) = DialogResult.OK Then
            Dim cNewIP As WebElement.HtAccess.HtUser = FrmEditUser.User
            ListUser(ActiveID) = cNewIP
            FrmEditUser.Dispose()

            ' The table row at the same index is updated in place, so the bound grid shows the new
            ' values.
            Dim cNewRow As DataRow = TableListUser.Rows(ActiveID)
            cNewRow("Login") = cNewIP.Login
            cNewRow("Pwd") = cNewIP.Pwd
        End If
    End Sub

    Private Sub DeleteUser()
        If ActiveID < 0 Or ListUser.Count = 0 Then Exit Sub
        Dim cUser As WebElement.HtAccess.HtUser = ListUser(ActiveID)
        ' The question text is a resource string with the user's login inserted; only a Yes answer
        ' removes the entry from both collections.
        If Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Control._0148, cUser.Login), Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.Yes Then
            ListUser.RemoveAt(ActiveID)
            TableListUser.Rows.RemoveAt(ActiveID)
        End If
    End Sub
#End Region



#Region "Subs Accessibles"
    Friend Sub SetListUser(ByVal PList As List(Of WebElement.HtAccess.HtUser))
        ListUser = PList
    End Sub

    Friend Function GetListUser() As List(Of WebElement.HtAccess.HtUser)
        Return ListUser
    End Function
#End Region

#Region "Evènements"
    Private Sub GridViewUser_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridViewUser.MouseDown
        'On Click, récupère le row cliqué
        Dim cSender As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim hi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
        hi = cSender.CalcHitInfo(e.Location)
        If hi.InColumn = False And hi.InRow = False Then
            ActiveID = -1
        Else
            ' Maps the grid's row handle to the DataTable index, so a sorted or filtered view
            ' still points at the matching list entry.
            ActiveID = GridViewUser.GetDataSourceRowIndex(hi.RowHandle)
        End If
    End Sub

    Private Sub BtnAdd_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnAdd.ItemClick
        AddUser()
    End Sub

    Private Sub BtnDelete_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnDelete.ItemClick
        DeleteUser()
    End Sub

    Private Sub BtnUpdate_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnUpdate.ItemClick
        UpdateUser()
    End Sub

    Private Sub GridControlUser_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridControlUser.KeyDown
        ' The Delete key takes the same confirmation path as the delete button and menu item.
        If e.KeyCode = Keys.Delete Then
            DeleteUser()
        End If
    End Sub

    Private Sub GridViewUser_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridViewUser.DoubleClick
        UpdateUser()
    End Sub

    Private Sub ToolStripMenuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuAdd.Click
        AddUser()
    End Sub

    Private Sub ToolStripMenuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuDelete.Click
        DeleteUser()
    End Sub

    Private Sub ToolStripMenuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuEdit.Click
        UpdateUser()
    End Sub
#End Region


End Class
End Namespace
