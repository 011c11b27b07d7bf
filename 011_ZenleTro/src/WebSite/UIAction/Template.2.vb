' Renames and deletes template pages for the user, showing a wait dialog while the working system
' does the file work. A rename validates the new name and stops with an error if a page by that
' name already exists or the old page is open in an editor. It then renames the page, moves its
' link-map entries to the new path, reloads the main form and the forbidden-template list, and
' re-updates the other templates. A delete asks for confirmation, disposes any editor open on the
' page, deletes it and refreshes the same views.
Imports ZenleTro.Tools
Imports ZenleTro.Modules
Imports ZenleTro.WebElement.LinksManager

Namespace WebSite.UIAction

  ''' <summary>
  ''' Contient l'ensemble des fonctions révélatrices d'action utilisateur concernant creation/gestion de pages patrons
  ''' </summary>
  Friend NotInheritable Class Template

#Region "Rename / Delete"

    Friend Shared Function RenameTemplate(ByVal OldPath As String, ByVal NewPath As String) As Boolean
      Dim NewPageName As String = Path.GetFileOrFolderName(NewPath, False)
      Various.BrilavikValidChar(NewPageName, False)

      Frm.WaitOpen(String.Format(My.Resources.Text.Wait._0029, Path.GetFileOrFolderName(NewPath, False)), Frm.WaitIconType.Loading, False)
      Frm.WaitSetText2(My.Resources.Text.Wait._0028)
      ' Only an OESuccess.Yes result blocks the rename; any other answer from FileNameExist lets
      ' it go on.
      If Common.GlobalConfiguration.WorkingSystem.WorkConnection.FileNameExist(NewPath, False) = OESuccess.Yes Then
        OError.ShowUserError("01 2 0 13", "", "", "")
        Return False
      End If
      Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0029, Path.GetFileOrFolderName(OldPath, False)))

      If Various.WebPageIsOpen(OldPath) = True Then
        OError.ShowUserError("01 2 0 04", "", "", "")
        Return False
      End If

      If Common.GlobalConfiguration.WorkingSystem.PageRename(OldPath, NewPageName, NewPath) = False Then
        Return False
      End If

      ' Runs only after the rename succeeded, so the link map never points at a path that was not
      ' renamed.
      LinksMap.RenameDataPagesPath(OldPath, NewPath)

      My.Forms.FrmMain.LoadRP()

      PageEdit.UpdateForbiddenTemplateList()

      Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0191, Path.GetFileOrFolderName(OldPath, False)))

      Dim l As New LinksMapConnection(False)

      Dim folder As String
      ' Entries are bare template names, so the skip test below compares names, and each entry is
      ' made into a path under the templates structure folder.
      Dim templatesList() As String = Common.GlobalConfiguration.WorkingSystem.GetTemplatesList()
      folder = Path.GetStructurePath(Enu.StructureType.Templates, "", "")

      For Each templateF As String In templatesList
        ' The renamed template is skipped; every other template gets a PageUpdate.
        If (String.Equals(templateF, NewPageName)) Then Continue For
        templateF = Path.CombinePath(folder, templateF, "/"c)

        Common.GlobalConfiguration.WorkingSystem.PageUpdate(templateF, True, False, False)
      Next

      Frm.WaitClose()
      Return True
    End Function

    Friend Shared Function DeleteTemplate(ByVal Path As String, ByVal SizePage As String) As Boolean

      If OEMsgBoxRich(ModMsgBoxRich.MsgBoxRichType.ConfirmPlus_YesNo, My.Resources.Text.MsgBox._0087, My.Resources.Text.Question._0031, My.Resources.Text.MsgBox._0088, Forms.FrmRichMsgBox.EnuRichMsgBoxImageType.About, "", My.Resources.Text.MsgBox._0090, My.Resources.Text.MsgBox._0089) <> ModMsgBoxRich.MsgBoxRichReturn.Yes Then Return False

      Frm.WaitOpen(String.Format(My.Resources.Text.Wait._0030, Tools.Path.GetFileOrFolderName(Path, False)), Frm.WaitIconType.Loading, False)

      Dim f As Forms.FrmPageEdit = Frm.FindFrmPageEdit(Path)
      ' The editor is disposed before deletion so no open form is left showing a deleted page.
      If f IsNot Nothing Then f.Dispose()

      Dim fs As Boolean = Common.GlobalConfiguration.WorkingSystem.PageDelete(Path, SizePage)

      If fs = True Then
        My.Forms.FrmMain.LoadRP()
      End If

      ' The forbidden-template list is refreshed even when PageDelete failed, but the main form is
      ' reloaded only on success.
      PageEdit.UpdateForbiddenTemplateList()

      Frm.WaitClose()

      Return fs

    End Function

#End Region


  End Class
End Namespace
