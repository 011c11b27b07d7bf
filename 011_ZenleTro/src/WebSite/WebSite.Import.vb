Imports zenleTro.Tools
Imports zenleTro.Modules
Imports zenleTro.WebSite.Connection
Imports zenleTro.WebSite.SiteMap
Imports zenleTro.WebSite.Config

Namespace WebSite

    ''' <summary>
    ''' Joining a team project with a user key: the key file becomes the local system config and the
    ''' work copy is fetched from the team server (moved here from WebSite.2.vb, which is out of the build).
    ''' </summary>
    Partial Friend NotInheritable Class WebSite

        Friend Shared Sub UpdateLicence(ByVal NewLicencePath As String, ByVal LocalRootPath As String, ByVal NewConfigName As String)
            Frm.Wait.SetText2(My.Resources.Text.Wait._0160)
            ' Récupération du nom de l'ancien fichier de configuration
            Dim WorkConnection As New LocalConnection(ConnectionUsage.Work, LocalRootPath)
            Dim OldConfigName As String() = WorkConnection.GetListFile("", "*.ope")
            ' Only the first .ope file found is deleted. The new licence is then copied under the
            ' new name, replacing any file of that name.
            If OldConfigName.Length <> 0 Then
                Dim OldPath As String = OldConfigName(0)
                WorkConnection.Delete(OldPath)
            End If
            ' creation du nouveau fichier
            System.IO.File.Copy(NewLicencePath, Path.CombinePath(LocalRootPath, NewConfigName, "/"c), True)
        End Sub

        ''' <summary>
        ''' Returns False when the key file cannot be read or a setup step fails. The order is
        ''' config file, then key, then folder structure, then configuration, then the optional full
        ''' import.
        ''' </summary>
        Friend Shared Function Import(ByRef licencePath As String, ByVal localRootPath As String, ByVal CompleteImport As Boolean, ByRef newSystemConfigPath As String) As Boolean

            Dim WorkConnection As New LocalConnection(ConnectionUsage.Work, localRootPath)
            Dim KeyUserConn As New Config.KeyUserConn(licencePath)
            Dim KeyUser As Config.KeyUser = KeyUserConn.Open
            '#### VERIFY
            If KeyUser Is Nothing Then
                Return False
            End If
            '#### CREATION DU FICHIER USER
            Dim SystemConfigConn As New Config.SystemConfigConn()
            ' The TripleDES key is written to the user's keys folder under IDProject with the .key
            ' extension; a failed write aborts the import after the config file has already been
            ' saved.
            SystemConfigConn.Save(KeyUser.SystemConfig, newSystemConfigPath)

            '/!\ NE PAS OUBLIER DE SAUVER LES CLEs DANS LE DOSSIERS APPLICATION
            If Serialization.SerializeFile(KeyUser.TripleDES, Path.GetUserAppDataDirectory("keys") & "/" & KeyUser.SystemConfig.IDProject & ".key") = False Then
                oError.ShowUserError("01 2 3 04", "", "", "")
                Return False
            End If

            '-- CREATION DE LA STRUCTURE DE DOSSIER
            If WebSite.CreateNewStructureFolderSite(WorkConnection) = False Then
                oError.ShowUserError("01 2 3 02", "", "", "")
                Return False
            End If

            '-- Creation de la globalConfig
            Dim TmpGC As New Config.GlobalConfig(False, KeyUser.SystemConfig.WorkType, localRootPath)
            If TmpGC.Initialize(newSystemConfigPath, KeyUser.SystemConfig, True) = False Then Return False

            '#### IMPORT DES DOSSIERS ET FICHIER
            Dim ListDirectory As List(Of SiteMap.InfoFile)
            If CompleteImport = True Then
                Frm.Wait.SetText2(My.Resources.Text.Wait._0047)
                ListDirectory = New List(Of InfoFile)
                Frm.Wait.SetText2(My.Resources.Text.Wait._0048)
                Dim WorkMap As FilesMap = TmpGC.WorkingSystem.WorkConnection.GetListElement("", "", False, True)
                If WorkMap Is Nothing Then
                    Return False
                Else

                    Dim GarbagePath As String = Path.GetStructurePath(Enu.StructureType.Garbage, "", "")
                    Dim CommonPath As String = Path.GetStructurePath(Enu.StructureType.Common, "", "")

                    ' Garbage and Common are skipped. Folders are inserted at the front, reversing
                    ' their order, and files are appended, so every folder precedes every file in
                    ' the move list.
                    For Each infoMap As FilesMap In WorkMap.CollFolder
                        If infoMap.FileName = GarbagePath Or infoMap.FileName = CommonPath Then Continue For
                        ListDirectory.Insert(0, New InfoFile(infoMap.FilePath, Path.CombinePath(localRootPath, infoMap.FileName, "/"c), 0, True))
                    Next

                    For Each InfoMap As FilesMap In WorkMap.CollFile
                        ListDirectory.Add(New InfoFile(InfoMap.FilePath, Path.CombinePath(localRootPath, InfoMap.FilePath, "/"c), InfoMap.Size, False))
                    Next

                End If

                '#### SUPPRESSION DES DOSSIER INUTILE
                Frm.Wait.SetText2(My.Resources.Text.Wait._0049)
                Dim ListSynchro As List(Of String) = TmpGC.WorkingSystem.WorkConnection.MoveElement(ListDirectory, BrilavikConnection.ActionDirection.FromWorkConnection, True, False, False, True)
                ' No names back from MoveElement means nothing to report; otherwise the message
                ' picks the singular or plural text by count.
                If ListSynchro.Count = 0 Then Return True
                Dim msgResult As String
                If ListSynchro.Count = 1 Then
                    msgResult = My.Resources.Text.MsgBox._0022 & vbNewLine
                Else
                    msgResult = My.Resources.Text.MsgBox._0024 & vbNewLine
                End If
                For Each item As String In ListSynchro
                    msgResult &= " - " & item & vbNewLine
                Next
                msgResult &= My.Resources.Text.MsgBox._0023
                ModMsgBox.OEMsgBox(msgResult, ModMsgBox.MsgBoxType.Info, "")
            End If

            Return True
        End Function

        ''' <summary>
        ''' Parents are created before their children, such as Files before Files_Audio and
        ''' WEFiles_Image before WEFiles_Image_Skin. The first failure returns False and leaves the
        ''' folders already created in place.
        ''' </summary>
        Friend Shared Function CreateNewStructureFolderSite(ByVal LocalConnection As LocalConnection) As Boolean
            If LocalConnection.Create(Path.GetStructurePath(Enu.StructureType.Common, "", "")) Is Nothing Then Return False
            If LocalConnection.Create(Path.GetStructurePath(Enu.StructureType.BrilavikTmp, "", "")) Is Nothing Then Return False
            If LocalConnection.Create(Path.GetStructurePath(Enu.StructureType.Thumbnail, "", "")) Is Nothing Then Return False

            If LocalConnection.Create(Path.GetStructurePath(Enu.StructureType.Files, "", "")) Is Nothing Then Return False
            If LocalConnection.Create(Path.GetStructurePath(Enu.StructureType.Files_Audio, "", "")) Is Nothing Then Return False
            If LocalConnection.Create(Path.GetStructurePath(Enu.StructureType.Files_Flash, "", "")) Is Nothing Then Return False
            If LocalConnection.Create(Path.GetStructurePath(Enu.StructureType.Files_Image, "", "")) Is Nothing Then Return False
            If LocalConnection.Create(Path.GetStructurePath(Enu.StructureType.Files_Media, "", "")) Is Nothing Then Return False
            If LocalConnection.Create(Path.GetStructurePath(Enu.StructureType.Files_Other, "", "")) Is Nothing Then Return False
            If LocalConnection.Create(Path.GetStructurePath(Enu.StructureType.Files_Video, "", "")) Is Nothing Then Return False

            If LocalConnection.Create(Path.GetStructurePath(Enu.StructureType.Garbage, "", "")) Is Nothing Then Return False

            If LocalConnection.Create(Path.GetStructurePath(Enu.StructureType.WEFiles, "", "")) Is Nothing Then Return False
            If LocalConnection.Create(Path.GetStructurePath(Enu.StructureType.WEFiles_Client, "", "")) Is Nothing Then Return False
            If LocalConnection.Create(Path.GetStructurePath(Enu.StructureType.WEFiles_Css, "", "")) Is Nothing Then Return False
            If LocalConnection.Create(Path.GetStructurePath(Enu.StructureType.WEFiles_Image, "", "")) Is Nothing Then Return False
            If LocalConnection.Create(Path.GetStructurePath(Enu.StructureType.WEFiles_Image_Skin, "", "")) Is Nothing Then Return False
            If LocalConnection.Create(Path.GetStructurePath(Enu.StructureType.WEFiles_Server, "", "")) Is Nothing Then Return False
            If LocalConnection.Create(Path.GetStructurePath(Enu.StructureType.Templates, "", "")) Is Nothing Then Return False


            Return True
        End Function

    End Class
End Namespace
