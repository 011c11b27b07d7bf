' A dialog that lets the user choose a project file ending in ".ope", either from a grid of recent
' projects or by browsing the file system, and hands the chosen path back through ActifPath when
' it closes with OK. On load it opens the browse tab if the recent list is empty; otherwise
' LoadRecentSite filters that list and binds it to a layout grid with thumbnails. On the browse
' tab, tree selections pass through SelectedPathChanged into SetGlobalInfo, which keeps
' _SelectedPath, the path editor and the Open button in step. OpenProject and OpenRecentProject
' set _ActifPath and close the form. _LastRecentFocusIndex is shared by grid clicks, the navigator
' and reloads, so a second click on the same card opens it.
#Region "Imports"
Imports System.IO
Imports DevExpress.XtraEditors.Controls
Imports zenleTro.AppConfig
Imports zenleTro.AppConfig.RecentProject
Imports zenleTro.Controls
Imports zenleTro.Modules
Imports zenleTro.Tools
#End Region

Namespace Forms
Friend NotInheritable Class FrmOpenProject
    Inherits OEXtraForm

#Region "Attributes"
    Private _TabRecentProjVisited As Boolean
    ''' <summary>
    ''' Set the first time the browse tab is entered, so later visits keep the folder the user
    ''' browsed to instead of resetting to the default folder.
    ''' </summary>
    Private _TabOtherPath As Boolean
    Private _TabImport As Boolean
    ''' <summary>
    ''' Result path, set only by OpenProject or OpenRecentProject and cleared on close unless
    ''' DialogResult is OK.
    ''' </summary>
    Private _ActifPath As String
    ''' <summary>
    ''' Last ".ope" path accepted from the tree; SetGlobalInfo empties it for the None tab types.
    ''' </summary>
    Private _SelectedPath As String
    ''' <summary>
    ''' Row handle of the last chosen recent card; -1 means none yet, and LoadRecentSite then
    ''' replaces it with the last row.
    ''' </summary>
    Private _LastRecentFocusIndex As Integer = -1
#End Region

#Region "Enumerations"
    Enum SelectedTab As Short
        OpenRecent
        Open
    End Enum

    ''' <summary>
    ''' Drives SetGlobalInfo; OpenRecentOk currently triggers no action there.
    ''' </summary>
    Private Enum TabType As Integer
        OpenRecentNone = 1
        OpenRecentOk = 2
        OpenNone = 4
        OpenOk = 5
    End Enum

#End Region

#Region "Properties"

    ''' <summary>
    ''' Turns an empty path into Nothing so callers have only one "no result" value to test.
    ''' </summary>
    Friend ReadOnly Property ActifPath() As String
        Get
            Return If(String.IsNullOrEmpty(_ActifPath), Nothing, _ActifPath)
        End Get
    End Property

#End Region

    ''' <summary>
    ''' With no recent projects the grid is never built and the browse tab is shown directly.
    ''' </summary>
    Private Sub FrmOpenProject_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = My.Resources.Text.Control._0079
        If Common.OpenRecentProjet.RecentProjectsList.Count = 0 Then
            TabControl.SelectedTabPage = Tab_FilesSystem
            Return
        End If
        LoadRecentSite()
        TabControl.SelectedTabPage = Tab_RecentProject
    End Sub

#Region "Open projects Tab"

    Private Sub Btn_zenleTro_Click(sender As Object, e As EventArgs) Handles Btn_zenleTro.Click
        CtlFilesSystem.SetBasePath(Enu.StructureType.DefaultWebSiteFolder)
    End Sub

    Private Sub Btn_MyDocument_Click(sender As Object, e As EventArgs) Handles Btn_MyDocument.Click
        CtlFilesSystem.SetBasePath(Enu.StructureType.MyDocument)
    End Sub

    Private Sub Btn_Destock_Click(sender As Object, e As EventArgs) Handles Btn_Desktop.Click
        CtlFilesSystem.SetBasePath(Enu.StructureType.Bureau)
    End Sub

    Private Sub Btn_Computer_Click(sender As Object, e As EventArgs) Handles Btn_Computer.Click
        CtlFilesSystem.SetBasePath(Enu.StructureType.Ordinateur)
    End Sub

    ''' <summary>
    ''' Opens only when a file node is double-clicked and the path stored by SelectedPathChanged
    ''' ends with ".ope"; the check is case-sensitive.
    ''' </summary>
    Private Sub CtlFilesSystem_BrilavikNodeDoubleClick(sender As Object, e As EventArgs) Handles CtlFilesSystem.NodeDoubleClick
        If CtlFilesSystem.SelectedNodeType = zenleTro.Controls.CtlFileSystem.TypeNode.File Then
            If _SelectedPath.EndsWith(".ope") Then
                OpenProject()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any empty or non-".ope" path clears the selection and disables Open.
    ''' </summary>
    Private Sub CtlFilesSystem_SelectedPathChanged(sender As Object, newPath As String) Handles CtlFilesSystem.SelectedPathChanged
        If String.IsNullOrEmpty(newPath) Then
            SetGlobalInfo(TabType.OpenNone)
        Else
            If newPath.EndsWith(".ope") Then
                SetGlobalInfo(TabType.OpenOk, newPath)
            Else
                SetGlobalInfo(TabType.OpenNone)
            End If
        End If
    End Sub

    Private Sub Btn_Open_Click(sender As Object, e As EventArgs) Handles Btn_Open.Click
        OpenProject()
    End Sub

    Private Sub LoadRecentSite()
        Dim validSite As New List(Of RecentProject)
        Dim sitePath As String
        For i As Integer = 0 To Common.OpenRecentProjet.RecentProjectsList.Count - 1
            sitePath = Common.OpenRecentProjet.RecentProjectsList(i).AbsoluteFullPath
            ' Entries are kept if the file exists or if the path is not on "C:"; other drives and
            ' shares are kept without checking.
            If System.IO.File.Exists(sitePath) OrElse Not sitePath.StartsWith("C:") Then
                validSite.Add(Common.OpenRecentProjet.RecentProjectsList(i))
                ' Scanning stops once index 9 is reached and kept. For example, 15 valid entries
                ' leave 10, and the stored list is then shortened to those 10.
                If i = 9 Then Exit For
            End If
        Next
        ' The stored list is written back only when filtering removed something.
        If validSite.Count <> Common.OpenRecentProjet.RecentProjectsList.Count Then
            Common.OpenRecentProjet.RecentProjectsList = validSite
        End If

        If validSite.Count <> 0 Then
            Tab_RecentProject.PageEnabled = True
            Dim dt As New DataTable()
            Dim pk(1) As DataColumn

            pk(0) = New DataColumn("IKey", System.Type.GetType("System.Int32"))
            dt.Columns.Add(pk(0))
            dt.Columns.Add(New DataColumn("Col_projectName", System.Type.GetType("System.String")))
            dt.Columns.Add(New DataColumn("Col_path", System.Type.GetType("System.String")))
            dt.Columns.Add(New DataColumn("col_accesDate", System.Type.GetType("System.String")))
            dt.Columns.Add(New DataColumn("col_thumbnail", System.Type.GetType("System.Byte[]", False, True)))
            dt.PrimaryKey = pk

            ' Reversed so the newest entry, last in the stored list, shows first; IKey numbers
            ' rows in display order.
            validSite.Reverse()
            Dim i As Integer = 0
            For Each site As RecentProject In validSite
                Dim dr As DataRow = dt.NewRow()
                dr("IKey") = i
                dr("Col_projectName") = site.Name
                dr("Col_path") = site.AbsoluteFullPath
                dr("col_accesDate") = site.LastAccessDate
                If Not String.IsNullOrEmpty(site.VignettePath) AndAlso System.IO.File.Exists(site.VignettePath) Then
                    Try
                        Dim _bitmap As OBitmap = Nothing
                        ' Thumbnails are resized to 230 by 296 before being stored as bytes.
                        _bitmap = Picture.OpenBitmap2(site.VignettePath, New Picture.PictureResizeConfig(New Size(230, 296), True, False), "DEFAULT", "ALL", True)
                        dr("col_thumbnail") = Nothing
                        If _bitmap IsNot Nothing Then
                            dr("col_thumbnail") = Picture.ImageToByteArray(_bitmap.Bitmap)
                        End If
                    Catch ex As Exception
                        ' A thumbnail that fails to load skips the whole row without increasing i;
                        ' the project disappears from the grid but stays in the stored list.
                        Continue For
                    End Try
                End If
                dt.Rows.Add(dr)
                i += 1
            Next

            GridControlRecentProject.BeginUpdate()
            GridControlRecentProject.DataSource = dt
            GridControlRecentProject.EndUpdate()

            ' An unset or out-of-range index falls back to the last row. For example, with 3 rows
            ' shown and an index of -1, row 2 gets focus.
            If _LastRecentFocusIndex < 0 Then
                _LastRecentFocusIndex = i - 1
            ElseIf _LastRecentFocusIndex >= validSite.Count Then
                _LastRecentFocusIndex = i - 1
            End If

            Dim lview = DirectCast(GridControlRecentProject.DefaultView, DevExpress.XtraGrid.Views.Layout.LayoutView)
            lview.FocusedRowHandle = 0
            lview.FocusedRowHandle = _LastRecentFocusIndex
            lview.SelectRow(_LastRecentFocusIndex)
        Else
            Tab_RecentProject.PageEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Re-checks the toggle button that matches the tree's current base folder; other base types
    ''' change no button.
    ''' </summary>
    Private Sub CheckButtonBasePath()
        Select Case CtlFilesSystem.TypBasePath
            Case Enu.StructureType.DefaultWebSiteFolder
                Btn_zenleTro.Checked = True
            Case Enu.StructureType.MyDocument
                Btn_MyDocument.Checked = True
            Case Enu.StructureType.Bureau
                Btn_Desktop.Checked = True
            Case Enu.StructureType.Ordinateur
                Btn_Computer.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' PrevPage is Nothing for the selection made during load, which is ignored. Entering the
    ''' browse tab always clears the selection, but sets the default base folder only on the first
    ''' visit.
    ''' </summary>
    Private Sub XtraTabControl1_SelectedPageChanging(sender As Object, e As DevExpress.XtraTab.TabPageChangingEventArgs) Handles TabControl.SelectedPageChanging
        If e.PrevPage Is Nothing Then Return
        If e.Page Is Tab_FilesSystem Then
            SetGlobalInfo(TabType.OpenNone)
            If Not _TabOtherPath Then
                SetGlobalInfo(TabType.OpenNone)
                CtlFilesSystem.SetBasePath(Enu.StructureType.DefaultWebSiteFolder)
                _TabOtherPath = True
            End If
            CheckButtonBasePath()
        ElseIf e.Page Is Tab_RecentProject Then
            SetGlobalInfo(TabType.OpenRecentNone)
            Return
        End If
    End Sub

    ''' <summary>
    ''' SelectedPath is used only by OpenOk, which stores it, shows it in the editor and enables
    ''' Open.
    ''' </summary>
    Private Sub SetGlobalInfo(Type As TabType, Optional SelectedPath As String = "")
        Select Case Type
            Case TabType.OpenRecentNone
                Text = My.Resources.Text.Control._0079
                _SelectedPath = ""
            Case TabType.OpenNone
                _SelectedPath = ""
                Text = My.Resources.Text.Control._0079
                ButtonEdit_ProjectName.Text = ""
                Btn_Open.Enabled = False
            Case TabType.OpenOk
                _SelectedPath = SelectedPath
                ButtonEdit_ProjectName.Text = SelectedPath
                Btn_Open.Enabled = True
            Case TabType.OpenRecentOk
        End Select
    End Sub

#End Region

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs)
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

#Region "Methods"

    ''' <summary>
    ''' A missing file shows a message and reloads the grid. Only "C:" entries are removed from the
    ''' store, matching the filter in LoadRecentSite, so other entries stay listed.
    ''' </summary>
    Protected Sub OpenRecentProject(selectedPath As String)
        If Not System.IO.File.Exists(selectedPath) Then
            ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0060, ModMsgBox.MsgBoxType.Info, "")
            If selectedPath.StartsWith("C:") Then
                Common.OpenRecentProjet.Delete(selectedPath)
            End If
            LoadRecentSite()
        Else
            _ActifPath = selectedPath
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    ''' <summary>
    ''' The editor text is trusted without an existence check when it equals the tree selection.
    ''' Typed or picked text must exist, or the selection is reset.
    ''' </summary>
    Protected Sub OpenProject()
        If ButtonEdit_ProjectName.Text <> _SelectedPath AndAlso Not System.IO.File.Exists(ButtonEdit_ProjectName.Text) Then
            ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0061, ModMsgBox.MsgBoxType.Info, "")
            SetGlobalInfo(TabType.OpenNone)
        Else
            _ActifPath = ButtonEdit_ProjectName.Text
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Runs on every close, so the recent list is saved even when the dialog is cancelled.
    ''' </summary>
    Private Sub FrmOpenProject_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If DialogResult <> DialogResult.OK Then
            _ActifPath = Nothing
        End If
        Common.OpenRecentProjet.Save()
    End Sub

    ''' <summary>
    ''' Putting the picked file into the editor fires EditValueChanged, which enables Open.
    ''' </summary>
    Private Sub ButtonEdit_ProjectName_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles ButtonEdit_ProjectName.ButtonClick
        Dim openFileDialog As New OpenFileDialog()
        openFileDialog.InitialDirectory = "c:\"
        openFileDialog.Filter = "oe files (*.ope)|*.ope"
        openFileDialog.FilterIndex = 2
        openFileDialog.RestoreDirectory = True
        If openFileDialog.ShowDialog() = DialogResult.OK Then
            ButtonEdit_ProjectName.Text = openFileDialog.FileName
        End If
    End Sub

    ''' <summary>
    ''' Enables Open from the trimmed text alone, independently of SetGlobalInfo and _SelectedPath.
    ''' </summary>
    Private Sub ButtonEdit_ProjectName_EditValueChanged(sender As Object, e As EventArgs) Handles ButtonEdit_ProjectName.EditValueChanged
        Btn_Open.Enabled = ButtonEdit_ProjectName.Text.Trim.EndsWith(".ope")
    End Sub

    ''' <summary>
    ''' Deleting a card also removes its path from the shared recent-project store.
    ''' </summary>
    Private Sub LayoutView_RowDeleting(sender As Object, e As DevExpress.Data.RowDeletingEventArgs) Handles LayoutView.RowDeleting
        Dim selectedPath As String = CType(CType(e.Row, DataRowView).Row("Col_path"), String)
        Common.OpenRecentProjet.Delete(selectedPath)
    End Sub

    ''' <summary>
    ''' Shows a hand cursor only while the mouse is over the thumbnail field.
    ''' </summary>
    Private Sub ToolTipController1_GetActiveObjectInfo(sender As Object, e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController1.GetActiveObjectInfo
        Dim view = DirectCast(LayoutView, DevExpress.XtraGrid.Views.Layout.LayoutView)
        Dim hInfo As DevExpress.XtraGrid.Views.Layout.ViewInfo.LayoutViewHitInfo = view.CalcHitInfo(e.ControlMousePosition)
        If hInfo.InField AndAlso String.Equals(hInfo.HitField.FieldName, "col_thumbnail") Then
            GridControlRecentProject.Cursor = Cursors.Hand
        Else
            GridControlRecentProject.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Reapplies the skin highlight colour to project names on every paint, so skin changes take
    ''' effect.
    ''' </summary>
    Private Sub FrmOpenProject_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Col_projectName.AppearanceCell.ForeColor = SkinsManager.GetSkinColor(SkinsManager.SkinItem.HightLightText)
    End Sub

    ''' <summary>
    ''' The first click on a card only records it, and a second click on the same card opens it. For
    ''' example, with the index at 2, clicking card 0 records 0, and clicking card 0 again opens its
    ''' path.
    ''' </summary>
    Private Sub LayoutView_Click(sender As Object, e As EventArgs) Handles LayoutView.Click
        Dim v As DevExpress.XtraGrid.Views.Layout.LayoutView = DirectCast(LayoutView, DevExpress.XtraGrid.Views.Layout.LayoutView)
        Dim index As Integer = v.FocusedRowHandle
        If _LastRecentFocusIndex = index Then
            OpenRecentProject(CType(v.GetFocusedDataRow()("Col_path"), String))
        Else
            _LastRecentFocusIndex = index
        End If
    End Sub

    ''' <summary>
    ''' Limits the file tree to ".ope" project files.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        CtlFilesSystem.TypeDialog = CtlFileSystem.TypeFileSystemDialog.OpeFile
    End Sub

    ''' <summary>
    ''' Keeps the index equal to the row the button moves to, clamped to 0 through RowCount - 1, so
    ''' a following click on that card counts as the second click and opens it.
    ''' </summary>
    Private Sub ControlNavigator_ButtonClick(sender As Object, e As DevExpress.XtraEditors.NavigatorButtonClickEventArgs) Handles ControlNavigator.ButtonClick

        Dim v As DevExpress.XtraGrid.Views.Layout.LayoutView = DirectCast(GridControlRecentProject.DefaultView, DevExpress.XtraGrid.Views.Layout.LayoutView)

        _LastRecentFocusIndex = v.FocusedRowHandle

        If e.Button.ButtonType = DevExpress.XtraEditors.NavigatorButtonType.Prev Then

            If _LastRecentFocusIndex > 0 Then _LastRecentFocusIndex -= 1

        ElseIf e.Button.ButtonType = DevExpress.XtraEditors.NavigatorButtonType.Next Then

            If _LastRecentFocusIndex < v.RowCount - 1 Then _LastRecentFocusIndex += 1

        ElseIf e.Button.ButtonType = DevExpress.XtraEditors.NavigatorButtonType.First Then
            _LastRecentFocusIndex = 0
        ElseIf e.Button.ButtonType = DevExpress.XtraEditors.NavigatorButtonType.Last Then
            _LastRecentFocusIndex = v.RowCount - 1
        End If
    End Sub


End Class
End Namespace
