Imports System.IO
Imports zenleTro.WebSite.Config
Imports zenleTro.WebSite.Connection

Namespace Tools

Public Class Enu
    <Serializable>
    Public Enum FilesMapType
        Folder
        DataFile
        DefaultDataFile = 14
        RessourceFile = 2
        Image
        Audio
        Video
        Unknows
        RootSite
        Document
        Texte
        Internet
        Other
        All
        ParentFolder
        ConfigFolder
        UserRessourceFolder
        BackupFolder
        Zip = 20
        Flash = 21
        Temporary = 30
        DataFileUpdate
        DataFileTemplate
        PhpJs
        Xml
    End Enum
    Public Enum ProgLanguage As Short
        Html
        Php
        Js
    End Enum
    Public Enum EnuPriorityImageResize As Short
        None
        Vertical
        Horizontal
        Proportionnal
    End Enum
    Public Enum DateCompare
        Idem
        Newer
        Older
    End Enum
    Public Enum TypeUpload As Short
        CompleteSite
        CompleteSiteWithoutRessource
        CompleteSiteSync
        CompleteSelection
        LightSite = 10
        LightsiteSync = 12
        LightSelection = 13
        LocalfolderCopy = 14
        Cache
        none = 100
    End Enum
    Public Enum EnuSnapShootType As Short
        Before = 0
        After = 1
    End Enum
    Public Enum StructureType
        Ordinateur
        Bureau
        Personnel
        MyDocument
        Temp
        MyPictures
        Application = 100
        LogAppData = 102
        LogProject = 104
        DefaultWebSiteFolder = 103
        ApplicationConfig = 105
        ApplicationConfigFile
        ApplicationOpenRecentProject
        ApplicationLocalConfig
        SiteSync
        ''' <summary>
        ''' Fichier de configuration de ADVFtp
        ''' </summary>
        AdvFTPConfigFile
        WebSiteModel
        WebSiteModelDefault
        XmlUserToolsBox
        XmlUserDockManager
        XmlDefaultUserDockManager = 1140
        CustomDictionary = 115
        Chromium
        ChromiumCache
        ChromiumLogFile
        Common = 200
        BrilavikTmp
        Garbage
        WEFiles
        Templates
        Thumbnail
        Upload
        Data
        templatesControls
        Translation
        Files
        Files_Audio = 220
        Files_Flash
        Files_Image
        Files_Media
        Files_Other
        Files_Video
        Files_Fonts
        WEFiles_Client = 230
        WEFiles_Css
        WEFiles_Image
        WEFiles_Image_Skin = 234
        WEFiles_Server = 233
        WEFiles_Font = 235
        Config = 300
        ConfigLinkMap
        ConfigUser
        ConfigGarbage
        ConfigLock
        ConfigSite
        SiteMap = 307
        RobotSiteMap = 306
        TranslationConfig = 311
        TranslationSaveConfig = 312
        ConfigSiteUploadAllFileList = 308
        XmlUpload = 310
        ProjectLock = 400
        PaletteFile
        ElemFrame
        DBStructure = 500
    End Enum
    ''' <summary>
    ''' Définit 2 sites en temps que un
    ''' </summary>
    ''' <remarks>1 = TwoInOne, 0 = Independent</remarks>
    Friend Enum TeamWorkConfiguration As Short
        Independent = 0
        TwoInOne = 1
    End Enum

    Public Enum FunctionReturn As Short
        No = 0
        Yes = 1
        Cancel = 2
    End Enum

    Public Enum TypeRegularExpression
        Email = 1
    End Enum
End Class

#Region "---  FILES ---"

Public NotInheritable Class File
    Private Shared _FilesExcludedFromSauvegardeZIP As String() = {"Common/GL/Results.db",
                                                                  "Common/GL/Results.db".Replace(".db", ".db-journal")}

#Region "Is"

    ''' <summary>
    ''' Teste si un fichier est un fichier utilisé par le system.
    ''' Ou si c'est un contenu HTML (ou autre) du site.
    ''' </summary>
    ''' <param name="RelativFileName">Nom relatif au site feuille (default.htm)</param>
    ''' <param name="AbsolutFileName">Nom absolut (CCF_4005A2_2300.lock ou Files/Garbage/CCF_4005A2_5400.lock)</param>
    ''' <returns>True OU False</returns>
    ''' <remarks></remarks>
    Friend Shared Function IsBrilavikFile(ByVal RelativFileName As String, ByVal AbsolutFileName As String, ByVal FilesList As String()) As Boolean
        ' The extension is read from the relative name, but the association lookups below
        ' strip it from the absolute name, so both must end with the same file name.
        Dim Extension As String
        Extension = Path.GetFileExtention(RelativFileName)

        ' System extensions are tested first, so a file such as "default.dat.upd" is classed
        ' as a system file even though it names a page.
        If Extension = ".kope" Then Return True
        If Extension = ".ope" Then Return True
        If Extension = ".tmp" Then Return True
        If Extension = ".lock" Then Return True
        If Extension = ".upd" Then Return True

        ' Page sheets are always site content and never need an association check.
        If Extension = ".dat" OrElse Extension = ".tdat" Then Return False

        If Extension = ".php" Then
            ' A PHP file counts as a system file only when it belongs to a page, e.g.
            ' "Files/page.php" becomes "Files/page", which is looked up as "Files/page.dat" or
            ' "Files/page.tdat".
            Return IsAssociatFile(AbsolutFileName.Remove(AbsolutFileName.LastIndexOf(".")), FilesList)
        End If

        If Extension = ".js" Then
            'en attente de connaitre les ".js" qui ont besoin d'un parralélisme.
            Return IsAssociatFile(AbsolutFileName.Remove(AbsolutFileName.LastIndexOf(".")), FilesList)
        End If

        'cas spécifique des fichiers htaccess
        If Extension = ".htaccess" Then
            ' Every .htaccess file is classed as a system file, with no association check.
            Return True
        End If

        'cas spécifique pour les fichiers robots.txt
        If Extension = ".txt" Then
            ' This is an exact, case-sensitive match on the whole relative name, so only a
            ' root-level "robots.txt" matches; any other .txt file yields False.
            If String.Equals(RelativFileName, "robots.txt") Then
                Return True
            End If
        Else
            'cas d'espèce pour certains modules tiers, vu qu'on ne peut pas intervenir sur le code tiers
            'la méthode normale ne peut pas fonctionner car ces page sont constituer de fichier htaccess avec code et rien d'autres
            If AbsolutFileName.Contains(".") = False Then Return False
            ' Any extension beginning with ".htpasswd" is classed as a system file before the
            ' association check runs.
            If Path.GetFileExtention(RelativFileName).StartsWith(".htpasswd") Then Return True
            ' Every remaining extension uses the same page-association rule as .php and .js.
            Return IsAssociatFile(AbsolutFileName.Remove(AbsolutFileName.LastIndexOf(".")), FilesList)
        End If


    End Function

    ''' <summary>Détermine si un fichier est un fichier associé à une page.</summary>
    ''' <param name="FileNameWhitoutExt">Nom du fichier sans les extension</param>
    ''' <param name="filesList">La liste des fichiers Dat/Tdat à seatchIn</param>
    ''' <returns>True Si c'est un fichier associé, sinon False</returns>
    ''' <remarks></remarks>
    Private Shared Function IsAssociatFile(ByVal FileNameWhitoutExt As String, ByVal filesList As String()) As Boolean

        ' A name that still holds a dot after one extension was removed, e.g. "page.inc" from
        ' "page.inc.php", is treated as associated without looking anything up.
        If FileNameWhitoutExt.Contains(".") Then Return True

        ' A "(var)" suffix (5 characters) is dropped, so "page(var).php" is matched against
        ' "page.dat" or "page.tdat".
        If FileNameWhitoutExt.EndsWith("(var)") Then FileNameWhitoutExt = FileNameWhitoutExt.Substring(0, FileNameWhitoutExt.Length - 5)
        Dim FNameD As String = FileNameWhitoutExt & ".dat"
        Dim FNameT As String = FileNameWhitoutExt & ".tdat"

        If filesList.Contains(FNameD) Then Return True
        If filesList.Contains(FNameT) Then Return True

        Return False

    End Function

    Friend Shared Function IsAssociatFile(relativeFilePath As String, workConnexion As BrilavikConnection) As Boolean
        If (relativeFilePath.Contains(".") = False) Then Return False
        Dim keyFilePath As String = relativeFilePath.Remove(relativeFilePath.LastIndexOf("."))

        If keyFilePath.Contains(".") Then Return True

        Dim keyDatFile As String = keyFilePath & ".dat"
        Dim keyTdatFile As String = keyFilePath & ".tdat"

        If workConnexion.Exist(keyDatFile) Then Return True
        If workConnexion.Exist(keyTdatFile) Then Return True

        Return False

    End Function

    ''' <summary>
    ''' Indique que le fichier est un fichier d'upload
    ''' </summary>
    Friend Shared Function IsUploadFile(filePath As String) As Boolean
        Select Case Path.GetFileExtention(filePath).ToLower
            Case ".htm", ".css", ".js", ".php", ".asp", ".aspx"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Signale si le document est un document principal et que les annexes doivent être prise en charge
    ''' </summary>
    Friend Shared Function IsMainfile(fileExtension As String) As Boolean

        If fileExtension.ToLower.Equals(".dat") OrElse
            fileExtension.ToLower.Equals(".tdat") Then Return True
        Return False

    End Function

    ''' <summary>
    ''' Update l'extension d'un fichier référencé
    ''' </summary>
    Friend Shared Function UpdateFilePath(filePath As String) As String
        Return filePath & ".upd"
    End Function
#End Region

    Friend Shared Function IsTemplate(path As String) As Boolean
        Return String.Equals(OEIO.Path.GetExtension(path, True, True), ".tdat")
    End Function
    Public Shared Function IsInGarbage(path As String) As Boolean
        Return If(path.StartsWith("Garbage"), True, False)
    End Function

    Friend Shared Function SearchFileName(parentRoot As String, connection As BrilavikConnection, baseName As String, extension As String) As String
        Dim fileName = String.Format(baseName, "").TrimEnd
        fileName &= extension
        Dim absoluteFilePath = Path.CombinePath(parentRoot, fileName, "/"c)
        Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0121, absoluteFilePath), True)
        If connection.FileNameExist(absoluteFilePath, False) = OESuccess.Yes OrElse
            Frm.FindFrmPageEdit(absoluteFilePath) IsNot Nothing Then

            Dim nbr As Integer = 1
            While True
                fileName = String.Format(baseName, "(" & nbr.ToString & ")") & extension
                absoluteFilePath = Path.CombinePath(parentRoot, fileName, "/"c)
                If connection.FileNameExist(absoluteFilePath, False) <> OESuccess.Yes AndAlso
                    Frm.FindFrmPageEdit(absoluteFilePath) Is Nothing Then
                    Exit While
                End If
                nbr += 1
            End While
            Return fileName
        Else
            Return fileName
        End If
    End Function

    ''' <summary>
    ''' Parcourt une suite de nom de fichier jusqu'à en trouver un valide 
    ''' </summary>
    ''' <param name="basename">nom de base du fichier</param>
    ''' <param name="extension">L'extension</param>
    ''' <remarks></remarks>
    Friend Shared Function SearchExactFileName(parentRoot As String, connection As BrilavikConnection, baseName As String, extension As String) As String
        Dim fileName As String = baseName & extension
        Dim absoluteFilePath As String = Path.CombinePath(parentRoot, fileName, "/"c)

        Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0121, absoluteFilePath), True)
        If connection.FileNameExist(absoluteFilePath, True) = OESuccess.Yes Then
            Dim find As Boolean = True
            Dim increment As Integer = 1
            While find
                fileName = baseName & "_" & increment.ToString & extension
                absoluteFilePath = Path.CombinePath(parentRoot, fileName, "/"c)
                If connection.FileNameExist(absoluteFilePath, True) <> OESuccess.Yes Then Exit While

                increment += 1
            End While
            Return fileName
        Else
            Return fileName
        End If
    End Function

    ''' <summary>
    ''' Controle la présence d'une liste de fichier et retourne le nombre lorsqu'au moins un est identifié
    ''' </summary>
    ''' <param name="folderPath">Adresse des fichiers dans lequel chercher</param>
    ''' <param name="fileNameArray">Liste des fichiers à chercher</param>
    ''' <param name="namePartToChange">Partie du nom à modifier</param>
    ''' <param name="nameModification">Nouvelle partie pour le nom</param>
    ''' <param name="deleteIfExist">Supprime les fichiers trouvés</param>
    ''' <param name="outputListExist">Liste des fichiers trouvés</param>
    ''' <remarks></remarks>
    Friend Shared Function CheckListFilesExist(folderPath As String, fileNameArray As String(), Optional namePartToChange As String = "",
                                               Optional nameModification As String = "", Optional deleteIfExist As Boolean = False,
                                               Optional outputListExist As List(Of String) = Nothing) As Integer
        Try
            If outputListExist IsNot Nothing Then outputListExist.Clear()
            If String.IsNullOrEmpty(folderPath) OrElse
                fileNameArray Is Nothing OrElse
                fileNameArray.Length < 1 Then Return 0

            Dim oeFolder As New OEIO.DirectoryInfo(folderPath, True, True)
            If oeFolder.Exists(True, True) <> OESuccess.Yes Then Return 0

            Dim nbrFileFind As Integer = 0

            For Each fileItem In fileNameArray
                Dim fileName As String = fileItem
                If namePartToChange IsNot Nothing AndAlso Not namePartToChange = "" AndAlso
                    nameModification IsNot Nothing AndAlso Not nameModification = "" Then
                    fileName = StringEx.ReplaceIgnoreCase(fileName, namePartToChange, nameModification)
                End If

                Dim filePath As String = Path.CombinePath(folderPath, fileName, "/"c)
                Dim oeFile As New OEIO.FileInfo(filePath, True, True)
                If oeFile.Exists(True, True) = OESuccess.Yes Then
                    nbrFileFind += 1
                    If outputListExist IsNot Nothing Then outputListExist.Add(fileName)
                    If deleteIfExist Then
                        oeFile.Delete(True, True)
                    End If
                End If
            Next

            Return nbrFileFind
        Catch
            Return 0
        End Try
    End Function
#Region "Date"

    ''' <summary>
    ''' contrôle si un fichier est modifié par rapport à un autre en comparant la date et la taille
    ''' </summary>
    ''' <param name="fileLocal">Fichier à checker</param>
    ''' <param name="fileRemoteSize">Taille du fichier de repère</param>
    ''' <param name="fileRemoteModified">Date du fichier de repère</param>
    ''' <returns>Oui s'ils sont identique</returns>
    Friend Shared Function IsModify(fileLocal As OEIO.FileInfo, fileRemoteSize As Long,
                                   fileRemoteModified As DateTime) As OESuccess
        Dim dateCpt As DateTime = New DateTime
        If fileLocal.Length(True, True) <> fileRemoteSize Then Return OESuccess.Yes

        If DateTime.Compare(dateCpt, fileRemoteModified) <> 0 AndAlso
            fileLocal.LastWriteTime(True, True) <> fileRemoteModified Then Return OESuccess.Yes

        Return False
    End Function

    ''' <summary>
    ''' Compare 2 fichiers
    ''' </summary>
    Friend Shared Function IsModify(path As String, fileRemoteSize As Long,
                                   fileRemoteModified As DateTime) As OESuccess
        Dim fileL As New OEIO.FileInfo(path, True, True)
        If fileL.IsValide() <> OESuccess.Yes Then Return OESuccess.Err

        Return IsModify(fileL, fileRemoteSize, fileRemoteModified)
    End Function


    ''' <summary>
    ''' Compare une date avec la date de modification implantée dans le fichier de nom fichier
    ''' </summary>
    ''' <param name="relativeFilePath">Répertoire où se trouve le fichier</param>
    ''' <param name="rootPath">Le chemin absolue racine</param>
    Friend Shared Sub UpdateDate(relativeFilePath As String, rootPath As String, updateDate As DateTime)
        Dim dateCpt As DateTime = New DateTime
        If DateTime.Compare(updateDate, dateCpt) = 0 Then Exit Sub
        Dim filep As New OEIO.FileInfo(Path.CombinePath(relativeFilePath, rootPath, "/"c), True, True)
        If Not filep.Exists(True, True) = OESuccess.Yes Then Exit Sub
        filep.SetLastWriteTime(updateDate, False, True)
    End Sub


    ''' <summary>
    ''' change la date modification du fichier
    ''' </summary>
    ''' <param name="absoluteFilePath">Chemin absolue du fichier</param>
    Friend Shared Sub UpdateDate(absoluteFilePath As String, updateDate As DateTime)
        Dim dateCpt As DateTime = New DateTime
        If DateTime.Compare(updateDate, dateCpt) = 0 Then Exit Sub
        Dim filep As New OEIO.FileInfo(absoluteFilePath, True, True)
        If Not filep.Exists(True, True) = OESuccess.Yes Then Exit Sub
        filep.SetLastWriteTime(updateDate, False, True)
    End Sub
#End Region
    ''' <summary>
    ''' Créer un fichier .upd
    ''' </summary>
    ''' <param name="filePath">Adresse absolue du fichier à associer</param>
    ''' <remarks></remarks>
    Friend Shared Function CreateUpdateFile(filePath As String) As Boolean
        If Common.GlobalConfiguration Is Nothing OrElse
            String.IsNullOrEmpty(Common.GlobalConfiguration.LocalRootPath) Then Return False

        Dim localConnection As New LocalConnection(ConnectionUsage.Work, Common.GlobalConfiguration.LocalRootPath)
        Dim updateFilePath As String = File.UpdateFilePath(filePath)
        Return localConnection.WriteFile(updateFilePath, Now.ToShortDateString)
    End Function

#Region "IO"


#Region "Droits"

    ''' <summary>
    ''' Test les droits d'écriture d'un répertoire
    ''' </summary>
    Friend Shared Function TestDirectoryRight(path As String) As Boolean
        Dim checkfile As String = IO.Path.Combine(path, "RightTest.tmp")

        If Not IO.Directory.Exists(path) Then
            zenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0163 & " " & vbNewLine & path, zenleTro.Modules.ModMsgBox.MsgBoxType.Critique, "")
            Return False
        End If

        Try
            If IO.File.Exists(checkfile) Then IO.File.Delete(checkfile)

            Using sw As StreamWriter = IO.File.CreateText(checkfile)
                sw.Write("0")
                sw.Close()
            End Using
            IO.File.Delete(checkfile)
            Return True
        Catch ex As Security.SecurityException
        Catch ex2 As UnauthorizedAccessException
        Catch ex As Exception
            OEBug.Show(ex, "Path:" & path, "")
        End Try
    End Function

#End Region


#Region "Compress"

    ''' <summary>
    ''' Décompresse un fichier .zip
    ''' </summary>
    Friend Shared Function UnZip(sourcePath As String, destinationPath As String) As Boolean
        Return Frm.Wait.RunFunction(AddressOf UnZip, New Wait.ActionArg(Of String, String)(sourcePath, destinationPath),
                                       My.Resources.Text.Other._0135, "", Wait.WaitIconType.Loading)
    End Function

    Friend Shared Function UnZip(actionArgs As Wait.ActionArg(Of String, String)) As Boolean
        Try
            Dim sourcePath As String = actionArgs.Argument1
            Dim destinationPath As String = actionArgs.Argument2
            Dim zipInput As ICSharpCode.SharpZipLib.Zip.ZipInputStream
            Dim outputfileStream As FileStream = Nothing
            zipInput = New ICSharpCode.SharpZipLib.Zip.ZipInputStream(New FileStream(sourcePath, FileMode.Open, FileAccess.Read))
            Dim theEntry As ICSharpCode.SharpZipLib.Zip.ZipEntry = zipInput.GetNextEntry()
            System.IO.Directory.CreateDirectory(destinationPath)
            While theEntry IsNot Nothing
                If theEntry.IsDirectory Then
                    System.IO.Directory.CreateDirectory(destinationPath & "\" & theEntry.Name)
                Else
                    Frm.Wait.SetText2(My.Resources.Text.Other._0136 & " " & theEntry.Name, True)
                    If System.IO.Directory.Exists(destinationPath & "\" & System.IO.Path.GetDirectoryName(theEntry.Name)) = False Then
                        System.IO.Directory.CreateDirectory(destinationPath & "\" & System.IO.Path.GetDirectoryName(theEntry.Name))
                    End If

                    outputfileStream = New FileStream(destinationPath & "\" & theEntry.Name, FileMode.OpenOrCreate, FileAccess.Write)

                    Dim intSize As Integer
                    Dim bytes(4096) As Byte
                    intSize = zipInput.Read(bytes, 0, 4096)
                    While intSize > 0
                        outputfileStream.Write(bytes, 0, intSize)
                        intSize = zipInput.Read(bytes, 0, 4096)
                    End While

                    outputfileStream.Close()
                End If

                Try
                    theEntry = zipInput.GetNextEntry()
                Catch exc As Exception
                    theEntry = Nothing
                End Try
            End While
            If zipInput IsNot Nothing Then zipInput.Close()
            If outputfileStream IsNot Nothing Then outputfileStream.Close()
            Return True
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
            OError.ShowUserError("00 0 0 06", "", "", "")
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Compresse un répertoire en fichier zip
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function ZipFolder(outPathname As String, folderName As String, Optional compressLevel As Integer = 3, Optional includeBaseFolder As Boolean = False, Optional password As String = Nothing) As Boolean
        Return Frm.Wait.RunFunction(AddressOf ZipFolder, New Wait.ActionArg(Of String, String, Integer, Boolean, String)(outPathname, folderName, compressLevel, includeBaseFolder, password),
                                       My.Resources.Text.Other._0137, "", Wait.WaitIconType.Loading)
    End Function

    Public Shared Function ZipFolder(actionArgs As Wait.ActionArg(Of String, String, Integer, Boolean, String)) As Boolean
        Try

            Dim outPathname As String = actionArgs.Argument1
            Dim folderName As String = actionArgs.Argument2
            Dim compressLevel As Integer = actionArgs.Argument3
            Dim includeBaseFolder As Boolean = actionArgs.Argument4
            Dim password As String = actionArgs.Argument5

            Dim fsOut As FileStream = IO.File.Create(outPathname)
            Dim zipStream As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(fsOut)
            zipStream.SetLevel(compressLevel) '0-9, 9 being the highest level of compression
            zipStream.Password = password  ' optional. Null is the same as not setting.
            folderName = folderName.Replace("/", "\")
            If folderName.EndsWith("\") = True Then
                ' Remove trailing slash as a precaution
                folderName = folderName.Substring(0, folderName.Length - 1)
            End If
            Dim pathNameOffset As Integer
            If includeBaseFolder Then
                pathNameOffset = (folderName.LastIndexOf("\") + 1)
            Else
                pathNameOffset = (folderName.Length + 1)
            End If
            CompressFolder(folderName, zipStream, pathNameOffset)

            zipStream.IsStreamOwner = True
            ' Makes the Close also Close the underlying stream
            zipStream.Close()

            Return True
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Compresse un fichier dans l'archive
    ''' </summary>
    ''' <param name="path">chemin complet du dossier a compresser</param>
    ''' <param name="zipStream">The stream being used to create the zip</param>
    ''' <param name="folderOffset">Character offset at which to snip the path to each file</param>
    Private Shared Sub CompressFolder(path As String, zipStream As ICSharpCode.SharpZipLib.Zip.ZipOutputStream, folderOffset As Integer)
        Dim files As String() = IO.Directory.GetFiles(path)
        For Each filename As String In files

            Dim fi As New IO.FileInfo(filename)

            Dim entryName As String = filename.Substring(folderOffset)
            Dim fileEntryName As String = entryName.Replace("\", "/")
            Dim fileToExcluded As Boolean = False
            For Each excludedFile In _FilesExcludedFromSauvegardeZIP
                If fileEntryName.EndsWith(excludedFile) Then
                    fileToExcluded = True
                    Exit For
                End If
            Next

            If fileToExcluded = False Then
                Frm.Wait.SetText2(My.Resources.Text.Other._0136 & " " & entryName, True)
                entryName = ICSharpCode.SharpZipLib.Zip.ZipEntry.CleanName(entryName)
                Dim newEntry As New ICSharpCode.SharpZipLib.Zip.ZipEntry(entryName)
                newEntry.DateTime = fi.LastWriteTime
                newEntry.Size = fi.Length

                Dim buffer As Byte() = New Byte(4095) {}

                Try
                    Using streamReader As IO.FileStream = IO.File.OpenRead(filename)
                        zipStream.PutNextEntry(newEntry)
                        ICSharpCode.SharpZipLib.Core.StreamUtils.Copy(streamReader, zipStream, buffer)
                        zipStream.CloseEntry()
                    End Using
                Catch ex As Exception
                    ' DO nothing
                End Try
            End If
        Next
        Dim folders As String() = IO.Directory.GetDirectories(path)
        For Each folder As String In folders
            CompressFolder(folder, zipStream, folderOffset)
        Next
    End Sub
#End Region

#Region "Copy"
    ''' <summary>
    ''' Copie un répertoire de façon recursive
    ''' </summary>
    ''' <param name="sourceDirName">Chemin absolue du dossier source</param>
    ''' <param name="destDirName">Chemin absolue du dossier de destination</param>
    ''' <param name="copySubDirs">Lance la copie récursive</param>
    ''' <remarks>http://msdn.microsoft.com/en-us/library/bb762914.aspx</remarks>
    Friend Shared Sub DirectoryCopy(sourceDirName As String, destDirName As String, copySubDirs As Boolean, Optional removeReadOnly As Boolean = False, Optional copyByReadWriteContent As Boolean = False)

        ' Get the subdirectories for the specified directory.
        Dim dir As DirectoryInfo = New DirectoryInfo(sourceDirName)
        Dim dirs As DirectoryInfo() = dir.GetDirectories()

        If Not (dir.Exists) Then
            Throw New DirectoryNotFoundException(
                "Source directory does not exist or could not be found: " _
                    & sourceDirName)
        End If

        ' If the destination directory doesn't exist, create it.
        If Not (Directory.Exists(destDirName)) Then
            Directory.CreateDirectory(destDirName)
        End If

        ' Get the files in the directory and copy them to the new location.
        Dim files As FileInfo() = dir.GetFiles()
        For Each sourceFile In files
            Try
                If copyByReadWriteContent = False Then
                    sourceFile.CopyTo(IO.Path.Combine(destDirName, sourceFile.Name), False)
                Else
                    OEIO.File.CopyByReadWrite(sourceFile.FullName, Path.CombinePath(destDirName, sourceFile.Name, "/"c))
                End If
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try

        Next

        ' If copying subdirectories, copy them and their contents to new location.
        If copySubDirs Then
            For Each subdir In dirs
                DirectoryCopy(subdir.FullName, IO.Path.Combine(destDirName, subdir.Name), copySubDirs, False, copyByReadWriteContent)
            Next
        End If

        If removeReadOnly Then
            RemoveReadOnlyAttributesRecursive(destDirName)
        End If

    End Sub

#End Region

    Friend Shared Function RemoveReadOnlyAttributesRecursive(folder As String) As Boolean
        Dim returnValue As Boolean = True
        Try

            ' Remove attributes from files or subdirectories in the current folder.
            For Each filename As String In My.Computer.FileSystem.GetFiles(folder)
                Try
                    System.IO.File.SetAttributes(filename, IO.FileAttributes.Normal)
                Catch ex As Exception
                    returnValue = False
                End Try
            Next

            ' Remove attributes from next level of subfolders.
            For Each subfolder As String In My.Computer.FileSystem.GetDirectories(folder)
                returnValue = returnValue And RemoveReadOnlyAttributesRecursive(subfolder)
            Next

        Catch
            Return False
        End Try
        Return returnValue
    End Function
End Class
#End Region
End Namespace
