' Keeps a list of IP strings and a one-column DataTable bound to a DevExpress grid in step. The
' user adds, edits and deletes entries through bar buttons, context menu items, double-click and
' the Delete key. fillGridView copies ListIP into the table once, and after that each change is
' made to the list and the table at the same index. The row under the last mouse press is
' remembered in ActiveID, which the edit and delete paths use to pick the entry.
Imports DevExpress.XtraBars
Imports ZenleTro.Modules
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports zenleTro.Forms

Namespace Controls
Friend NotInheritable Class CtlHtListIP

    Private _ListIp As List(Of String)

    ''' <summary>
    ''' Created empty on first read, so callers can add to it before assigning one.
    ''' </summary>
    Friend Property ListIP() As List(Of String)
        Get
            If _ListIp Is Nothing Then
                _ListIp = New List(Of String)
            End If
            Return _ListIp
        End Get
        Set(ByVal value As List(Of String))
            _ListIp = value
        End Set
    End Property

    Private Property TableListIP As New DataTable("HtListIP")

    ''' <summary>
    ''' Index into both ListIP and the table's rows; -1 when the last press hit neither a row nor a
    ''' column.
    ''' </summary>
    Private Property ActiveID As Integer

Friend Sub fillGridView(Optional ByVal WithInitialize As Boolean = True)

        ' Once the column exists the method returns at once, so only the first call loads ListIP
        ' into the grid.
        If TableListIP.Columns.Count > 0 Then Exit Sub
        If WithInitialize Then
            TableListIP.Columns.Add(New DataColumn("IP", Type.GetType("System.String", False, True)))

        End If
        TableListIP.Clear()
        Dim dataRow As DataRow
        For Each item As String In ListIP
            dataRow = TableListIP.NewRow
            dataRow("IP") = item
            TableListIP.Rows.Add(dataRow)
        Next
        GridColIP.FieldName = "IP"
        GridControlListIP.DataSource = TableListIP
    End Sub

#Region "Commandos Listables"
#Region "add"
    Private Sub AddIP()

        ' An empty string opens the dialog for a new entry; the list and table change only when it
        ' returns OK.
        Dim result As DialogResult = FrmEditIP.ShowDialog("")
        If result = DialogResult.OK Then
            Dim nIP As String = FrmEditIP.IP
            ListIP.Add(nIP)
            FrmEditIP.Dispose()

            Dim DtRow As DataRow = TableListIP.NewRow
            DtRow("IP") = nIP
            TableListIP.Rows.Add(DtRow)

            GridViewListIP.RefreshData()
        End If

    End Sub
#End Region
#Region "update"
    Private Sub UpdateIP()
        ' Accepts only 0 <= ActiveID < ListIP.Count, for example 0 to 2 for three entries.
        If ActiveID < 0 Or ListIP.Count = 0 Or ActiveID >= ListIP.Count Then Exit Sub

        Dim result As DialogResult = FrmEditIP.ShowDialog(ListIP(ActiveID))

        If result = DialogResult.OK Then
            Dim nIP As String = FrmEditIP.IP
            ListIP(ActiveID) = nIP
            FrmEditIP.Dispose()


            ' Table rows were added in list order, so the same index names the same entry.
            Dim DtRow As DataRow = TableListIP.Rows(ActiveID)
            DtRow("IP") = nIP
        End If


    End Sub
#End Region
#Region "delete"
    Private Sub DeleteIP()
        If ActiveID < 0 Or ListIP.Count = 0 Or ActiveID >= ListIP.Count Then Exit Sub
        Dim nIP As String = ListIP(ActiveID)
        If OEMsgBox(String.Format(My.Resources.Text.Control._0149, nIP), ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.Yes Then

            ' Both removals use one index, so later rows shift down together in the list and the
            ' table.
            ListIP.RemoveAt(ActiveID)
            TableListIP.Rows.RemoveAt(ActiveID)
        End If
    End Sub
#End Region
#End Region

#Region "EreignisseGridView"
    Private Sub GridViewListIP_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles GridViewListIP.MouseDown
        Dim gridView As GridView = DirectCast(sender, GridView)

        Dim hitInfo As GridHitInfo = gridView.CalcHitInfo(e.Location)
        If Not hitInfo.InColumn And Not hitInfo.InRow Then
            ActiveID = -1
            Exit Sub
        End If

        ' Maps the visible row handle to the data source index, so the index still matches ListIP
        ' after the grid is sorted.
        ActiveID = Me.GridViewListIP.GetDataSourceRowIndex(hitInfo.RowHandle)
    End Sub

#End Region


#Region "Ereignisse"

    Private Sub BtnAdd_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles _
        BtnAdd.ItemClick
        AddIP()
    End Sub

    Private Sub GridViewListIP_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles _
            GridViewListIP.DoubleClick
        UpdateIP()
    End Sub

    Private Sub BtnEdit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles _
        BtnEdit.ItemClick
        UpdateIP()
    End Sub


    Private Sub BtnDelete_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles _
        BtnDelete.ItemClick

        DeleteIP()
    End Sub


    Private Sub GridControlListIP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridControlListIP.KeyDown
        If e.KeyCode = Keys.Delete Then DeleteIP()

    End Sub

#End Region

    Private Sub ToolStripMenuItemAdd_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemAdd.Click

        ' The add item acts only after a press landed on a row or column.
        If ActiveID < 0 Then Exit Sub
        AddIP()
    End Sub

    Private Sub ToolStripMenuItemDelete_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemDelete.Click
        If ActiveID < 0 Then Exit Sub
        DeleteIP()
    End Sub

    Private Sub ToolStripMenuItemEdit_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemEdit.Click
        UpdateIP()

    End Sub
End Class
End Namespace
