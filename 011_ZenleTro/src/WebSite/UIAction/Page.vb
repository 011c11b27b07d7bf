' Deletes, renames and moves pages in two stages. Each Friend method first does the user-facing
' check on the calling thread: a confirmation box, or a test that the page is open in the tree. It
' then packs its arguments into a Wait.ActionArg and passes them to Frm.Wait.RunFunction, which
' runs the Private overload of the same name behind a loading indicator and returns its Boolean.
' The workers call GlobalConfiguration.WorkingSystem for the file operation, then update the
' LinksMap table and the .htpasswd secure-page entries to match.
Imports zenleTro.WebSite.WikiEngine, zenleTro.Tools.Common, zenleTro.Tools.Enu, zenleTro.WebElement.SiteMap, zenleTro.WebElement.LinksManager, zenleTro.Tools, zenleTro.WebSite


Namespace WebSite.UIAction

    Friend NotInheritable Class Page

        ''' <summary>
        ''' Any answer other than Yes returns False with nothing changed. sizePage is passed through
        ''' untouched to WorkingSystem.PageDelete.
        ''' </summary>
        Friend Shared Function PageDelete(ByVal pagePath As String, ByVal sizePage As String) As Boolean

            If OEMsgBox(My.Resources.Text.MsgBox._0017, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.Yes Then
                Return Frm.Wait.RunFunction(Of Boolean)(AddressOf PageDelete, New Wait.ActionArg(Of String, String)(pagePath, sizePage), String.Format(My.Resources.Text.Wait._0026, Path.GetFileOrFolderName(pagePath, False)), "", Wait.WaitIconType.Loading)
            Else
                Return False
            End If

        End Function

        Private Shared Function PageDelete(ByVal actionArg As Wait.ActionArg(Of String, String)) As Boolean

            Dim pagePath As String = actionArg.Argument1
            Dim sizePage As String = actionArg.Argument2

            ' An editor still holding the page is disposed before the file is deleted, so no form
            ' is left bound to the removed page.
            Dim f1 As Forms.FrmPageEdit = Frm.FindFrmPageEdit(pagePath)
            If f1 IsNot Nothing Then
                f1.Dispose()
            End If

            Dim result As Boolean = GlobalConfiguration.WorkingSystem.PageDelete(pagePath, sizePage)

            ' The .htpasswd entry is removed whether result is True or False.
            WebElement.HtAccess.HtAccess.DeleteSecurePage(pagePath)  'Supprime dans .htpasswd

            Return result

        End Function

        ''' <summary>
        ''' The open check runs only when a node is given. Passing Nothing skips it and goes
        ''' straight to the worker.
        ''' </summary>
        Friend Shared Function PageRename(ByVal oldFilePath As String, ByVal newName As String, ByVal newFilePath As String, ByVal node As DevExpress.XtraTreeList.Nodes.TreeListNode) As Boolean

            If node IsNot Nothing AndAlso Various.IsOpen(node, Various.TypeSiteMap.File, oldFilePath) Then
                OError.ShowUserError("01 2 0 04", "", "", "")
                Return False
            End If

            Return Frm.Wait.RunFunction(Of Boolean)(AddressOf PageRename, New Wait.ActionArg(Of String, String, String)(oldFilePath, newName, newFilePath), String.Format(My.Resources.Text.Wait._0016, Path.GetFileOrFolderName(newName, False)), "", Wait.WaitIconType.Loading)

        End Function

        Private Shared Function PageRename(ByVal actionArg As Wait.ActionArg(Of String, String, String)) As Boolean

            Dim oldFilePath As String = actionArg.Argument1
            Dim newName As String = actionArg.Argument2
            Dim newFilePath As String = actionArg.Argument3

            Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0005, Path.GetFileOrFolderName(oldFilePath, False)), True)
            ' The rename stops if the destination already exists, so it never overwrites another
            ' page.
            If GlobalConfiguration.WorkingSystem.WorkConnection.FileNameExist(newFilePath, False) = OESuccess.Yes Then   'Si le fichier de destination existe deja

                OError.ShowUserError("01 2 0 10", "", "", "")
                Return False

            Else

                Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0086, Path.GetFileOrFolderName(oldFilePath, False)), True)
                ' If the rename fails, LinksMap and .htpasswd are left alone and keep pointing at
                ' the old path.
                If Not GlobalConfiguration.WorkingSystem.PageRename(oldFilePath, newName, newFilePath) Then
                    Return False
                End If

                'Renomme les pages dans la Table LinksMap:
                LinksMap.RenameDataPagesPath(oldFilePath, newFilePath)

                'Mise a jour .htpasswd:
                WebElement.HtAccess.HtAccess.MoveSecurePage(oldFilePath, newFilePath, Nothing)

                Return True

            End If

        End Function

        ''' <summary>
        ''' canReplace defaults to True and reaches both CheckBeforeMoving and PageMove, so a caller
        ''' that must not overwrite has to pass False.
        ''' </summary>
        Friend Shared Function PageMoveTo(ByVal oldPath As String, ByVal newPath As String, ByVal node As DevExpress.XtraTreeList.Nodes.TreeListNode, Optional ByVal canReplace As Boolean = True) As Boolean

            If node IsNot Nothing AndAlso Various.IsOpen(node, Various.TypeSiteMap.File, oldPath) Then
                OError.ShowUserError("01 2 0 03", "", "", "")
                Return False
            End If

            Return Frm.Wait.RunFunction(Of Boolean)(AddressOf PageMoveTo, New Wait.ActionArg(Of String, String, Boolean)(oldPath, newPath, canReplace), String.Format(My.Resources.Text.Wait._0017, Path.GetFileOrFolderName(oldPath, False)), "", Wait.WaitIconType.Loading)

        End Function

        Private Shared Function PageMoveTo(ByVal actionArg As Wait.ActionArg(Of String, String, Boolean)) As Boolean

            Dim oldPath As String = actionArg.Argument1
            Dim newPath As String = actionArg.Argument2
            Dim canReplace As Boolean = actionArg.Argument3

            ' Unlike the captions, this call passes True. The result is the name CheckBeforeMoving
            ' receives.
            Dim oldName As String = Path.GetFileOrFolderName(oldPath, True)

            If Not Various.CheckBeforeMoving(oldPath, newPath, oldName, canReplace) Then   'Vérifie les vérifier avant de déplacer
                Return False
            End If

            ' Unlike PageRename, a failed move shows its own error here.
            If Not GlobalConfiguration.WorkingSystem.PageMove(oldPath, newPath, canReplace) Then
                OError.ShowUserError("01 2 0 24", "", "", "")
                Return False
            End If

            'Renomme les pages dans la Table LinksMap:
            LinksMap.RenameDataPagesPath(oldPath, newPath)

            'Mise a jour .htpasswd:
            WebElement.HtAccess.HtAccess.MoveSecurePage(oldPath, newPath, Nothing)

            Return True

        End Function

        ''' <summary>
        ''' Each call builds a new FrmPageView, so opening the same page twice gives two windows
        ''' inside CurrentFrmMain.
        ''' </summary>
        Friend Shared Sub OtherPageOpen(ByVal otherDataPageFullPath As String)
            Dim f As New Forms.FrmPageView(otherDataPageFullPath, Nothing, False, False)
            f.MdiParent = CurrentFrmMain
            f.Show()
        End Sub

    End Class

End Namespace
