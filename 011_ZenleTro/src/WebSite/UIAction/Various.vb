' Shared UI actions behind the site map tree: refreshing it, detecting pages open in editors, and
' deleting, renaming, moving and creating folders. Most public folder actions first run their
' checks and dialogs, then hand the work to a private overload of the same name. That overload is
' run through Tools.Frm.Wait, with its arguments packed into a Wait.ActionArg. The private bodies
' call the global WorkingSystem and its WorkConnection for the file operations, then update link
' maps through LinksMap, plus the htaccess rules on rename. Failures are reported through OError
' codes and the methods return False or Nothing.
Imports System.IO
Imports HtmlAgilityPack
Imports System.text.RegularExpressions
Imports zenleTro.Tools.Path

Namespace WebSite.UIAction
Friend NotInheritable Class Various

#Region "Public Enum"

    ''' <summary>
    ''' Tells IsOpen whether the path is a folder to walk or a single page to check.
    ''' </summary>
    Friend Enum TypeSiteMap
        Folder
        File
    End Enum

#End Region

#Region "Public Class"


#End Region

#Region "Déclarations des variables"

#End Region

#Region "Variables Globales accessibles"

#End Region

#Region "Procedure et Functions Partagées"

    ''' <summary>
    ''' Does nothing when no global configuration is loaded; otherwise reloads the site map control
    ''' under a wait dialog.
    ''' </summary>
    Friend Shared Sub Refresch()
        If Tools.Common.GlobalConfiguration Is Nothing Then Return
        Tools.Frm.Wait.RunAction(AddressOf BaseForm.CurrentFrmMain.CtldXSiteMap.Refresh, My.Resources.Text.Wait._0148, , Wait.WaitIconType.Loading)
    End Sub

    ''' <summary>
    ''' Effectue la lecture des caractères non valides
    ''' </summary>
    ''' <param name="chaine"></param>
    ''' <param name="isPath"></param>
    ''' <remarks></remarks>
    Friend Shared Sub BrilavikValidChar(ByRef chaine As String, isPath As Boolean)

        ' Nothing from InvalideChar means no invalid characters were found, and no message is
        ' shown.
        Dim retour As String() = Tools.Path.InvalideChar(chaine, isPath)
        If retour Is Nothing Then Return
        Dim mess As String = String.Empty
        ' Builds a quoted list with a trailing comma: for ? and * the inserted text is '?','*',.
        For Each element As String In retour
            mess &= "'" & element & "',"
        Next
        ' The check only informs the user; it returns no result to its caller.
        Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0002, mess), Modules.ModMsgBox.MsgBoxType.Critique)

    End Sub

    ''' <summary>
    ''' Depth-first walk over the node's children, building each child's path from nodePath with a
    ''' '/' separator. Returns True at the first page found open in an editor, and False when
    ''' nothing below is open.
    ''' </summary>
    Friend Shared Function IsOpen(selectedNode As DevExpress.XtraTreeList.Nodes.TreeListNode, type As TypeSiteMap, nodePath As String) As Boolean

        Dim isNodeOpen As Boolean = False
        'traitement d'un dossier
        If type = UIAction.Various.TypeSiteMap.Folder Then
            For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In selectedNode.Nodes
                Dim path As String = Tools.Path.CombinePath(nodePath, BaseForm.CurrentFrmMain.CtldXSiteMap.GetNode_FullName(node, Controls.CtlSiteMap.OENode.none), "/")
                ' Folder versus page is decided from the built path, not from the node; subfolders
                ' recurse with their own path as the new base.
                If Tools.Path.IsDirectory(path) Then
                    isNodeOpen = IsOpen(node, TypeSiteMap.Folder, path)
                Else
                    isNodeOpen = WebPageIsOpen(path)
                End If
                If isNodeOpen Then Return True
            Next
            Return False
        Else 'traitement d'une page
            Return WebPageIsOpen(nodePath)
        End If

    End Function

    Friend Shared Function WebPageIsOpen(filePath As String) As Boolean
        ' A page counts as open when an edit form exists for that exact path.
        If Tools.Frm.FindFrmPageEdit(filePath) Is Nothing Then Return False Else Return True
    End Function

    ''' <summary>
    ''' Lance la duplication
    ''' </summary>
    ''' <param name="sourcePath"></param>
    ''' <param name="destinationPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function Duplicate(sourcePath As String, destinationPath As String) As Boolean
        ' Delegates entirely to the working system and returns its success flag.
        Return Tools.Common.GlobalConfiguration.WorkingSystem.Duplicate(sourcePath, destinationPath)
    End Function

    ''' <summary>
    ''' Verification avant de déplacer un élément
    ''' </summary>
    ''' <param name="sourcePath"></param>
    ''' <param name="destinationPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function CheckBeforeMoving(sourcePath As String, destinationPath As String, elementName As String, canReplace As Boolean) As Boolean

        ' destinationPath is the element's full target, so its parent is the folder that has to
        ' exist.
        Dim destinationFolder As String = GetParentDirectory(destinationPath)
        'verif si le dossier source existe
        If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(sourcePath) <> OESuccess.Yes Then
            OError.ShowUserError("01 2 0 23")
            Call Refresch()
            Return False
        End If
        'verif si le dossier de destination existe
        If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(destinationFolder) <> OESuccess.Yes Then
            OError.ShowUserError("01 2 0 26")
            Call Refresch()
            Return False
        End If
        ' An existing target blocks the move unless canReplace is set. In that case the user must
        ' confirm and the target is deleted at once, so a failed delete stops before the move
        ' starts.
        If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.FileNameExist(destinationPath, True) = OESuccess.Yes Then
            If canReplace = False Then
                OError.ShowUserError("01 2 0 06")
                Return False
            Else
                Dim resultat As Modules.ModMsgBox.MsgBoxReturn = Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Question._0005, Modules.ModMsgBox.MsgBoxType.Question_YesNo)
                If resultat = Modules.ModMsgBox.MsgBoxReturn.No Then
                    Return False
                Else
                    'remplacement, voir d'abord si ça fonctionne
                    If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Delete(destinationPath) <> OESuccess.Yes Then
                        OError.ShowUserError("01 2 0 24", elementName)
                        Return False
                    End If
                End If
            End If
        End If
        Return True
    End Function

    Friend Shared Function FolderDelete(folderNode As DevExpress.XtraTreeList.Nodes.TreeListNode, folderPath As String) As Boolean

        ' Order matters: user confirmation first, then every open page beneath the folder is
        ' closed, and only then is the delete run; a page that refuses to close aborts with an
        ' error.
        If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0018, Modules.ModMsgBox.MsgBoxType.Question_YesNo) <> Modules.ModMsgBox.MsgBoxReturn.Yes Then Return False
        If Not FolderClose(folderNode, folderPath) Then
            OError.ShowUserError("01 2 0 05")
            Return False
        End If
        ' Runs the private FolderDelete under a wait dialog that shows the folder name.
        Return Tools.Frm.Wait.RunFunction(AddressOf FolderDelete, New Wait.ActionArg(Of DevExpress.XtraTreeList.Nodes.TreeListNode, String)(folderNode, folderPath), String.Format(My.Resources.Text.Wait._0034, Tools.Path.GetFileOrFolderName(folderPath)), "", Wait.WaitIconType.Loading)

    End Function

    Private Shared Function FolderDelete(actionArgs As Wait.ActionArg(Of DevExpress.XtraTreeList.Nodes.TreeListNode, String)) As Boolean

        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode = actionArgs.Argument1
        Dim folderPath As String = actionArgs.Argument2

        'compte le nombre de fichier et sous dossiers
        Dim fileCount As Long = BaseForm.CurrentFrmMain.CtldXSiteMap.GetNode_ObjectSize(node)

        'creation du dossier ~ZenleTro/Garbage à la racine
        If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Garbage, "", "")) <> OESuccess.Yes Then
            Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Create(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Garbage, "", ""))
        End If
        Return Tools.Common.GlobalConfiguration.WorkingSystem.FolderDelete(folderPath, Tools.Various.SizeWriting(fileCount))

    End Function

    Friend Shared Function FolderRename(oldPath As String, newName As String, newPath As String, node As DevExpress.XtraTreeList.Nodes.TreeListNode) As Boolean

        ' Only warns about invalid characters; execution continues to the open-page and
        ' folder-name checks.
        BrilavikValidChar(newName, False)
        'verifie si le dossier est ouvert
        If IsOpen(node, UIAction.Various.TypeSiteMap.Folder, oldPath) Then
            OError.ShowUserError("01 2 0 01")
            Return False
        End If
        'Controle erreur zenleTro
        If IsOEFolder(newName) Then
            OError.ShowUserError("01 0 0 02")
            Return False
        End If
        ' Runs the private FolderRename with the old and new paths under a wait dialog.
        Return Tools.Frm.Wait.RunFunction(AddressOf FolderRename, New Wait.ActionArg(Of String, String)(oldPath, newPath), String.Format(My.Resources.Text.Wait._0013, Tools.Path.GetFileOrFolderName(newPath)), My.Resources.Text.Wait._0012, Wait.WaitIconType.Loading)

    End Function

    Private Shared Function FolderRename(actionArg As Wait.ActionArg(Of String, String)) As Boolean

        Dim oldPath As String = actionArg.Argument1
        Dim newPath As String = actionArg.Argument2

        'verifie si le fichier existe 
        If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(newPath) = OESuccess.Yes Then
            OError.ShowUserError("01 2 0 12")
            Return False
        End If
        Tools.Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0087, Tools.Path.GetFileOrFolderName(oldPath)))
        'charge la liste des fichiers et dossier pour le IAMAJ
        Dim rootlistElement As SiteMap.FilesMap = Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.GetListElement(oldPath, "", True, False)
        If rootlistElement Is Nothing Then
            OError.ShowUserError("01 2 1 01")
            Return False
        End If
        ' A failed rename returns False with no message here, and links and htaccess are left
        ' untouched.
        If Not Tools.Common.GlobalConfiguration.WorkingSystem.FolderRename(oldPath, newPath) Then Return False
        'MAJ Liens + Map si base fichier ou sitemap
        MAJRenameLinksMapFolder(oldPath, newPath, rootlistElement)

        'mise à jour du htaccess
        Call WebElement.HtAccess.HtAccess.OnRenameFolder(oldPath, newPath)

        Return True

    End Function


    ''' <summary>
    ''' Everything, including the open-page check, runs inside the wait dialog; folderName is
    ''' computed once and reused for the messages.
    ''' </summary>
    Friend Shared Function FolderMoveTo(sourceFolder As String, destinationFolderPath As String, node As DevExpress.XtraTreeList.Nodes.TreeListNode) As Boolean
        Dim folderName As String = Tools.Path.GetFileOrFolderName(sourceFolder)
        Return Tools.Frm.Wait.RunFunction(AddressOf FolderMoveTo, New Wait.ActionArg(Of String, String, DevExpress.XtraTreeList.Nodes.TreeListNode, String)(sourceFolder, destinationFolderPath, node, folderName), String.Format(My.Resources.Text.Wait._0006, folderName), "", Wait.WaitIconType.Loading)
    End Function

    Private Shared Function FolderMoveTo(actionArg As Wait.ActionArg(Of String, String, DevExpress.XtraTreeList.Nodes.TreeListNode, String)) As Boolean

        Dim sourceFolder As String = actionArg.Argument1
        Dim destinationFolderPath As String = actionArg.Argument2
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode = actionArg.Argument3
        Dim folderName As String = actionArg.Argument4
        'verifie si le dossier est ouvert
        If IsOpen(node, Various.TypeSiteMap.Folder, sourceFolder) Then
            OError.ShowUserError("01 2 0 02")
            Return False
        Else
            If Not CheckBeforeMoving(sourceFolder, destinationFolderPath, folderName, False) Then Return False
        End If

        Tools.Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0006, folderName) & My.Resources.Text.Wait._0009)

        ' As in FolderRename, the source listing is read before moving so that links can be
        ' rewritten afterwards.
        Dim rootListElement As SiteMap.FilesMap = Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.GetListElement(sourceFolder, "", True, False)
        If rootListElement Is Nothing Then
            OError.ShowUserError("01 2 0 25")
            Return False
        End If

        Tools.Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0006, folderName))
        ' Links and map are updated only after a successful move, using the destination folder as
        ' the new path.
        If Not Tools.Common.GlobalConfiguration.WorkingSystem.FolderMove(sourceFolder, destinationFolderPath) Then
            OError.ShowUserError("01 2 0 24", folderName)
            Return False
        End If
        MAJRenameLinksMapFolder(sourceFolder, destinationFolderPath, rootListElement)
        Return True

    End Function


    ''' <summary>
    ''' The folderName argument is replaced by the name entered in the dialog; Cancel disposes the
    ''' form and returns Nothing.
    ''' </summary>
    Friend Shared Function FolderCreate(sourceFolder As String, folderName As String) As NewFolderReturn
        Dim frm As New Forms.FrmCreateFolder(sourceFolder)
        If frm.ShowDialog(BaseForm.CurrentFrmMain) = DialogResult.Cancel Then
            frm.Dispose()
            Return Nothing
        End If
        folderName = frm.FolderName
        frm.Dispose()
        Return Tools.Frm.Wait.RunFunction(AddressOf FolderCreate, New Wait.ActionArg(Of String, String)(sourceFolder, folderName), My.Resources.Text.Wait._0132, "", Wait.WaitIconType.Loading)
    End Function

    Private Shared Function FolderCreate(actionArg As Wait.ActionArg(Of String, String)) As NewFolderReturn
        Dim parentFolder As String = actionArg.Argument1
        Dim folderName As String = actionArg.Argument2
        ' An empty name or a failed creation returns Nothing, the same result as a cancel.
        If String.IsNullOrEmpty(folderName) Then Return Nothing
        If Not Tools.Common.GlobalConfiguration.WorkingSystem.FolderCreate(folderName, parentFolder) Then Return Nothing
        Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0008)
        ' Registers the new folder's full '/' path in the link map; the returned serial goes back
        ' to the caller with the name in NewFolderReturn.
        Dim serial As String = LinksMap.CreateFolder(CombinePath(parentFolder, folderName, "/"))
        Return New NewFolderReturn(serial, folderName)
    End Function

    ''' <summary>
    ''' ferme les fichiers ouvert dans l'aborescence en cours et leurs sous dossier
    ''' </summary>
    ''' <param name="folderNode"></param>
    ''' <param name="parentFolderPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function FolderClose(folderNode As DevExpress.XtraTreeList.Nodes.TreeListNode, parentFolderPath As String) As Boolean
        ' Closes every page under the node, recursing into subfolders. It stops at the first page
        ' that won't close and returns False; pages already closed stay closed.
        For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In folderNode.Nodes
            Dim path As String = Tools.Path.CombinePath(parentFolderPath, BaseForm.CurrentFrmMain.CtldXSiteMap.GetNode_FullName(node, Controls.CtlSiteMap.OENode.none), "/")
            If Tools.Path.IsDirectory(path) Then
                If Not FolderClose(node, path) Then
                    Return False
                End If
            Else
                If Not PageEdit.Close(path) Then
                    Return False
                End If
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' Effectue la MAJ des Liens et map avant d'effectuer un déplacement
    ''' </summary>
    ''' <param name="oldFolderPath"></param>
    ''' <param name="newFolderPath"></param>
    ''' <param name="folderChildren"></param>
    ''' <remarks></remarks>
    Private Shared Sub MAJRenameLinksMapFolder(oldFolderPath As String, newFolderPath As String, folderChildren As SiteMap.FilesMap)

        'chargement de la liste des folder à renomme
        Dim lstMap As New Dictionary(Of String, String)
        ' lstRename starts with the folder's own old-to-new pair. Add_MAJLinkMapAction receives
        ' both dictionaries plus the listing taken before the operation, and
        ' RenameFolderAndPagePath then applies them.
        Dim lstRename As New Dictionary(Of String, String)
        lstRename.Add(oldFolderPath, newFolderPath)
        LinksMap.Add_MAJLinkMapAction(lstMap, lstRename, folderChildren, oldFolderPath, newFolderPath)
        LinksMap.RenameFolderAndPagePath(lstRename, lstMap)

    End Sub

    Friend Shared Function SaveHtAccess() As Boolean

        ' Locks the site configuration structure before saving. After a successful begin, every
        ' path calls EndBlockFileConfig: with False flags when the save fails, and with True when
        ' it succeeds.
        If Not Tools.Common.GlobalConfiguration.WorkingSystem.BeginBlockFileConfig(Tools.Enu.StructureType.ConfigSite, False, True) Then
            OError.ShowUserError("01 5 0 25")
            Return False
        End If
        If Not Tools.Common.GlobalConfiguration.SaveSiteConfig1(False, Nothing) Then
            OError.ShowUserError("01 5 4 05")
            Tools.Common.GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Tools.Enu.StructureType.ConfigSite, False, False)
            Return False
        End If
        ' A failed end returns False without a message of its own.
        If Not Tools.Common.GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Tools.Enu.StructureType.ConfigSite, True, True) Then
            Return False
        End If
        Return True

    End Function

#End Region

#Region "Class privés"

    ''' <summary>
    ''' Result of a successful folder creation: the link-map serial and the name the user typed.
    ''' </summary>
    Public Class NewFolderReturn
        Public Serial As String
        Public FolderName As String

        Public Sub New(pSerial As String, pFolderName As String)
            Serial = pSerial
            FolderName = pFolderName
        End Sub

    End Class

#End Region

End Class
End Namespace
