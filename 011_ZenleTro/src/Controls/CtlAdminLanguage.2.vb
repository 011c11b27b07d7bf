' Lets an administrator edit the site's language list in a grid bound to a private DataTable, then
' writes that list back to the global configuration. LoadGridLanguage builds and fills the table
' from the configured languages, and AddLanguage, the cell-click handlers and drag and drop change
' its rows. Every edit sets TabLanguageChange. SaveTabLanguage turns the rows back into Language
' objects, cleans pages of languages that are no longer active, and stores the new list. During a
' drag, the source row handle and the target row are kept in fields, and the Paint handler draws a
' drop marker from them.
Imports ZenleTro.Tools

Namespace Controls
Friend NotInheritable Class CtlAdminLanguage
    ''' <summary>
    ''' Backs the grid. Its columns exist only after LoadGridLanguage has run with WithInitialize
    ''' True, and every method here indexes it by those column names.
    ''' </summary>
    Private _TableLanguage As New DataTable("Language")
    ''' <summary>
    ''' Set by every edit path and cleared only at the end of SaveTabLanguage.
    ''' </summary>
    Friend Property TabLanguageChange As Boolean = False

    ''' <summary>
    ''' Row handle captured on mouse down; DragOver compares against it and DragDrop moves it.
    ''' </summary>
    Private _OldDragGridViewRow As Integer
    ''' <summary>
    ''' A value of -1 means no drop marker; any value from 0 to DataRowCount is a row the marker is
    ''' drawn against.
    ''' </summary>
    Private _TargetDragGridViewRow As Integer = -1

    Private Property TargetDragGridViewRow As Integer
        Get
            Return _TargetDragGridViewRow
        End Get
        Set(value As Integer)
            _TargetDragGridViewRow = value
            ' Forces a repaint so GridLanguage_Paint moves or removes the drop marker whenever the
            ' target changes.
            GridLanguage.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Save tab language
    ''' </summary>
    Friend Sub SaveTabLanguage()
        Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0119)
        Dim ListLanguage As New ArrayList
        ' The first pass collects only the first row flagged Default, so the default language
        ' always comes first in the list. The second pass then appends every other row in grid
        ' order.
        Dim DefaultLanguage = GetListLanguages(ListLanguage, True)
        GetListLanguages(ListLanguage, False)

        ' The default row's Code may hold "DEFAULT" rather than its real code, because the
        ' mouse-down handler rewrites it that way, and that value is what gets compared below.
        Dim ListActiveLanguage As New List(Of String)
        For Each ItemLanguage As WebSite.Config.Language In ListLanguage
            If ItemLanguage.Active Then
                ListActiveLanguage.Add(ItemLanguage.Code)
            End If
        Next

        ' Codes that are active in the current configuration but not active, or no longer present,
        ' in the grid. Example: config active fr, en, de and grid active fr, en gives de.
        Dim ListDeletedLanguage As New List(Of String)
        For Each ItemLanguage As WebSite.Config.Language In Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage
            If (Not ListActiveLanguage.Contains(ItemLanguage.Code)) Then
                ' Delete
                ListDeletedLanguage.Add(ItemLanguage.Code)
            End If
        Next

        ' delete DB
        Common.GlobalConfiguration.WorkingSystem.HtmClean(ListDeletedLanguage)


        ' Replaces the whole configured list, so grid order becomes language order.
        Common.GlobalConfiguration.ListLanguage.ListLanguage = ListLanguage

        ' Reloade ribbon page language
        Forms.Main.RibbonCore.RPPage.PMLanguage.Reload(FrmMain.BBIPageManagementLanguage)

        ' reinitialise
        _TabLanguageChange = False
    End Sub

    ''' <summary>
    ''' Ajoute une langue
    ''' </summary>
    Friend Sub AddLanguage(ByVal Name As String, ByVal Code As String, ByVal Flag As Image, ByVal Flag32 As Image)
        Dim NewItem As DataRow = _TableLanguage.NewRow
        NewItem("Flag") = Picture.ImageToByteArray(Flag)
        NewItem("Flag32") = Picture.ImageToByteArray(Flag32)
        NewItem("Name") = Name
        NewItem("Code") = Code
        ' A new language starts with TrueCode equal to Code; they diverge only when the row is
        ' made the default.
        NewItem("TrueCode") = Code
        NewItem("Active") = True
        NewItem("Default") = False
        ' Icon 0 marks a non-default row and icon 1 marks the default, matching LoadGridLanguage.
        NewItem("Delete") = Picture.ImageToByteArray(IconCollection.Images(0))
        NewItem("Dir") = "ltr"
        _TableLanguage.Rows.Add(NewItem)
    End Sub

    ''' <summary>
    ''' Annulation des langues
    ''' </summary>
    Friend Sub Cancel()
        ' Clear removes the rows but keeps the column definitions, and the False argument stops
        ' LoadGridLanguage from adding those columns again.
        _TableLanguage.Clear()
        LoadGridLanguage(False)
    End Sub

    ''' <summary>
    ''' Load Grid Language
    ''' </summary>
    Friend Sub LoadGridLanguage(Optional WithInitialize As Boolean = True)
        ' Once the table has columns, the method returns at once, so repeated calls add no
        ' duplicate columns or rows.
        If _TableLanguage.Columns.Count > 0 Then
            Exit Sub
        End If

        ' The columns are typed so the grid can show byte arrays as images and booleans as check
        ' boxes.
        If WithInitialize Then
            ' Add column
            '--------------------------------------
            _TableLanguage.Columns.Add(New DataColumn("Flag", Type.GetType("System.Byte[]", False, True)))
            _TableLanguage.Columns.Add(New DataColumn("Flag32", Type.GetType("System.Byte[]", False, True)))
            _TableLanguage.Columns.Add(New DataColumn("Name", Type.GetType("System.String", False, True)))
            _TableLanguage.Columns.Add(New DataColumn("Code", Type.GetType("System.String", False, True)))
            _TableLanguage.Columns.Add(New DataColumn("TrueCode", Type.GetType("System.String", False, True)))
            _TableLanguage.Columns.Add(New DataColumn("Active", Type.GetType("System.Boolean", False, True)))
            _TableLanguage.Columns.Add(New DataColumn("Default", Type.GetType("System.Boolean", False, True)))
            _TableLanguage.Columns.Add(New DataColumn("Delete", Type.GetType("System.Byte[]", False, True)))
            _TableLanguage.Columns.Add(New DataColumn("Dir", Type.GetType("System.String", False, True)))
        End If

        ' Add data
        '--------------------------------------
        Dim NewItem As DataRow
        ' One row per configured language, in configuration order, which is also the order
        ' SaveTabLanguage writes back.
        For Each ItemLanguage As WebSite.Config.Language In Common.GlobalConfiguration.ListLanguage.ListLanguage
            ' New row 
            NewItem = _TableLanguage.NewRow
            Dim bmp As Image
            If ItemLanguage.DefaultLanguage Then
                bmp = IconCollection.Images(1)
            Else
                bmp = IconCollection.Images(0)
            End If

            ' Update
            NewItem("Flag") = Picture.ImageToByteArray(ItemLanguage.FlagImageSrc)
            ' A language without a 32-pixel flag leaves the Flag32 cell empty.
            If ItemLanguage.FlagImageSrc32 IsNot Nothing Then
                NewItem("Flag32") = Picture.ImageToByteArray(ItemLanguage.FlagImageSrc32)
            End If
            NewItem("Name") = ItemLanguage.Name
            NewItem("Code") = ItemLanguage.Code
            NewItem("TrueCode") = ItemLanguage.TrueCode
            NewItem("Active") = ItemLanguage.Active
            NewItem("Default") = ItemLanguage.DefaultLanguage
            NewItem("Delete") = Picture.ImageToByteArray(bmp)
            ' The direction enum is stored as text and handed back as text when the Language is
            ' rebuilt.
            NewItem("Dir") = ItemLanguage.Dir.ToString

            ' Add new row
            _TableLanguage.Rows.Add(NewItem)
        Next

        ' Affect field - Column
        '--------------------------------------
        GridColFlag.FieldName = "Flag"
        GridColFlag32.FieldName = "Flag32"
        GridColName.FieldName = "Name"
        GridColCode.FieldName = "Code"
        GridColTrueCode.FieldName = "TrueCode"
        GridColActive.FieldName = "Active"
        GridColDefault.FieldName = "Default"
        GridColDelete.FieldName = "Delete"
        GridColDir.FieldName = "Dir"

        ' Binding after the fill means the grid shows the table as it stands now.
        GridLanguage.DataSource = _TableLanguage
        GridLanguage.AllowDrop = True
        ' Opens a cell editor on the first click in a focused cell, which the check box columns
        ' rely on.
        GridViewLanguage.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDownFocused
    End Sub

    ''' <summary>
    ''' Get list language
    ''' </summary>
    Private Function GetListLanguages(ByRef ListLanguage As ArrayList, ByVal IsDefaultLanguage As Boolean) As String
        Dim DefaultCode As String = String.Empty

        For Each Row In _TableLanguage.Rows
            ' Late-bound comparison of the row's boolean against the requested kind of row.
            If Row.item("Default") = IsDefaultLanguage Then
                ' For the non-default pass, this ends holding the code of the last matching row,
                ' and that is what is returned.
                DefaultCode = Row.item("Code")

                Dim Flag As Image
                Dim Flag32 As Image = My.Resources.Image.Flag32.ResourceManager.GetObject("flag_none")
                If Row.item("Flag") IsNot Nothing Then
                    Flag = Picture.ByteArrayToImage(Row.item("Flag"))
                    Flag32 = Picture.ByteArrayToImage(Row.item("Flag32"))
                Else
                    Flag = My.Resources.Image.Flag.ResourceManager.GetObject("flag_none")
                    Flag32 = My.Resources.Image.Flag32.ResourceManager.GetObject("flag_none")
                End If
                ' Rebuilds a Language from the row in the constructor's argument order: name,
                ' code, true code, flags, active, default, direction.
                ListLanguage.Add(New WebSite.Config.Language(Row.item("Name"), Row.item("Code"), Row.item("TrueCode"), Flag, Flag32, Row.item("Active"), Row.item("Default"), Row.item("Dir")))

                If IsDefaultLanguage Then
                    Exit For
                End If
            End If
        Next
        Return DefaultCode
    End Function

    ''' <summary>
    ''' Add new language
    ''' </summary>
    Private Sub BtnAddLanguage_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnAddLanguage.ItemClick
        FrmNewLanguage.ShowDialog(Me)
        ' The table is marked changed however the dialog was closed.
        _TabLanguageChange = True
    End Sub

    ''' <summary>
    ''' Delete language 
    ''' </summary>
    Private Sub DeleteLanguage(ByVal index As Integer)
        Dim Row As DataRow = _TableLanguage.Rows(index)
        ' The default language can never be deleted, and it is skipped without asking.
        If Row("Default") = True Then
            Exit Sub
        End If

        If Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Question._0011, Row("Name")), Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.Yes Then
            ' The row leaves the table only after a Yes answer.
            _TableLanguage.Rows.Remove(Row)
        End If
    End Sub

    ''' <summary>
    ''' Cell value changed
    ''' </summary>
    Private Sub GridViewLanguage_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridViewLanguage.CellValueChanged
        _TabLanguageChange = True
    End Sub

    Private Sub CtlAdminLanguage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    '--------------------------------------------------
    ' Drag and drop
    '--------------------------------------------------
    Private Sub GridViewLanguage_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GridViewLanguage.MouseDown
        ' Only the left button starts a drag or toggles a cell.
        If e.Button <> System.Windows.Forms.MouseButtons.Left Then Exit Sub

        Dim TempGrid As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim Info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = TempGrid.CalcHitInfo(e.Location)

        If Info.InRow And e.Button = Windows.Forms.MouseButtons.Left Then
            _OldDragGridViewRow = Info.RowHandle
            ' DoDragDrop does not return until the drag ends, so the cell handling below runs only
            ' after any drop.
            Me.GridLanguage.DoDragDrop(Info.RowHandle, Windows.Forms.DragDropEffects.Move)
        End If

        If Info.InRowCell Then
            Dim i As Integer = 0
            ' Converts the grid handle into a position in _TableLanguage.Rows, which the loop
            ' counter i is matched against.
            Dim index As Integer = GridViewLanguage.GetDataSourceRowIndex(Info.RowHandle)

            Select Case Info.Column.FieldName
                Case "Default"
                    ' Flagged as changed even when the user answers No below.
                    _TabLanguageChange = True
                    ' Set true
                    If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0091, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.No Then
                        Exit Sub
                    End If
                    ' Exactly one row ends up default. Example: en is default with Code DEFAULT
                    ' and TrueCode en, and a click on fr's Default cell gives en Code en with the
                    ' normal icon, and fr Code DEFAULT, active, with the default icon.
                    For Each Item In _TableLanguage.Rows
                        If i <> index Then
                            '  Set false
                            Item.item("Default") = False
                            Item.Item("Delete") = Picture.ImageToByteArray(IconCollection.Images(0))
                            Item.item("Code") = Item.item("TrueCode")
                        Else
                            Item.Item("Delete") = Picture.ImageToByteArray(IconCollection.Images(1))
                            Item.item("Active") = True
                            Item.item("Default") = True
                            Item.item("Code") = "DEFAULT"
                        End If
                        i += 1
                    Next

                ' Toggles Active for the clicked row, but a default row may not be deactivated and
                ' shows an error.
                Case "Active"
                    _TabLanguageChange = True
                    For Each Item In _TableLanguage.Rows
                        If i = index Then
                            ' Change state
                            If Item.item("Active") Then
                                ' Default language
                                If Item.item("Default") Then
                                    Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0025, Modules.ModMsgBox.MsgBoxType.Err, "")
                                    Exit Sub
                                End If
                                Item.item("Active") = False
                            Else
                                Item.item("Active") = True
                            End If
                            Exit For
                        End If
                        i += 1
                    Next

                Case "Delete"
                    _TabLanguageChange = True
                    ' The default-row and confirmation checks are left to DeleteLanguage.
                    DeleteLanguage(index)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Move data row
    ''' </summary>
    Private Sub MoveDataTableRow(ByVal DataTableToChange As DataTable, ByVal currentRowHandle As Integer, ByVal rowHandleToMoveTo As Integer)
        ' A DataRow cannot be inserted twice, so its values are copied into a fresh row, inserted
        ' at the target, and the original is removed.
        Dim CurrentRow As DataRow = DataTableToChange.Rows(currentRowHandle)
        Dim NewRow As DataRow = DataTableToChange.NewRow()
        For i As Integer = 0 To CurrentRow.ItemArray.Length - 1
            NewRow(i) = CurrentRow(i)
        Next

        ' BeginLoadData suspends notifications, index maintenance and constraints while the row is
        ' swapped.
        _TableLanguage.BeginLoadData()
        ' Inserting before removing shifts positions. For rows A, B, C, moving 0 to 2 gives B, A,
        ' C, while moving 2 to 0 gives C, A, B.
        DataTableToChange.Rows.InsertAt(NewRow, rowHandleToMoveTo)
        DataTableToChange.Rows.Remove(CurrentRow)
        _TableLanguage.EndLoadData()

        _TabLanguageChange = True
    End Sub

    Private Sub GridLanguage_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles GridLanguage.DragDrop
        Dim Grid As DevExpress.XtraGrid.GridControl = CType(sender, DevExpress.XtraGrid.GridControl)
        Dim gv As DevExpress.XtraGrid.Views.Grid.GridView = CType(Grid.FocusedView, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim CurrentMousePosition As Point = New Point(e.X, e.Y)
        ' Drag events give screen coordinates, so they are mapped to the grid before hit-testing.
        CurrentMousePosition = Grid.PointToClient(CurrentMousePosition)
        Dim Info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = gv.CalcHitInfo(CurrentMousePosition)

        ' Drops outside any row leave the table untouched.
        If Info.InRow Then
            MoveDataTableRow(_TableLanguage, _OldDragGridViewRow, Info.RowHandle)
        End If

        ' Writes the field directly rather than the property, so no repaint is requested here.
        _TargetDragGridViewRow = -1
    End Sub

    Private Sub GridLanguage_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridLanguage.DragLeave
        ' Goes through the property so the grid repaints and the marker disappears.
        TargetDragGridViewRow = -1
    End Sub

    Private Sub GridLanguage_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles GridLanguage.DragOver
        Dim Grid As DevExpress.XtraGrid.GridControl = CType(sender, DevExpress.XtraGrid.GridControl)
        Dim CurrentMousePosition As Point = New Point(e.X, e.Y)
        CurrentMousePosition = Grid.PointToClient(CurrentMousePosition)
        Dim gv As DevExpress.XtraGrid.Views.Grid.GridView = CType(Grid.GetViewAt(CurrentMousePosition), DevExpress.XtraGrid.Views.Grid.GridView)

        If gv Is Nothing Then
            Exit Sub
        End If

        Dim Info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = gv.CalcHitInfo(CurrentMousePosition)
        ' Hovering below the last row gives a target of DataRowCount, one past the final handle,
        ' meaning "after the last row".
        If Info.HitTest = DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitTest.EmptyRow Then
            TargetDragGridViewRow = gv.DataRowCount
        Else
            TargetDragGridViewRow = Info.RowHandle
        End If

        ' Dropping a row onto itself is refused by showing no drop effect.
        If TargetDragGridViewRow <> _OldDragGridViewRow Then
            e.Effect = Windows.Forms.DragDropEffects.Move
        Else
            e.Effect = Windows.Forms.DragDropEffects.None
        End If
    End Sub

    Private Sub GridLanguage_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles GridLanguage.Paint
        If TargetDragGridViewRow < 0 Then
            Exit Sub
        End If

        Dim Grid As DevExpress.XtraGrid.GridControl = CType(sender, DevExpress.XtraGrid.GridControl)
        Dim gv As DevExpress.XtraGrid.Views.Grid.GridView = CType(Grid.MainView, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim gvInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo = CType(gv.GetViewInfo(), DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo)

        ' For three rows hovered in the empty area, the target is 3, so row 2 is used and the line
        ' goes along its bottom edge instead of a top edge.
        Dim IsLastDataRowIndex As Boolean = TargetDragGridViewRow = gv.DataRowCount
        Dim RowInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridRowInfo = gvInfo.GetGridRowInfo(CType(IIf(IsLastDataRowIndex, TargetDragGridViewRow - 1, TargetDragGridViewRow), Integer))

        ' When no row info is available for that handle, nothing is drawn.
        If RowInfo Is Nothing Then
            Exit Sub
        End If

        Dim P1, P2 As Point
        If IsLastDataRowIndex Then
            P1 = New Point(RowInfo.Bounds.Left, RowInfo.Bounds.Bottom - 1)
            P2 = New Point(RowInfo.Bounds.Right, RowInfo.Bounds.Bottom - 1)
        Else
            ' For any other target, the line sits one pixel above the target row, marking where
            ' the moved row will be inserted.
            P1 = New Point(RowInfo.Bounds.Left, RowInfo.Bounds.Top - 1)
            P2 = New Point(RowInfo.Bounds.Right, RowInfo.Bounds.Top - 1)
        End If

        e.Graphics.DrawLine(System.Drawing.Pens.DarkRed, P1, P2)
    End Sub

End Class
End Namespace
