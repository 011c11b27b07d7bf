' Runs site uploads from the user interface. Upload first refuses while sync files are pending or
' no online connection is configured, then branches on FirstUpload. After a first upload it
' replays operations the FTP log records as failed and opens the upload window. On the first
' upload it asks whether to save the project on the host, marks every data page and linked file,
' runs a complete upload and clears FirstUpload inside a config-file block. Every path stages
' files in a fresh per-site folder kept in Common.Upload_TempDirectoryPath, and the CompleteUpload
' and LightUpload variants fetch host parameters before handing the work to the working system.
Imports ZenleTro.Tools
Imports ZenleTro.Modules
Imports ZenleTro.WebElement.LinksManager
Imports ZenleTro.WebSite.ConfigSite
Imports ZenleTro.WebSite.Connection

Namespace WebSite.UIAction
''' <summary>
''' Contient l'ensemble des fonctions révélatrices d'action utilisateur concernant 
''' la mise en ligne, Creation nom de fichier temp, sauvegarde des params
''' \!\ Les traitements de messages utilisateurs sont présent dans ces fonctions
''' </summary>
Friend NotInheritable Class Upload

  ''' <summary>
  ''' Creer la liste des fichiers modifié depuis la dernier mise en ligne
  ''' Affiche la page upload.
  ''' </summary>
  Friend Overloads Shared Sub Upload(ByVal FromCtlSiteMap As Boolean, Optional ByVal ElementToUploadPath As String = Nothing)

    ' Pending sync files stop any new upload; the user only gets an information message.
    If CType(Common.GlobalConfiguration.WorkingSystem.OnlineConnection, FTPConnection).SyncFilesExiste() Then
      OEMsgBox(My.Resources.Text.MsgBox._0210, MsgBoxType.Info, "")
      Exit Sub
    End If
    'Verifi si infos connection Online connues
    If Forms.FrmUpload.ExistOnlineConnection() = False Then Exit Sub

    ' False means a first upload has already been done, so only failed work from the last run
    ' needs replaying here.
    If Common.GlobalConfiguration.FirstUpload = False Then


      ' The staging folder must exist before either branch continues; on failure the user has
      ' already been shown the reason.
      If CreateTemporaryUploadFolder() = False Then Exit Sub

      'Definir liste des fichiers modifié depuis la dernière sauvegarde
      ''--------------------------------------------------
      If Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(Path.GetStructurePath(Enu.StructureType.XmlUpload, "", "")) Then
        ' An exception anywhere in this replay skips the rest of it, including the save of the
        ' upload-all list, and control still reaches the upload window.
        Try
          Dim ftpDt As Data.DataTable = CType(Common.GlobalConfiguration.WorkingSystem.OnlineConnection, FTPConnection).OpenFtpDataTable()
          ' Open can yield Nothing; failed deletes are then skipped while failed adds are still
          ' handled.
          Dim UpAllfl As UploadAllFileList = UploadAllFileList.Open(Common.GlobalConfiguration.LocalRootPath)

          For Each l As Data.DataRow In ftpDt.Rows
            Dim IsUpload As Boolean
            ' Only rows whose Success parses as False are replayed. For example "True" is skipped
            ' as done, and an empty or unparsable value is skipped too.
            If Boolean.TryParse(l("Success").ToString(), IsUpload) = False Then Continue For
            If IsUpload = True Then Continue For

            If String.IsNullOrEmpty(l("Path").ToString()) Then Continue For

            ' Failed deletes are queued again in the upload-all list, a file keeping its logged
            ' size and the current time. Failed adds are handled only if the file still exists in
            ' the working folder. Any other command is ignored.
            Select Case l("Command").ToString()
              Case "DeleteFile"
                If UpAllfl Is Nothing Then Continue For
                UpAllfl.AddFile(CType(l("Path"), String), Date.Now, CType(l("Size"), Long))
              Case "DeleteFolder"
                If UpAllfl Is Nothing Then Continue For
                UpAllfl.AddFolder(CType(l("Path"), String))
              Case "Add"
                If Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(l("Path").ToString()) Then
                  'Fichier de config 
                  'Creation  du fichier associé en local mais potentiellement online
                  If File.IsAssociatFile(l("Path").ToString(), Common.GlobalConfiguration.WorkingSystem.WorkConnection) Then
                    ' The companion file name is cut at the first dot. For example
                    ' "pages/home.cfg" gives "pages/home.dat", whose update file then gets today's
                    ' date.
                    Dim fich As String = l("Path").ToString().Remove(l("Path").ToString().IndexOf("."))
                    fich = fich + ".dat"

                    Common.GlobalConfiguration.WorkingSystem.WorkConnection.WriteFile(File.UpdateFilePath(fich), Now.ToShortDateString())

                  Else
                    ' The site map and the robot site map are not marked here, so they get no date
                    ' entry from a failed add.
                    If l("Path").ToString() = Path.GetStructurePath(Enu.StructureType.SiteMap, "", "") Then
                      Continue For
                    End If

                    If l("Path").ToString() = Path.GetStructurePath(Enu.StructureType.RobotSiteMap, "", "") Then
                      Continue For
                    End If

                    Common.GlobalConfiguration.WorkingSystem.WorkConnection.WriteFile(File.UpdateFilePath(l("Path").ToString()), Now.ToShortDateString())

                  End If
                End If
            End Select

          Next

          UploadAllFileList.Save(UpAllfl, Common.GlobalConfiguration.LocalRootPath)

        Catch ex As Exception
        End Try

      End If


      'Affiche la fenetre upload
      '-------------------------
      My.Forms.FrmUpload.ShowDialog(FromCtlSiteMap, ElementToUploadPath)
    Else

      ' Yes or Ok sets Upload_Save to True and No sets it to False. Cancel leaves before any
      ' folder or file work is done.
      Select Case OEMsgBox("Voulez vous sauvegarder votre projet sur votre hébergement?", MsgBoxType.Question_YesNoCancel, "")
        Case MsgBoxReturn.Ok, MsgBoxReturn.Yes
          Common.Upload_Save = True
        Case MsgBoxReturn.No
          Common.Upload_Save = False
        Case MsgBoxReturn.Cancel
          Exit Sub
      End Select

      'Optivré pour sauvegarder le projet sur son hebergement
      If CreateTemporaryUploadFolder() = False Then Exit Sub
      ' Collects absolute local paths. The Contains checks keep each path once, even when several
      ' pages link to the same file.
      Dim l As New List(Of String)

      Frm.WaitOpen(My.Resources.Text.Wait._0039, Frm.WaitIconType.Upload, True)
      Frm.WaitSetText2(My.Resources.Text.Wait._0145)

      Dim LinkMapCo As New LinksMapConnection(False, Common.GlobalConfiguration.LocalRootPath)
      ' The wait dialog is already open when a link map that fails to load makes the method exit.
      If LinkMapCo.LinksMap Is Nothing Then Exit Sub
      Dim LinkMap As LinksMap = LinkMapCo.LinksMap
      'Creation de la liste des pages modifié
      For Each page As LinksPage In LinkMap.LinksPages.Values
        ' Every page's data file is included, whatever its links are.
        Dim s As String = Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, page.DataPagePath, "/"c)
        If l.Contains(s) = False Then
          l.Add(s)
        End If
        'compile les pages
        For Each _link As Link In page.Links
          ' The listed link types add no files. Every other type adds each path value from
          ' GetListSitePath, rooted at LocalRootPath.
          Select Case _link.GetLinkType(Nothing)
            Case Link.EnuLinkType.AutoPage, Link.EnuLinkType.CustomPage, Link.EnuLinkType.Empty, Link.EnuLinkType.JavascriptPreformat, Link.EnuLinkType.PageTemplate, Link.EnuLinkType.FreeUrl, Link.EnuLinkType.Folder
              'Ne rien faire
            Case Else
              For Each v As KeyValuePair(Of String, String) In _link.GetListSitePath()
                s = Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, v.Value, "/"c)
                If l.Contains(s) = False Then
                  l.Add(s)
                End If
              Next
          End Select
        Next
      Next

      For Each p As String In l
        Dim _Path As String = File.UpdateFilePath(p)
        ' The current short date is written to the path File.UpdateFilePath derives, which is the
        ' same marking the replay branch uses.
        Common.GlobalConfiguration.WorkingSystem.WorkConnection.WriteFile(_Path, Now.ToShortDateString())
      Next


      CompleteUpload()

      'attend la fin des taches pour trier les fichiers d'export et marquer le premier upload comme faits
      If Common.GlobalConfiguration.WorkingSystem.BeginBlockFileConfig(Enu.StructureType.ConfigSite, True, True) = False Then
        Frm.WaitClose()
        Exit Sub
      End If

      ' FirstUpload is cleared in memory before the save. A failed save ends the block with False,
      ' a successful one with True, so the block opened above is always ended.
      Common.GlobalConfiguration.FirstUpload = False
      If Common.GlobalConfiguration.SaveSiteConfig(False) = False Then
        Common.GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Enu.StructureType.ConfigSite, False, True)
      Else
        Common.GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Enu.StructureType.ConfigSite, True, True)
      End If

      Frm.WaitClose()

    End If

  End Sub

  ''' <summary>
  ''' Créer le dossier dans lequel sont copier les fichiers avant mise en ligne
  ''' </summary>
  Private Shared Function CreateTemporaryUploadFolder() As Boolean

    ' Root shared by all sites, for example "<temp>ZenleTroFtp". Each site gets its own subfolder
    ' named by the trimmed SiteName.
    Dim TempPath As String = OEIO.Path.GetTempPath(True, True) & "ZenleTroFtp"
    If String.IsNullOrEmpty(TempPath) Then
      OEMsgBox("Une erreur s'est produite lors de la préparation pour la mise en ligne. Impossible de trouver le dossier temporaire de mise en ligne, réessayez ultérieurement ou faîtes un mise en ligne manuelle", MsgBoxType.Critique, "")
      Return False
    End If

    ' The shared root is created when missing; a Nothing result from CreateDirectory counts as
    ' failure.
    If OEIO.Directory.Exists(TempPath, True, True) <> OESuccess.Yes Then
      If OEIO.Directory.CreateDirectory(TempPath, True, True) Is Nothing Then
        OEMsgBox(String.Format("Une erreur s'est produite lors de la préparation pour la mise en ligne. Création dossier temporaire impossible {0}. Vérifier les droits Windows.", TempPath), MsgBoxType.Err, "Action de mise en ligne avortée")
        Return False
      End If
    End If
    Common.Upload_TempDirectoryPath = Path.CombinePath(TempPath, Common.GlobalConfiguration.SiteName.Trim(), "/"c)


    ' A leftover per-site folder is deleted so the upload starts empty. If deletion fails,
    ' SearchFolderName picks a name under the same root for this run instead.
    If OEIO.Directory.Exists(Common.Upload_TempDirectoryPath, True, True) = OESuccess.Yes Then
      If OEIO.Directory.Delete(Common.Upload_TempDirectoryPath, True, False, True) <> OESuccess.Yes Then
        OEMsgBox("Suppression du dossier temporaire suivant impossible." & vbNewLine & Common.Upload_TempDirectoryPath & vbNewLine & " Vérifier les droits Windows, supprimer manuellement ce dossier avant de refaire une mise en ligne ou exécuter zenleTro en tant qu'administrateur.", MsgBoxType.Err, "")
        OEMsgBox("Tentative de création d'un autre dossier temporaire pour la mise en ligne en cour", MsgBoxType.Info, "")
        'Tentative de creation d'un autre dossier pour ne pas bloquer l'utilisateur
        Common.Upload_TempDirectoryPath = Path.CombinePath(TempPath, Path.SearchFolderName("", New LocalConnection(WebSite.Config.ConnectionUsage.Work, TempPath), Common.GlobalConfiguration.SiteName.Trim()), "/"c)

      End If
    End If

    'Create the Dir
    If OEIO.Directory.CreateDirectory(Common.Upload_TempDirectoryPath, False, True) Is Nothing Then
      OEMsgBox(String.Format("Une erreur s'est produite lors de la préparation pour la mise en ligne. Création dossier temporaire impossible {0}. Vérifier les droits Windows.", Common.Upload_TempDirectoryPath), MsgBoxType.Err, "Action de mise en ligne avortée")
      Return False
    End If

    ' True only after the per-site folder was created. Every caller stops the upload on False.
    Return True

  End Function

  ''' <summary>
  ''' Fetches host parameters once per FTP connection. Non-FTP connections, or an FTP connection
  ''' whose ListParam already holds entries, return True at once. Otherwise GetParam is run, the
  ''' parameters are shown in FrmHostParam, and the result of saving the system config is returned.
  ''' Callers here ignore that result.
  ''' </summary>
  Private Shared Function GetPhpInfo() As Boolean
    If Common.GlobalConfiguration.WorkingSystem.OnlineConnection.TypeConnection <> WebSite.Config.BrilavikConnectionType.Ftp Then
      Return True
    End If

    Dim co As FTPConnection = CType(Common.GlobalConfiguration.WorkingSystem.OnlineConnection, FTPConnection)
    If co.ListParam.Count > 0 Then
      Return True
    End If

    If co.GetParam = False Then
      OEMsgBox(My.Resources.Text.MsgBox._0138, MsgBoxType.Err, "")
      Return False
    End If
    My.Forms.FrmHostParam.ShowDialog(co)


    Return Common.GlobalConfiguration.SaveSystemConfig(False)

  End Function

#Region "Upload complete"

  ''' <summary>
  ''' Enclenche la mise en ligne complete du projet (screenshot + sauvegarde pages + Export)
  ''' </summary>
  Friend Overloads Shared Sub CompleteUpload()
    ' Local folder copies skip the host-parameter fetch. The LightUpload and SiteSync variants
    ' call GetPhpInfo unconditionally.
    If Common.Upload_CurrentType <> Enu.TypeUpload.LocalfolderCopy Then
      GetPhpInfo()
    End If
    OELog.Write("Debut Mise en ligne complete (Site):", OELog.EnuLogType.Upload)

    ' Cancelling the save of open pages stops the upload before the wait dialog opens.
    If PageEdit.SaveBeforeUpload = Enu.FunctionReturn.Cancel Then Exit Sub
    Frm.WaitOpen(My.Resources.Text.Wait._0039, Frm.WaitIconType.Upload, True)
    Frm.WaitSetText2(My.Resources.Text.Wait._0145)
    ' The wait dialog stays open when this returns; the first-upload branch of Upload closes it
    ' after the config save.
    Common.GlobalConfiguration.WorkingSystem.CompleteUpload()

  End Sub


  ''' <summary>
  ''' Enclenche la mise en ligne complete du projet (screenshot + sauvegarde pages + Export)
  ''' </summary>
  Friend Overloads Shared Sub CompleteUpload(ByVal ListToUpload As List(Of String))
    If Common.Upload_CurrentType <> Enu.TypeUpload.LocalfolderCopy Then
      GetPhpInfo()
    End If
    OELog.Write("Debut Mise en ligne complete:", OELog.EnuLogType.Upload)
    ' Only the pages in ListToUpload go through the save-before-upload step, and the same list is
    ' passed on to the working system.
    If PageEdit.SaveBeforeUpload(ListToUpload) = Enu.FunctionReturn.Cancel Then Exit Sub
    Frm.WaitOpen(My.Resources.Text.Wait._0040, Frm.WaitIconType.Upload, True)
    Frm.WaitSetText2(My.Resources.Text.Wait._0039)
    Common.GlobalConfiguration.WorkingSystem.CompleteUpload(ListToUpload)

  End Sub


  Friend Shared Sub CompleteUploadSiteSync()
    ' No save-before-upload step runs here, and the list passed on holds one empty-string entry.
    ' The wait dialog is closed once the working system returns.
    GetPhpInfo()
    OELog.Write("Debut Mise en ligne Complet (SiteSync):", OELog.EnuLogType.Upload)
    Frm.WaitOpen(My.Resources.Text.Wait._0195, Frm.WaitIconType.Upload, True)
    Frm.WaitSetText2(My.Resources.Text.Wait._0039)
    Dim l As New List(Of String)
    l.Add("")
    Common.GlobalConfiguration.WorkingSystem.CompleteUpload(l)
    Frm.WaitClose()
  End Sub


  Friend Shared Sub LightUploadSiteSync()
    ' Same pattern as the complete SiteSync upload, but it calls the working system's LightUpload
    ' with the one-entry list.
    GetPhpInfo()
    OELog.Write("Debut Mise en ligne différentielle (SiteSync):", OELog.EnuLogType.Upload)
    Frm.WaitOpen(My.Resources.Text.Wait._0196, Frm.WaitIconType.Upload, True)
    Frm.WaitSetText2(My.Resources.Text.Wait._0039)
    Dim l As New List(Of String)
    l.Add("")

    Common.GlobalConfiguration.WorkingSystem.LightUpload(l)
    Frm.WaitClose()
  End Sub

#End Region


#Region "Upload light"

  ''' <summary>
  ''' Enclenche la mise en ligne differentielle du projet (Site+ screenshot + Sauvegarde page + export)
  ''' </summary>
  Friend Overloads Shared Sub LightUpload()
    GetPhpInfo()

    OELog.Write("Debut Mise en ligne différentielle (Site):", OELog.EnuLogType.Upload)

    ' Cancelling the save leaves before the wait dialog opens, so nothing has to be closed.
    If PageEdit.SaveBeforeUpload = Enu.FunctionReturn.Cancel Then Exit Sub
    Frm.WaitOpen(My.Resources.Text.Wait._0041, Frm.WaitIconType.Upload, True)
    Frm.WaitSetText2(My.Resources.Text.Wait._0039)
    Common.GlobalConfiguration.WorkingSystem.LightUpload()
  End Sub


  ''' <summary>
  ''' Enclenche la mise en ligne differentielle du projet (Site+ screenshot + Sauvegarde page + export)
  ''' </summary>
  Friend Overloads Shared Sub LightUpload(ByVal ListToUpload As List(Of String))
    GetPhpInfo()

    OELog.Write("Debut Mise en ligne différentielle : ", OELog.EnuLogType.Upload)

    ' The caller's list is used both for saving pages and for the differential upload.
    If PageEdit.SaveBeforeUpload(ListToUpload) = Enu.FunctionReturn.Cancel Then Exit Sub
    Frm.WaitOpen(My.Resources.Text.Wait._0042, Frm.WaitIconType.Upload, True)
    Frm.WaitSetText2(My.Resources.Text.Wait._0039)
    Common.GlobalConfiguration.WorkingSystem.LightUpload(ListToUpload)
  End Sub

#End Region


#Region "Export"

  ''' <summary>
  ''' Lance l'export du site dans son format définitif, prêt à la copie sur un serveur
  ''' </summary>
  Public Shared Sub ExportHtml()
    ' Cancelling the save returns before the wait dialog is opened or the log entry is written.
    If PageEdit.SaveBeforeUpload = Enu.FunctionReturn.Cancel Then Exit Sub
    Frm.WaitOpen(My.Resources.Text.Wait._0146, Frm.WaitIconType.Loading, False)
    Frm.WaitSetText2(My.Resources.Text.Wait._0147)

    OELog.Write("Export du site sur un dossier local :", OELog.EnuLogType.Upload)

    Frm.WaitClose()

  End Sub

#End Region

End Class
End Namespace
