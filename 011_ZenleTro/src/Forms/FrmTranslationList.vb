' Shows the translation jobs in a grid and lets the user delete a job, import it, or open its
' folder. A caller passes the job list through the ShowDialog overload. On load, the form prunes
' empty job folders, refreshes the job states, and copies each job into a DataTable that the grid
' binds to. A mouse click on the grid records the data source row index, and the toolbar actions
' use that index on the list, so the table rows and the list entries must stay in the same order.
' Deleting a job, or importing one successfully, saves the whole list back through
' TranslationConfigConn.
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports zenleTro.Tools
Imports zenleTro.WebSite.Config
Imports zenleTro.WebSite.Translation

Namespace Forms
Friend Class FrmTranslationList
    Inherits OEXtraForm

    ''' <summary>
    ''' Set by the ShowDialog overload and read by every action; its List order defines the order of
    ''' the table rows.
    ''' </summary>
    Public Property ListTranslation As ListTranslationConfig

    ''' <summary>
    ''' Created lazily so that fillGridView can add columns on first use without a separate setup
    ''' step.
    ''' </summary>
    Private Property TableList As DataTable
        Get
            If _tableList Is Nothing Then _tableList = New DataTable
            Return _tableList
        End Get
        Set(value As DataTable)
            _tableList = value
        End Set
    End Property
    Private _tableList As DataTable
    ''' <summary>
    ''' Data source row index of the last clicked row, or -1 after a click outside rows and columns;
    ''' each action checks it against the list bounds before using it.
    ''' </summary>
    Private Property ActiveIndex As String


    ''' <summary>
    ''' The list is assigned before the base ShowDialog runs because the Load handler reads it to
    ''' fill the grid.
    ''' </summary>
    Public Overloads Function ShowDialog(ListTranslationConfig As ListTranslationConfig) As DialogResult
        ListTranslation = ListTranslationConfig
        Return MyBase.ShowDialog()
    End Function

    Private Sub FrmTranslationList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Delete Empty Directory
        Dim RootPath = Path.GetStructurePath(Enu.StructureType.Translation, Common.GlobalConfiguration.LocalRootPath, "")
        ' Only direct children of the translation root are examined, and only for files at their
        ' own top level, so a child that holds subfolders but no files is still passed to Delete.
        If OEIO.Directory.Exists(RootPath, True, True) Then
            Dim rootDirectoryInfo As New OEIO.DirectoryInfo(RootPath, True, True)
            Dim ChildListDirectoryInfo = rootDirectoryInfo.GetDirectories("*", IO.SearchOption.TopDirectoryOnly, True, True)
            For Each ChildDirectoryInfo In ChildListDirectoryInfo
                If ChildDirectoryInfo.GetFiles("*", IO.SearchOption.TopDirectoryOnly, True, True).Length = 0 Then
                    OEIO.Directory.Delete(ChildDirectoryInfo.FullName(True, True), False, True, True)
                End If
            Next
        End If

        ' States are refreshed before the table is built so the State column shows current values.
        TranslationImport.VerifTranslationState()
        fillGridView(True)
    End Sub

    ''' <summary>
    ''' The schema is built only on the first call; later calls keep the columns while Clear drops
    ''' the rows, so the grid can be refilled. Rows are added in list order, which makes a data
    ''' source row index equal to the list index.
    ''' </summary>
    Friend Sub fillGridView(Optional withInitialize As Boolean = True)
        If TableList.Columns.Count = 0 Then
            TableList.Columns.Add(New DataColumn("ID", System.Type.GetType("System.String", False, True)))
            TableList.Columns.Add(New DataColumn("Action", System.Type.GetType("System.String", False, True)))
            TableList.Columns.Add(New DataColumn("Project", System.Type.GetType("System.String", False, True)))
            TableList.Columns.Add(New DataColumn("Competence", System.Type.GetType("System.String", False, True)))
            TableList.Columns.Add(New DataColumn("DatCreate", System.Type.GetType("System.String", False, True)))
            TableList.Columns.Add(New DataColumn("FlagSource", System.Type.GetType("System.Byte[]", False, True)))
            TableList.Columns.Add(New DataColumn("FlagTarget", System.Type.GetType("System.Byte[]", False, True)))
            TableList.Columns.Add(New DataColumn("PreviewDat", System.Type.GetType("System.String", False, True)))
            TableList.Columns.Add(New DataColumn("State", System.Type.GetType("System.String", False, True)))
            TableList.Columns.Add(New DataColumn("Method", System.Type.GetType("System.String", False, True)))
        End If

        TableList.Clear()

        Dim newRow As DataRow

        For Each Translation In ListTranslation.List
            newRow = TableList.NewRow
            newRow("ID") = Translation.ID
            newRow("Action") = EnuTranslationActionToString(Translation.Action)

            newRow("Project") = Translation.Project
            newRow("Competence") = Translation.Competence
            newRow("DatCreate") = Translation.DatCreate
            ' Flag images are converted to byte arrays to match the Byte[] columns declared above.
            newRow("FlagSource") = Tools.Picture.ImageToByteArray(Translation.LanguageSource.FlagImageSrc)
            newRow("FlagTarget") = Tools.Picture.ImageToByteArray(Translation.LanguageTarget.FlagImageSrc)
            newRow("PreviewDat") = Translation.PreviewDat.ToShortDateString
            newRow("State") = EnuTranslationStateToString(Translation.State)
            newRow("Method") = EnuTranslationMethodToString(Translation.Method)

            TableList.Rows.Add(newRow)
        Next

        ' Binds grid columns to table columns by name, so renaming a DataColumn requires changing
        ' the matching FieldName here.
        GridColID.FieldName = "ID"
        GridColAction.FieldName = "Action"
        GridColDatCreate.FieldName = "DatCreate"
        GridColFlagSource.FieldName = "FlagSource"
        GridColFlagTarget.FieldName = "FlagTarget"
        GridColPreviewDat.FieldName = "PreviewDat"
        GridColState.FieldName = "State"
        GridColMethod.FieldName = "Method"

        GridTranslation.DataSource = TableList
    End Sub


    Private Sub DeleteTranslation()
        ' Example: with three jobs, an index of -1 or 3 returns without doing anything, while an
        ' index of 1 selects the second job.
        If ActiveIndex < 0 Or ListTranslation.List.Count = 0 Or ActiveIndex > ListTranslation.List.Count - 1 Then Return
        Dim DeleteTranslation = ListTranslation.List(ActiveIndex)

        ' Jobs in the purshase state cannot be deleted; the user sees an error and nothing
        ' changes.
        If DeleteTranslation.State = TranslationConfig.EnuTranslationState.purshase Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Control._0400, Modules.ModMsgBox.MsgBoxType.Err, "")
            Return
        End If

        If Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Control._0399, DeleteTranslation.DatCreate.ToShortDateString, DeleteTranslation.DatCreate.ToShortTimeString), Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.Yes Then
            ' The folder is deleted first, and if that does not report success, the list, the
            ' table and the saved config all stay as they were.
            If OEIO.Directory.Delete(Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, DeleteTranslation.Path, "/"c), True, False, True) <> OESuccess.Yes Then
                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Control._0401, Modules.ModMsgBox.MsgBoxType.Err, "")
                Return
            End If

            ' Removing the same index from both the list and the table keeps them aligned for
            ' later clicks, and the save that follows makes the removal persist.
            ListTranslation.List.RemoveAt(ActiveIndex)

            TableList.Rows.RemoveAt(ActiveIndex)

            Dim TranslationCfg As New TranslationConfigConn(Common.GlobalConfiguration.LocalRootPath)
            TranslationCfg.ListTranslation = ListTranslation
            TranslationCfg.Save()
        End If
    End Sub

    Private Sub ApplyTranslation()
        If ActiveIndex < 0 Or ListTranslation.List.Count = 0 Or ActiveIndex > ListTranslation.List.Count - 1 Then Return
        Dim ApplyTranslation = ListTranslation.List(ActiveIndex)

        Dim ResultApply As Boolean

        ' Manual jobs use the manual import; every other method uses the zenleTro import.
        If ApplyTranslation.Method = TranslationConfig.EnuTranslationMethod.Manual Then
            ' The import runs through the wait form, which shows a loading message and hands back
            ' the import's Boolean result.
            ResultApply = Tools.Frm.Wait.RunFunction(Of Boolean)(AddressOf TranslationImport.ImportManualTranslation, New Wait.ActionArg(Of TranslationConfig)(ApplyTranslation), My.Resources.Text.Wait._0215, "", Wait.WaitIconType.Loading)
        Else
            ResultApply = Tools.Frm.Wait.RunFunction(Of Boolean)(AddressOf TranslationImport.ImportOETranslation, New Wait.ActionArg(Of TranslationConfig)(ApplyTranslation), My.Resources.Text.Wait._0215, "", Wait.WaitIconType.Loading)
        End If

        ' Only a successful import marks the job as Import and saves the list; a failed import
        ' leaves both the state and the saved config unchanged.
        If ResultApply Then
            ApplyTranslation.State = TranslationConfig.EnuTranslationState.Import
            Dim TranslationCfg As New TranslationConfigConn(Common.GlobalConfiguration.LocalRootPath)
            TranslationCfg.ListTranslation = ListTranslation
            TranslationCfg.Save()
        End If
    End Sub

    Private Sub OpenFolder()
        If ActiveIndex < 0 Or ListTranslation.List.Count = 0 Or ActiveIndex > ListTranslation.List.Count - 1 Then Return
        Dim OpenTranslation = ListTranslation.List(ActiveIndex)

        Dim DirectoryPath = Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, OpenTranslation.Path, "/"c)

        ' A missing folder produces an error message instead of a failed process start.
        If OEIO.Directory.Exists(DirectoryPath, True, True) <> OESuccess.Yes Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Control._0403, Modules.ModMsgBox.MsgBoxType.Err, "")
            Return
        End If

        ' Passing a directory path to Process.Start opens it in the shell's file browser.
        Process.Start(DirectoryPath)
    End Sub

#Region "Convert Enum"
    ''' <summary>
    ''' Maps each state to resource text for the State column; Case Else covers Import and any other
    ''' value, so every state gets a label.
    ''' </summary>
    Private Function EnuTranslationStateToString(states As TranslationConfig.EnuTranslationState) As String
        Select Case states
            Case TranslationConfig.EnuTranslationState.Create
                Return My.Resources.Text.Control._0392

            Case TranslationConfig.EnuTranslationState.Empty
                Return My.Resources.Text.Control._0393

            Case TranslationConfig.EnuTranslationState.Send
                Return My.Resources.Text.Control._0394

            Case TranslationConfig.EnuTranslationState.Translate
                Return My.Resources.Text.Control._0395

            Case TranslationConfig.EnuTranslationState.purshase
                Return My.Resources.Text.Control._0405

            Case Else 'TranslationState.Import
                Return My.Resources.Text.Control._0396

        End Select
    End Function

    ''' <summary>
    ''' Only ProofReading has its own text; every other action shows the translation label.
    ''' </summary>
    Private Function EnuTranslationActionToString(action As TranslationConfig.EnuTranslationAction) As String
        Select Case action
            Case TranslationConfig.EnuTranslationAction.ProofReading
                Return My.Resources.Text.Control._0397

            Case Else 'TranslationState.Translation
                Return My.Resources.Text.Control._0398

        End Select
    End Function

    ''' <summary>
    ''' Only Manual has resource text; every other method shows the fixed label "zenleTro".
    ''' </summary>
    Private Function EnuTranslationMethodToString(Method As TranslationConfig.EnuTranslationMethod) As String
        Select Case Method
            Case TranslationConfig.EnuTranslationMethod.Manual
                Return My.Resources.Text.Control._0402

            Case Else
                Return "zenleTro"

        End Select
    End Function

#End Region

    ''' <summary>
    ''' The hit info tells whether the click landed on a row or a column; a click on neither resets
    ''' the selection to -1, which makes the toolbar actions do nothing.
    ''' </summary>
    Private Sub GridViewTranslation_MouseDown(sender As Object, e As MouseEventArgs) Handles GridViewTranslation.MouseDown
        Dim hitInfo As GridHitInfo = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView).CalcHitInfo(e.Location)
        If (Not hitInfo.InColumn) And (Not hitInfo.InRow) Then
            ActiveIndex = -1
        Else
            ' The data source row index is used instead of the row handle because handles follow
            ' the view's sorting and grouping, while the data source index maps back to the list
            ' entry.
            ActiveIndex = GridViewTranslation.GetDataSourceRowIndex(hitInfo.RowHandle)
        End If
    End Sub

    ''' <summary>
    ''' Each toolbar button delegates to a private action, and that action does its own bounds check
    ''' on ActiveIndex.
    ''' </summary>
    Private Sub BarBtnDelete_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtnDelete.ItemClick
        DeleteTranslation()
    End Sub

    Private Sub BarBtnApply_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtnApply.ItemClick
        ApplyTranslation()
    End Sub

    Private Sub BarBtnOpenFolder_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtnOpenFolder.ItemClick
        OpenFolder()
    End Sub

End Class
End Namespace
