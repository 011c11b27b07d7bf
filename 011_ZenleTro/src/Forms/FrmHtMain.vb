' Lets the user list, add, edit and delete HtAccess commands in a grid, then save them to the
' global configuration or drop the changes. ShowDialog takes the result of Serialization.Clone on
' the global HtAccess as its working set and binds a DataTable built from it to the grid. A mouse
' click records two selection keys: ActiveID, the table row index, and ActiveCdeID, the command
' ID. Update and delete look up the command by ID but change the table by index, so both keys must
' point to the same command. Each edit sets Modified, which decides whether closing asks to save.
Imports zenleTro.WebSite
Imports zenleTro.WebElement
Imports zenleTro.Tools


Namespace Forms
Friend NotInheritable Class FrmHtMain

#Region "Properties"
    Friend Property HtAccess As WebElement.HtAccess.HtAccess
    ''' <summary>
    ''' Each row holds Title, Description (the command's ToString text) and HtID, which links the
    ''' row back to its command in HtAccess.ListHtCde.
    ''' </summary>
    Private Property TableHtCde As DataTable = New DataTable("HtCde")
    ''' <summary>
    ''' Index into TableHtCde.Rows, or -1 after a click on an empty area. It starts at 0, so before
    ''' any click the first row counts as selected.
    ''' </summary>
    Private Property ActiveID As Integer
    ''' <summary>
    ''' Key passed to FindHtCde and DeleteCommandByID. It is Nothing after an empty-area click and
    ''' "-1" when the clicked handle has no data-source row.
    ''' </summary>
    Friend Property ActiveCdeID As String
    Private Property Modified As Boolean
#End Region

#Region "Methods"
    Overloads Sub ShowDialog()
        ' The global configuration is only assigned again in Save.
        HtAccess = Serialization.Clone(Tools.Common.GlobalConfiguration.HtAccess)
        fillGridView()

        _Modified = False

        If GridViewHtCde IsNot Nothing Then
            ' Pairs with ActiveID's default of 0, so the first row can be updated or deleted
            ' without a click.
            If GridViewHtCde.GetDataRow(0) IsNot Nothing Then ActiveCdeID = GridViewHtCde.GetDataRow(0)("HtID")
        End If


        MyBase.ShowDialog()
    End Sub

    Private Sub fillGridView(Optional ByVal withInitialize As Boolean = True)
        ' Once the table has columns the method returns at once, so rows are built only on the
        ' first call for this instance.
        If TableHtCde.Columns.Count > 0 Then Exit Sub
        If withInitialize Then
            TableHtCde.Columns.Add(New DataColumn("Title", Type.GetType("System.String", False, True)))
            TableHtCde.Columns.Add(New DataColumn("Description", Type.GetType("System.String", False, True)))
            TableHtCde.Columns.Add(New DataColumn("HtID", Type.GetType("System.String", False, True)))
        End If

        TableHtCde.Clear()
        ' Commands flagged Delete are skipped, so table positions count only the commands that are
        ' not flagged.
        For Each HtCde As WebElement.HtAccess.HtCommand In HtAccess.ListHtCde
            If Not HtCde.Delete = True Then
                Dim RowCde As DataRow = TableHtCde.NewRow()
                RowCde("Title") = HtCde.Title
                RowCde("Description") = HtCde.ToString()
                RowCde("HtID") = HtCde.ID
                TableHtCde.Rows.Add(RowCde)
            End If
        Next

        GridColumnDescription.FieldName = "Description"
        GridColumnTitle.FieldName = "Title"
        GridColumnHtID.FieldName = "HtID"

        GridControlHtCde.DataSource = TableHtCde
    End Sub

    Private Sub AddCde()
        If FrmHtAdd.ShowDialog() = DialogResult.OK Then
            Dim HtCde As WebElement.HtAccess.HtCommand = FrmHtAdd.HtCde
            FrmHtAdd.Dispose()
            ' When the add fails, no row is added and Modified keeps its value.
            If HtAccess.AddHtCommand(HtCde) = False Then
                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Control._0157, Modules.ModMsgBox.MsgBoxType.Err, "")
                Return
            End If

            Dim RowCde As DataRow = TableHtCde.NewRow()
            RowCde("Title") = HtCde.Title
            RowCde("Description") = HtCde.ToString()
            RowCde("HtID") = HtCde.ID
            TableHtCde.Rows.Add(RowCde)
            GridViewHtCde.RefreshData()
            Modified = True
        End If
    End Sub

    Private Sub UpdateCde()
        ' A negative index, as after an empty-area click, leaves everything unchanged.
        Dim Index As Integer = HtAccess.FindHtCde(ActiveCdeID)
        If Index >= 0 Then
            Dim changeHtCde As WebElement.HtAccess.HtCommand = HtAccess.ListHtCde(Index)

            ' Each command type opens its own editor. A type outside these four cases opens none,
            ' but its row is still rewritten below.
            Select Case changeHtCde.Type
                Case WebElement.HtAccess.EnuType.ErrorDocument
                    If FrmHtErrorDoc.ShowDialog(changeHtCde) = DialogResult.OK Then
                        HtAccess.ListHtCde(Index) = FrmHtErrorDoc.HtCde
                    End If
                    FrmHtErrorDoc.Dispose()
                Case WebElement.HtAccess.EnuType.Redirect
                    If FrmHtRedirect.ShowDialog(changeHtCde) = DialogResult.OK Then
                        HtAccess.ListHtCde(Index) = FrmHtRedirect.HtCde
                    End If
                    FrmHtRedirect.Dispose()
                Case WebElement.HtAccess.EnuType.FreeScript
                    If FrmHtFreeScript.ShowDialog(changeHtCde) = DialogResult.OK Then
                        HtAccess.ListHtCde(Index) = FrmHtFreeScript.HtCde
                    End If
                    FrmHtFreeScript.Dispose()
                Case WebElement.HtAccess.EnuType.Security
                    ' This editor also takes the shared password list, and its returned list
                    ' replaces HtAccess.ListHtPasswrd only on OK.
                    If FrmHtPwdProtect.ShowDialog(changeHtCde, HtAccess.ListHtPasswrd, False) = DialogResult.OK Then
                        HtAccess.ListHtCde(Index) = FrmHtPwdProtect.HtCde
                        HtAccess.ListHtPasswrd = FrmHtPwdProtect.ListHtHtPasswd
                    End If
                    FrmHtPwdProtect.Dispose()
            End Select

            ' The row is rewritten from the rule now stored at Index, the editor's copy after OK.
            ' This happens, and Modified is set, whatever the dialog returned.
            changeHtCde = HtAccess.ListHtCde(Index)
            Dim RowCde As DataRow = TableHtCde.Rows(ActiveID)
            RowCde("Title") = changeHtCde.Title
            RowCde("Description") = changeHtCde.ToString()
            RowCde("HtID") = changeHtCde.ID

            Modified = True

        End If


    End Sub

    Private Sub DeleteCde()
        ' The row is removed only when HtAccess reports a deletion, but Modified is set either
        ' way.
        If HtAccess.DeleteCommandByID(ActiveCdeID) Then TableHtCde.Rows.RemoveAt(ActiveID)
        Modified = True
    End Sub
#End Region

#Region "Events"
    Private Sub BtnAdd_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnAdd.ItemClick
        AddCde()
    End Sub

    Private Sub GridViewHtCde_DoubleClick(sender As Object, e As EventArgs) Handles GridViewHtCde.DoubleClick
        UpdateCde()
    End Sub

    Private Sub GridViewHtCde_MouseDown(sender As Object, e As MouseEventArgs) Handles GridViewHtCde.MouseDown
        Dim info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)

        info = view.CalcHitInfo(e.Location)
        If info.InColumn = False And info.InRow = False Then
            ActiveID = -1
            ActiveCdeID = Nothing
        Else
            ' Turns the grid handle into a data-source index. A handle with no data row, such as a
            ' group row, gives a negative value.
            ActiveID = GridViewHtCde.GetDataSourceRowIndex(info.RowHandle)
            If ActiveID < 0 Then
                ActiveCdeID = -1
                Exit Sub
            End If

            ActiveCdeID = GridViewHtCde.GetDataRow(info.RowHandle)("HtID")
        End If
    End Sub

#End Region

#Region "Buttons"
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        ' Closes without saving, so edits to the working set are dropped.
        Dispose()
    End Sub

    Private Sub Save()
        Tools.Common.GlobalConfiguration.HtAccess = Serialization.Clone(HtAccess)
        ' If writing fails, the form stays open, although the global configuration has already
        ' been replaced.
        If UIAction.Various.SaveHtAccess() Then Dispose()
    End Sub

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        Save()
    End Sub

    Private Sub FrmHtMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close started by the user is checked. Closes for any other reason go ahead
        ' without a prompt.
        If e.CloseReason = CloseReason.UserClosing Then
            If Modified = False Then
                Dispose()
                Exit Sub
            End If

            ' Yes saves and then disposes, No disposes without saving, and Cancel keeps the form
            ' open.
            Select Case Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0129, Modules.ModMsgBox.MsgBoxType.Question_YesNoCancel, "")
                Case Modules.ModMsgBox.MsgBoxReturn.Cancel
                    e.Cancel = True
                    Exit Sub
                Case Modules.ModMsgBox.MsgBoxReturn.Yes
                    Save()
            End Select

            Dispose()
        End If

    End Sub

#End Region

    Private Sub BtnProperties_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnProperties.ItemClick
        UpdateCde()
    End Sub

    Private Sub BtnDelete_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnDelete.ItemClick
        DeleteCde()
    End Sub

    Private Sub GridControlHtCde_KeyDown(sender As Object, e As KeyEventArgs) Handles GridControlHtCde.KeyDown
        If e.KeyCode = Keys.Delete Then DeleteCde()
    End Sub

    Private Sub AjouterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AjouterToolStripMenuItemAdd.Click
        ' Context-menu actions require a row under the last click, while the toolbar buttons act
        ' on whatever ActiveID holds.
        If ActiveID >= 0 Then AddCde()
    End Sub

    Private Sub SupprimerToolStripMenuItemDelete_Click(sender As Object, e As EventArgs) Handles SupprimerToolStripMenuItemDelete.Click
        If ActiveID >= 0 Then DeleteCde()
    End Sub

    Private Sub PropriétésToolStripMenuItemUpdate_Click(sender As Object, e As EventArgs) Handles PropriétésToolStripMenuItemUpdate.Click
        If ActiveID >= 0 Then UpdateCde()
    End Sub
End Class
End Namespace
