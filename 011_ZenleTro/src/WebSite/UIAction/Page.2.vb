' Runs page operations started from the site UI: delete, rename, move and opening another page in
' a view window. Each operation first checks its precondition (user confirmation, page not open,
' target name free) and stops early with False if it fails. It then shows a wait form and hands
' the file work to Common.GlobalConfiguration.WorkingSystem. After a successful rename or move,
' LinksMap.RenameDataPagesPath rewrites stored page paths so they follow the file.
Imports ZenleTro.Components
Imports ZenleTro.Tools

Namespace WebSite.UIAction
Friend NotInheritable Class Page

    ''' <summary>
    ''' Page Delete
    ''' </summary>
    Friend Shared Function PageDelete(ByVal path As String, ByVal SizePage As String) As Boolean

        ' Any answer other than Yes returns False before any form is closed or anything is
        ' deleted.
        If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0017, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") <> Modules.ModMsgBox.MsgBoxReturn.Yes Then Return False

        ' An edit form open on the same path is disposed before deletion, so no editor stays
        ' attached to a removed page.
        Dim FindPage As Forms.FrmPageEdit = Tools.Frm.FindFrmPageEdit(path)
        If FindPage IsNot Nothing Then FindPage.Dispose()

        Frm.WaitOpen(String.Format(My.Resources.Text.Wait._0026, Tools.Path.GetFileOrFolderName(path, False)), Tools.Frm.WaitIconType.Loading, False)
        ' The working system's result is assigned to the function name, so it is returned after
        ' the wait form closes.
        PageDelete = Common.GlobalConfiguration.WorkingSystem.PageDelete(path, SizePage)
        Frm.WaitClose()


    End Function

#Region "Rename"


    Friend Shared Function PageRename(ByVal OldFilePath As String, ByVal newName As String, ByVal NewFilePath As String, ByVal node As DevExpress.XtraTreeList.Nodes.TreeListNode) As Boolean

        'Controllo Che l'articolo non sia aperto
        If Various.IsOpen(node, Various.TypeSiteMap.File, OldFilePath) Then
            OError.ShowUserError("01 2 0 04", "", "", "")
            Return False
        End If

        Frm.WaitOpen(String.Format(My.Resources.Text.Wait._0016, Tools.Path.GetFileOrFolderName(newName, False)), Tools.Frm.WaitIconType.Loading, False)
        Tools.Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0005, Tools.Path.GetFileOrFolderName(OldFilePath, False)))

        ' OESuccess.Yes means a file already exists at NewFilePath, so the rename stops instead of
        ' overwriting it.
        If Common.GlobalConfiguration.WorkingSystem.WorkConnection.FileNameExist(NewFilePath, False) = OESuccess.Yes Then
            OError.ShowUserError("01 2 0 10", "", "", "")
            Return False
        End If

        Tools.Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0086, Tools.Path.GetFileOrFolderName(OldFilePath, False)))
        If Not Common.GlobalConfiguration.WorkingSystem.PageRename(OldFilePath, newName, NewFilePath) Then Return False
        ' Runs only after a successful rename, so link data never points to a path that was not
        ' created.
        LinksMap.RenameDataPagesPath(OldFilePath, NewFilePath)
        Frm.WaitClose()
        Return True

    End Function


#End Region

#Region "Move To"

    Friend Shared Function PageMoveTo(ByVal oldPath As String, ByVal newPath As String, ByVal Node As DevExpress.XtraTreeList.Nodes.TreeListNode, Optional ByVal CanReplace As Boolean = True) As Boolean

        Frm.WaitOpen(String.Format(My.Resources.Text.Wait._0017, Tools.Path.GetFileOrFolderName(oldPath, False)), Tools.Frm.WaitIconType.Loading, False)

        'Controllo Che l'articolo non sia aperto
        If Various.IsOpen(Node, Various.TypeSiteMap.File, oldPath) Then
            OError.ShowUserError("01 2 0 03", "", "", "")
            Return False
        End If

        Dim CurrentName As String = Tools.Path.GetFileOrFolderName(oldPath, True)
        ' CheckBeforeMoving gets the file name and CanReplace, which defaults to True; a False
        ' result cancels the move.
        If Not Various.CheckBeforeMoving(oldPath, newPath, CurrentName, CanReplace) Then Return False
        If Not Common.GlobalConfiguration.WorkingSystem.PageMove(oldPath, newPath, CanReplace) Then OError.ShowUserError("01 2 0 24", "", "", "") : Return False

        LinksMap.RenameDataPagesPath(oldPath, newPath)
        Frm.WaitClose()
        Return True

    End Function

#End Region

    ''' <summary>
    ''' Apre La pagina nuova
    ''' </summary>
    Friend Shared Sub OtherPageOpen(ByVal OtherDataPageFullPath As String)
        ' Each call creates a new view form as an MDI child of FrmMain, with no check for an
        ' existing view of the same page.
        Dim NewFrmPageView As New Forms.FrmPageView(OtherDataPageFullPath, False)
        NewFrmPageView.MdiParent = FrmMain
        NewFrmPageView.Show()
    End Sub

End Class
End Namespace
