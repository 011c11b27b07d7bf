' A user control for editing the site's language list in a DevExpress grid backed by an in-memory
' DataTable. LoadGridLanguage builds and fills that table from the global configuration, binds the
' grid and records the current default language. Cell clicks and row drag-and-drop then edit only
' the table and raise TabLanguageChange. SaveTabLanguage reads the rows back through
' GetListLanguages, validates them and writes them to the global configuration, updating pages
' when the default changes. The default row shows "DEFAULT" in Code while its real code stays in
' TrueCode.
Imports System.Text.RegularExpressions
Imports System.Web
Imports zenleTro.Forms

Namespace Controls
Friend NotInheritable Class CtlAdminLanguage
    ''' <summary>
    ''' Rows keep flag and delete icons as byte arrays so the grid can bind them directly; columns
    ''' are added only by the first LoadGridLanguage call.
    ''' </summary>
    Private _TableLanguage As New Data.DataTable("Language")
    ''' <summary>
    ''' Raised by every edit handler and cleared only on the save path, after the list has been
    ''' written to the global configuration.
    ''' </summary>
    Friend Property TabLanguageChange As Boolean = False

    Private _TargetDragGridViewRow As Integer = -1
    ''' <summary>
    ''' The setter invalidates the grid so GridLanguage_Paint redraws the drop marker; -1 means no
    ''' marker, and writing the backing field directly skips that repaint.
    ''' </summary>
    Private Property TargetDragGridViewRow As Integer
        Set(value As Integer)
            _TargetDragGridViewRow = value
            GridLanguage.Invalidate()
        End Set
        Get
            Return _TargetDragGridViewRow
        End Get
    End Property
    ''' <summary>
    ''' Row handle captured on mouse down; it is the source row for GridLanguage_DragDrop and the
    ''' value GridLanguage_DragOver compares against.
    ''' </summary>
    Private _OldDragGridViewRow As Integer
    ''' <summary>
    ''' TrueCode of the default row as of the last load or successful save; SaveTabLanguage compares
    ''' against it to detect a change of default.
    ''' </summary>
    Private _LastDefaultLang As String = ""

    Private _listOfCodeLangue As List(Of String)

    ''' <summary>
    ''' Called from the close button on the ribbon bar...
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function SaveTabLanguage() As Boolean
        ' With True, GetListLanguages stops at the first default row, so a count of exactly 1
        ' means a default exists; with none, CurrentDefaultLang stays "" and counts as a change.
        Dim listLanguage As New ArrayList

        Call GetListLanguages(listLanguage, True)

        Dim CurrentDefaultLang = ""
        If listLanguage IsNot Nothing AndAlso listLanguage.Count = 1 Then
            CurrentDefaultLang = listLanguage.Item(0).TrueCode
        End If

        'updating if a new Default language is selected
        If CurrentDefaultLang = _LastDefaultLang Then
        ElseIf OEMsgBox(My.Resources.Text.MsgBox._0240, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.No Then
            ' Declining the default change writes nothing and still returns True;
            ' TabLanguageChange stays set.
            OEMsgBox(My.Resources.Text.MsgBox._0241, ModMsgBox.MsgBoxType.Info, "")
            Return True
        End If

        Wait.SetText2(My.Resources.Text.Wait._0119, True)
        ' Appends the non-default rows in grid order after the default one, so the saved list
        ' begins with the default language.
        Call GetListLanguages(listLanguage, False)

        'Test Lang validation
        Dim test = New List(Of String) 'Pour tester la validation du champ
        ' Only active rows are checked, case-insensitively: active codes "en" and "EN" make the
        ' second one fail, show an error and abort the save with False.
        For Each language As WebSite.Config.Language In listLanguage
            If (language.Active) Then
                If (test.Contains(language.Code.ToUpper)) Then
                    OEMsgBox(My.Resources.Text.MsgBox._0230, ModMsgBox.MsgBoxType.Err, My.Resources.Text.MsgBox._0229)
                    Return False
                Else
                    test.Add(language.Code.ToUpper)
                End If
            End If
        Next


        ' check if some content languages have been deactivated...
        Dim DeactivatedLanguages = New List(Of String)
        ' Each previously active code is looked up as stored in the upper-cased set built above;
        ' any not found is treated as deactivated and its content is cleaned below.
        For Each previousLanguage As WebSite.Config.Language In Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage
            If Not test.Contains(previousLanguage.Code) Then
                DeactivatedLanguages.Add(previousLanguage.Code)
            End If
        Next

        'certains contenus sont HTML certains sont DB 
        'il faut donc vider toutes les langues desactivée pour obtenir la cohehrence des langues dans les contenu html et db
        Tools.Common.GlobalConfiguration.WorkingSystem.HtmClean(DeactivatedLanguages)

        ' The edited list replaces the global one wholesale, so grid order becomes the saved
        ' language order.
        Tools.Common.GlobalConfiguration.ListLanguage.ListLanguage = listLanguage

        'mise a jour du menu
        Forms.RibbonCore.RPPage.PMLanguage.Reload(BaseForm.CurrentFrmMain.BBIPageManagementLanguage)

        TabLanguageChange = False

        'updating if a new Default language is selected
        If CurrentDefaultLang = _LastDefaultLang Then
        Else
            'Guessing Default Language has changed, we must update Pages
            Try
                ' Pages move from the old default TrueCode to the new one; a failure is only
                ' reported, and _LastDefaultLang still advances on the next line.
                WebElement.Page.UpdateLanguage.UpdatePagesOnDefaultLangModif(_LastDefaultLang, CurrentDefaultLang)

            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try
            _LastDefaultLang = CurrentDefaultLang
        End If

        Return True
    End Function

    ''' <summary>
    ''' Appends an active, non-default, left-to-right row with an empty domain and the ordinary
    ''' delete icon; Code and TrueCode start equal. The table columns must already exist.
    ''' </summary>
    Friend Sub AddLanguage(name As String, code As String, flag As Image, flag32 As Image)
        Dim Row As Data.DataRow = _TableLanguage.NewRow
        Row("Flag") = Tools.Picture.ImageToByteArray(flag)
        Row("Flag32") = Tools.Picture.ImageToByteArray(flag32)
        Row("Name") = name
        Row("Code") = code
        Row("TrueCode") = code
        Row("Active") = True
        Row("Default") = False
        Row("Delete") = Tools.Picture.ImageToByteArray(IconCollection.Images(0))
        Row("Dir") = "ltr"
        Row("Domain") = ""
        _TableLanguage.Rows.Add(Row)
    End Sub

    Friend Sub Cancel()
    End Sub
    Friend Sub LoadGridLanguage(Optional ByVal withInitialize As Boolean = True)

        ' On a reload with rows present, the default is re-marked by TrueCode: that row gets
        ' "DEFAULT" in Code, and every other row gets its Code restored from TrueCode.
        If Not String.IsNullOrEmpty(_LastDefaultLang) AndAlso _TableLanguage IsNot Nothing AndAlso _TableLanguage.Rows.Count > 0 Then
            'mettre Default en true 
            ' S'assurer que le code est bien égal à DEFAULT
            For Each x In _TableLanguage.Rows
                If x.Item("TrueCode") = _LastDefaultLang Then
                    x.Item("Default") = True
                    x.Item("Code") = "DEFAULT"
                Else
                    x.Item("Default") = False
                    x.Item("Code") = x.Item("TrueCode")
                End If
            Next
        End If

        Dim drow As DataRow

        ' To update comboDirection
        If _TableLanguage.Columns.Count <= 0 Then
            RepositoryItemImageDirection.Items.Clear()
            RepositoryItemImageDirection.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(My.Resources.Text.Other._0318, "ltr"))


            RepositoryItemImageDirection.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(My.Resources.Text.Other._0319, "rtl"))


            If withInitialize Then

                _TableLanguage.Columns.Add(New Data.DataColumn("Flag", Type.GetType("System.Byte[]", False, True)))
                _TableLanguage.Columns.Add(New Data.DataColumn("Flag32", Type.GetType("System.Byte[]", False, True)))
                _TableLanguage.Columns.Add(New Data.DataColumn("Name", Type.GetType("System.String", False, True)))
                _TableLanguage.Columns.Add(New Data.DataColumn("Code", Type.GetType("System.String", False, True)))
                _TableLanguage.Columns.Add(New Data.DataColumn("TrueCode", Type.GetType("System.String", False, True)))
                _TableLanguage.Columns.Add(New Data.DataColumn("Active", Type.GetType("System.Boolean", False, True)))
                _TableLanguage.Columns.Add(New Data.DataColumn("Default", Type.GetType("System.Boolean", False, True)))
                _TableLanguage.Columns.Add(New Data.DataColumn("Delete", Type.GetType("System.Byte[]", False, True)))
                _TableLanguage.Columns.Add(New Data.DataColumn("Dir", Type.GetType("System.String", False, True)))
                _TableLanguage.Columns.Add(New Data.DataColumn("Domain", Type.GetType("System.String", False, True)))

            End If

            ' The default row shows icon 1 in the Delete column and the others icon 0; the
            ' Default-cell click handler swaps the same two icons.
            For Each p As WebSite.Config.Language In Tools.Common.GlobalConfiguration.ListLanguage.ListLanguage
                drow = _TableLanguage.NewRow
                Dim img As Image
                If p.DefaultLanguage Then
                    img = IconCollection.Images(1)
                Else
                    img = IconCollection.Images(0)
                End If

                drow("Flag") = Tools.Picture.ImageToByteArray(p.FlagImageSrc)
                ' Flag32 stays DBNull when the language has no 32-pixel image.
                If p.FlagImageSrc32 IsNot Nothing Then
                    drow("Flag32") = Tools.Picture.ImageToByteArray(p.FlagImageSrc32)
                End If

                drow("Name") = p.Name
                drow("Code") = p.Code
                drow("TrueCode") = p.TrueCode
                drow("Active") = p.Active
                drow("Default") = p.DefaultLanguage
                drow("Delete") = Tools.Picture.ImageToByteArray(img)
                drow("Dir") = p.Dir.ToString
                drow("Domain") = p.Domain

                _TableLanguage.Rows.Add(drow)

            Next

            GridColFlag.FieldName = "Flag"
            GridColFlag32.FieldName = "Flag32"
            GridColName.FieldName = "Name"
            GridColCode.FieldName = "Code"
            GridColTrueCode.FieldName = "TrueCode"
            GridColActive.FieldName = "Active"
            GridColDefault.FieldName = "Default"
            GridColDelete.FieldName = "Delete"
            GridColDirection.FieldName = "Dir"
            GridColDomain.FieldName = "Domain"
            GridLanguage.DataSource = _TableLanguage

            GridLanguage.AllowDrop = True

            GridViewLanguage.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDownFocused

            'Get Actual Default Language for TabLang
            Dim listLanguage As New ArrayList
            ' The default is read back from the freshly filled table rather than from the
            ' configuration, so later comparisons use the same row values.
            Call GetListLanguages(listLanguage, True)
            _LastDefaultLang = ""
            If listLanguage IsNot Nothing AndAlso listLanguage.Count = 1 Then
                _LastDefaultLang = listLanguage.Item(0).TrueCode
            End If
        End If

    End Sub

    ''' <summary>
    ''' Remplir un tableau de Langue
    ''' </summary>
    ''' <param name="listLanguage"></param>
    ''' <param name="isDefaultLanguage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetListLanguages(ByRef listLanguage As ArrayList, ByVal isDefaultLanguage As Boolean) As String

        ' Collects rows whose Default equals isDefaultLanguage, in table order; with True it stops
        ' after the first match. The returned string is the trimmed Code of the last matched row.
        Dim defaultLanguage As String = String.Empty

        For Each p In _TableLanguage.Rows
            If p.item("Default") = isDefaultLanguage Then
                defaultLanguage = sanitizeLangCode(p.item("Code"))

                Dim img As Image
                ' Stored flag bytes are decoded back into images; the "flag_none" resources stand
                ' in when no flag is stored.
                Dim img32 As Image = CType(My.Resources.Image.Flag32.ResourceManager.GetObject("flag_none"), Image)

                If p.item("Flag") IsNot Nothing Then
                    img = Tools.Picture.ByteArrayToImage(p.item("Flag"))
                    img32 = Tools.Picture.ByteArrayToImage(p.item("Flag32"))
                Else
                    img = CType(My.Resources.Image.Flag.ResourceManager.GetObject("flag_none"), Image)
                    img32 = CType(My.Resources.Image.Flag32.ResourceManager.GetObject("flag_none"), Image)
                End If


                Dim Code As String = sanitizeLangCode(p.item("Code"))
                Dim TrueCode As String = sanitizeLangCode(p.item("TrueCode"))

                ' A row whose Code is empty after trimming is not added, so it drops out of the
                ' saved list.
                If Not String.IsNullOrEmpty(Code) Then
                    listLanguage.Add(New WebSite.Config.Language(p.item("Name"), Code, TrueCode, img, img32, p.item("Active"), p.item("Default"), p.item("Dir"), p.item("Domain")))
                End If

                If isDefaultLanguage Then
                    Exit For
                End If
            End If

        Next

        Return defaultLanguage


    End Function

    ''' <summary>
    ''' Trims surrounding spaces; a null or empty code is returned unchanged.
    ''' </summary>
    Private Function sanitizeLangCode(code As String) As String
        If Not String.IsNullOrEmpty(code) Then
            code = code.Trim
        End If

        Return code
    End Function

    Private Sub BtnAddLanguage_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnAddLanguage.ItemClick
        ' The dialog is modal; the change flag is set however it was closed.
        FrmNewLanguage.ShowDialog(Me)
        TabLanguageChange = True
    End Sub

    ''' <summary>
    ''' index is a data-source row index; the default row can never be deleted, and every other row
    ''' needs a Yes to the confirmation.
    ''' </summary>
    Private Sub DeleteLanguage(ByVal index As Integer)
        Dim row As DataRow = _TableLanguage.Rows(index)
        If row("Default") = True Then Exit Sub

        If OEMsgBox(String.Format(My.Resources.Text.Question._0011, row("Name")), ModMsgBox.MsgBoxType.Question_YesNo, "") <> ModMsgBox.MsgBoxReturn.Yes Then
            Exit Sub
        End If
        _TableLanguage.Rows.Remove(row)
    End Sub

    Private Sub GridViewLanguage_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridViewLanguage.CellValueChanged
        TabLanguageChange = True
    End Sub

    Private Sub CtlAdminLanguage_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub GridViewLanguage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridViewLanguage.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim view As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)

            'Declare and get the hit information
            Dim hi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
            hi = view.CalcHitInfo(e.Location)
            If hi.InRow And e.Button = Windows.Forms.MouseButtons.Left Then
                _OldDragGridViewRow = hi.RowHandle
                ' DoDragDrop blocks until the drag ends, so even a plain click runs a drag first
                ' and the cell handling below happens after it returns.
                GridLanguage.DoDragDrop(hi.RowHandle, DragDropEffects.Move)
            End If

            If hi.InRowCell Then
                Dim i As Integer = 0

                ' The data-source index is matched against the loop counter i, because the loops
                ' below walk table rows in table order.
                Dim index As Integer = GridViewLanguage.GetDataSourceRowIndex(hi.RowHandle)
                Select Case hi.Column.FieldName
                    Case "Default"
                        TabLanguageChange = True
                        ' Any answer other than No makes the clicked row the default. Example:
                        ' clicking row 2 makes it active with Code "DEFAULT" and icon 1, while
                        ' every other row gets its TrueCode back and icon 0.
                        If OEMsgBox(My.Resources.Text.MsgBox._0091, ModMsgBox.MsgBoxType.Question_YesNo, "") <> ModMsgBox.MsgBoxReturn.No Then
                            'Remove actual default language
                            For Each row In _TableLanguage.Rows
                                If i <> index Then
                                    row.item("Default") = False
                                    row.item("Delete") = Tools.Picture.ImageToByteArray(IconCollection.Images(0))
                                    row.item("Code") = row.item("TrueCode")
                                Else
                                    row.item("Delete") = Tools.Picture.ImageToByteArray(IconCollection.Images(1))
                                    row.item("Active") = True
                                    row.item("Default") = True
                                    row.item("Code") = "DEFAULT"
                                End If
                                i += 1
                            Next
                        End If
                    ' Toggles Active for the clicked row only, but an active default row is
                    ' refused with an error, so the default always stays active.
                    Case "Active"
                        TabLanguageChange = True
                        For Each row In _TableLanguage.Rows
                            If i = index Then
                                If row.item("Active") Then
                                    If row.item("Default") Then
                                        OEMsgBox(My.Resources.Text.MsgBox._0025, ModMsgBox.MsgBoxType.Err, "")
                                        Exit Sub
                                    End If
                                    row.item("Active") = False
                                Else
                                    row.item("Active") = True
                                End If
                                Exit For
                            End If
                            i += 1
                        Next
                    Case "Delete"
                        TabLanguageChange = True
                        DeleteLanguage(index)

                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Row handles are used directly as table indexes, which holds only while the grid shows rows
    ''' in table order. A copy is inserted before the original is removed. Example: with rows
    ''' A,B,C,D, moving 0 to 2 gives B,A,C,D, and moving 3 to 1 gives A,D,B,C.
    ''' </summary>
    Private Sub MoveDataTableRow(dataTableToChange As DataTable, currentRowHandle As Integer, rowHandleToMoveTo As Integer)
        Dim originalRow As DataRow = dataTableToChange.Rows(currentRowHandle)
        ' Create a new row
        Dim newRow As DataRow = dataTableToChange.NewRow()
        ' Add new row values, specifying which property of the original row to copy
        For i As Integer = 0 To originalRow.ItemArray.Length - 1
            newRow(i) = originalRow(i)
        Next
        ' BeginLoadData and EndLoadData suspend notifications and constraints while the row is
        ' briefly duplicated.
        _TableLanguage.BeginLoadData()
        ' ... paste the new row into a desired position ...
        dataTableToChange.Rows.InsertAt(newRow, rowHandleToMoveTo)
        ' ... and delete the original row to avoid duplicates
        dataTableToChange.Rows.Remove(originalRow)
        _TableLanguage.EndLoadData()
        TabLanguageChange = True
    End Sub
    Private Sub GridLanguage_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridLanguage.DragDrop
        Dim grid As DevExpress.XtraGrid.GridControl = CType(sender, DevExpress.XtraGrid.GridControl)
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = CType(grid.FocusedView, DevExpress.XtraGrid.Views.Grid.GridView)

        Dim point As Point = New Point(e.X, e.Y)
        point = grid.PointToClient(point)
        Dim hitInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
        hitInfo = view.CalcHitInfo(point)

        ' Drops outside any row do nothing; the marker is reset either way.
        If hitInfo.InRow Then
            MoveDataTableRow(_TableLanguage, _OldDragGridViewRow, hitInfo.RowHandle)
        End If
        _TargetDragGridViewRow = -1

    End Sub
    Private Sub GridLanguage_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridLanguage.DragLeave
        TargetDragGridViewRow = -1
    End Sub
    Private Sub GridLanguage_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridLanguage.DragOver
        Dim grid As DevExpress.XtraGrid.GridControl = CType(sender, DevExpress.XtraGrid.GridControl)
        Dim point As Point = New Point(e.X, e.Y)

        point = grid.PointToClient(point)
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = CType(grid.GetViewAt(point), DevExpress.XtraGrid.Views.Grid.GridView)

        If view IsNot Nothing Then
            Dim hitInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
            hitInfo = view.CalcHitInfo(point)
            ' Hovering the empty area below the rows targets DataRowCount, meaning after the last
            ' row.
            If hitInfo.HitTest = DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitTest.EmptyRow Then
                TargetDragGridViewRow = view.DataRowCount
            Else
                TargetDragGridViewRow = hitInfo.RowHandle
            End If


            ' Dropping onto the dragged row itself is refused.
            If TargetDragGridViewRow <> _OldDragGridViewRow Then
                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None
            End If
        End If

    End Sub
    Private Sub GridLanguage_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridLanguage.Paint
        If TargetDragGridViewRow >= 0 Then
            Dim view As DevExpress.XtraGrid.Views.Grid.GridView = CType(CType(sender, DevExpress.XtraGrid.GridControl).MainView, DevExpress.XtraGrid.Views.Grid.GridView)

            Dim info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo = view.GetViewInfo()
            ' A target equal to DataRowCount draws under the last row's bottom edge. Example: with
            ' 4 rows and target 4, the line sits at the bottom of row 3; otherwise it sits just
            ' above the target row.
            Dim isProcessed As Boolean = (TargetDragGridViewRow = view.DataRowCount)
            Dim info2 As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridRowInfo
            info2 = info.GetGridRowInfo(CType(IIf(isProcessed, TargetDragGridViewRow - 1, TargetDragGridViewRow), Integer))

            If info2 IsNot Nothing Then
                Dim p1 As Point, p2 As Point
                If isProcessed Then
                    p1 = New Point(info2.Bounds.Left, info2.Bounds.Bottom - 1)
                    p2 = New Point(info2.Bounds.Right, info2.Bounds.Bottom - 1)
                Else
                    p1 = New Point(info2.Bounds.Left, info2.Bounds.Top - 1)
                    p2 = New Point(info2.Bounds.Right, info2.Bounds.Top - 1)
                End If
                e.Graphics.DrawLine(Pens.DarkRed, p1, p2)
            End If
        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The timer switches itself off while the control is hidden; VisibleChanged turns it back
        ' on.
        If Visible = False Then
            Timer1.Enabled = False
            Exit Sub
        End If

        ' A focused Boolean column gets its editor refreshed on each tick.
        If GridViewLanguage IsNot Nothing AndAlso GridViewLanguage.FocusedColumn IsNot Nothing AndAlso GridViewLanguage.FocusedColumn.ColumnType.Name = "Boolean" Then
            GridViewLanguage.RefreshEditor(True)
        End If
    End Sub

    Private Sub CtlAdminLanguage_VisibleChanged(sender As Object, e As System.EventArgs) Handles Me.VisibleChanged
        Timer1.Enabled = Me.Visible
    End Sub
End Class
End Namespace
