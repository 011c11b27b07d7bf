' Renames and deletes site templates using the same split as the page actions: the Friend method
' hands its arguments to Frm.Wait.RunFunction, which runs the Private overload behind a loading
' indicator. After the file operation, each worker refreshes the main window's selection and calls
' PageEdit.UpdateForbiddenTemplateList. A rename also rewrites the LinksMap paths, then calls
' PageUpdate on every other template.
Imports zenleTro.WebSite.WikiEngine, zenleTro.Tools.Common, zenleTro.Tools.Enu, zenleTro.WebElement.SiteMap, zenleTro.WebElement.LinksManager, zenleTro.Tools, zenleTro.WebSite


Namespace WebSite.UIAction

    Friend NotInheritable Class Template

        ''' <summary>
        ''' No open check is done here. The worker tests WebPageIsOpen itself.
        ''' </summary>
        Friend Shared Function RenameTemplate(ByVal oldPath As String, ByVal newPath As String) As Boolean

            Return Frm.Wait.RunFunction(Of Boolean)(AddressOf RenameTemplate, New Wait.ActionArg(Of String, String)(oldPath, newPath), String.Format(My.Resources.Text.Wait._0029, Path.GetFileOrFolderName(newPath, False)), "", Wait.WaitIconType.Loading)

        End Function

        Private Shared Function RenameTemplate(ByVal actionArgs As Wait.ActionArg(Of String, String)) As Boolean

            Dim oldPath As String = actionArgs.Argument1
            Dim newPath As String = actionArgs.Argument2

            Dim newFileName As String = Path.GetFileOrFolderName(newPath, False)

            Call Various.BrilavikValidChar(newFileName, False)

            Frm.Wait.SetText2(My.Resources.Text.Wait._0028, True)
            ' The name clash is checked before the open check, so it is reported first even when
            ' the old template is open.
            If GlobalConfiguration.WorkingSystem.WorkConnection.FileNameExist(newPath, False) = OESuccess.Yes Then
                OError.ShowUserError("01 2 0 13", "", "", "")
                Return False
            End If

            Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0029, Path.GetFileOrFolderName(oldPath, False)), True)

            If Various.WebPageIsOpen(oldPath) Then
                OError.ShowUserError("01 2 0 04", "", "", "")
                Return False
            End If

            ' As in Page.PageRename, the bare new name goes in separately from the full new path.
            If Not GlobalConfiguration.WorkingSystem.PageRename(oldPath, newFileName, newPath) Then
                Return False
            End If

            'Renomme les pages dans la Table LinksMap:
            LinksMap.RenameDataPagesPath(oldPath, newPath)

            CurrentFrmMain.LoadCurrentSelection()

            PageEdit.UpdateForbiddenTemplateList()

            Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0191, Path.GetFileOrFolderName(oldPath, False)), True)
            Dim temp As New WebElement.LinksManager.LinksMapConnection(False)
            ' GetTemplatesList names are joined to the Templates structure folder with "/". The
            ' renamed template is skipped by an exact, case-sensitive match with newFileName.
            ' Example: with the list X and Y and newFileName equal to Y, only X is updated.
            Dim listFileNameToModif As String() = GlobalConfiguration.WorkingSystem.GetTemplatesList
            Dim templatePath As String = Path.GetStructurePath(zenleTro.Tools.Enu.StructureType.Templates, "", "")
            For Each fileNameToModif As String In listFileNameToModif
                If Not String.Equals(fileNameToModif, newFileName) Then
                    fileNameToModif = Path.CombinePath(templatePath, fileNameToModif, "/")
                    ' PageUpdate's result is not checked, so a failed update neither stops the
                    ' loop nor changes the True return.
                    GlobalConfiguration.WorkingSystem.PageUpdate(fileNameToModif, True, False, False, False)
                End If
            Next

            Return True

        End Function

        ''' <summary>
        ''' Only a Yes from the rich box starts the delete. Any other answer returns False.
        ''' </summary>
        Friend Shared Function DeleteTemplate(ByVal filePath As String, ByVal sizePage As String) As Boolean

            If OEMsgBoxRich(ModMsgBoxRich.MsgBoxRichType.ConfirmPlusYesNo, My.Resources.Text.MsgBox._0087, My.Resources.Text.Question._0031, My.Resources.Text.MsgBox._0088, Forms.FrmRichMsgBox.EnuRichMsgBoxImageType.About, "", My.Resources.Text.MsgBox._0090, My.Resources.Text.MsgBox._0089) = ModMsgBoxRich.MsgBoxRichReturn.Yes Then
                Return Frm.Wait.RunFunction(Of Boolean)(AddressOf DeleteTemplate, New Wait.ActionArg(Of String, String)(filePath, sizePage), String.Format(My.Resources.Text.Wait._0030, Path.GetFileOrFolderName(filePath, False)), "", Wait.WaitIconType.Loading)
            Else
                Return False
            End If

        End Function

        Private Shared Function DeleteTemplate(ByVal actionArg As Wait.ActionArg(Of String, String)) As Boolean

            Dim filePath As String = actionArg.Argument1
            Dim sizePage As String = actionArg.Argument2

            ' As with pages, an open editor is disposed first. Unlike page deletion, .htpasswd is
            ' not touched.
            Dim f1 As Forms.FrmPageEdit = Frm.FindFrmPageEdit(filePath)
            If f1 IsNot Nothing Then
                f1.Dispose()
            End If

            Dim result As Boolean = GlobalConfiguration.WorkingSystem.PageDelete(filePath, sizePage)

            ' The selection reloads only on success, but the forbidden-template list is refreshed
            ' either way.
            If result Then
                CurrentFrmMain.LoadCurrentSelection()
            End If

            PageEdit.UpdateForbiddenTemplateList()

            Return result

        End Function

    End Class


End Namespace
