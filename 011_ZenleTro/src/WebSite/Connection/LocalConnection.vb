' Implements a connection whose storage is a folder on the local disk. Each relative path a method
' receives is joined to the root held in _ConnectionPath and handled through the OEIO file and
' directory types. Test checks that root before use. The listing methods turn folder contents into
' name arrays or SiteMap.FilesMap trees, and the copy and move helpers send elements between the
' root and outside absolute paths according to an ActionDirection. Lock files and the site map are
' read from the same root: GetSiteMap combines a recursive folder walk, lock data from
' GetOpenLockCfg and serials from a links map, so the root must be set before any path-based
' member runs.
Imports zenleTro.OEIO
Imports ZenleTro.Modules

Namespace WebSite.Connection
    ''' <summary>
    ''' The class is serializable, but its only field of its own is marked NonSerialized, so a
    ''' deserialized instance has a Nothing root until ConnectionPath is assigned again. Every
    ''' method that combines or strips paths depends on that root.
    ''' </summary>
    <Serializable> _
    Friend NotInheritable Class LocalConnection
        Inherits BrilavikConnection


#Region "Property"

        'Local
        <NonSerialized()> Private _ConnectionPath As String
        ''' <summary>
        ''' The setter stores the value exactly as given, while the constructor first passes the
        ''' path through SlashConverter. Several methods turn absolute paths into relative ones by
        ''' removing Length + 1 characters, so the stored root must have the same length as the root
        ''' prefix of those absolute paths.
        ''' </summary>
        Friend Property ConnectionPath() As String
            Get
                Return _ConnectionPath
            End Get
            Set(ByVal value As String)
                _ConnectionPath = value
            End Set
        End Property

#End Region

#Region "Create"

        'New String Connection to Launch Test
        Public Sub New(ByVal ConnectionUsage As Config.ConnectionUsage, ByVal Path As String)
            MyBase.New(ConnectionUsage)
            TypeConnection = Config.BrilavikConnectionType.Local
            Activated = True
            ' An empty or null path only raises the user error. Construction still goes on, and
            ' the root becomes whatever SlashConverter returns for that input, so later calls must
            ' not assume a usable root.
            If String.IsNullOrEmpty(Path) Then
                OError.ShowUserError("01 4 1 05")
            End If
            ' Separators are normalised once here, so later CombinePath calls build on a single
            ' root form.
            _ConnectionPath = Tools.Path.SlashConverter(Path)
        End Sub

        'Destructor puis nothing
        Friend Overrides Sub Dispose()
            ' The base class releases its state first. Clearing the root afterwards means any
            ' path-based call made after Dispose works on a Nothing root.
            MyBase.Dispose()

            '########
            'Local
            '########
            _ConnectionPath = Nothing
        End Sub

        ''' <summary>
        ''' Returning the root means string formatting or display of a connection shows its folder
        ''' path.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return ConnectionPath
        End Function


#End Region

#Region "Shared"

        ''' <summary>
        ''' Copies a whole folder to a new absolute location.
        ''' </summary>
        Friend Shared Function ImportFolder(ByVal AbsoluteSourcePath As String, ByVal AbsoluteDestinationPath As String) As OESuccess
            ' The wait form gets one progress text before the source check and another before the
            ' recursive copy. A missing source returns Err without creating anything at the
            ' destination.
            Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0102)
            If Directory.Exists(AbsoluteSourcePath) <> OESuccess.Yes Then
                OError.ShowUserError("01 2 0 20")
                Return OESuccess.Err
            End If
            Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0103)
            ' ShowError is passed as True and LogError keeps its default True, so each failing
            ' file copy is both shown and logged by CopyTo.
            Return CopyDirectory(New DirectoryInfo(AbsoluteSourcePath), New DirectoryInfo(AbsoluteDestinationPath), True)
        End Function

        ''' <summary>
        ''' Recursive copy of a folder into the destination folder.
        ''' </summary>
        Friend Shared Function CopyDirectory(ByVal source As DirectoryInfo, ByVal destination As DirectoryInfo, ByVal ShowError As Boolean, Optional ByVal LogError As Boolean = True) As OESuccess
            ' Both folders are validated before the disk is touched, and an invalid one gives Err.
            ' Or evaluates both IsValide calls even when the first already fails.
            If Not (source.IsValide = OESuccess.Yes) Or Not (destination.IsValide = OESuccess.Yes) Then
                Return OESuccess.Err
            End If
            ' The destination is created on demand, so copying into a new folder needs no separate
            ' create step.
            If destination.Exists = OESuccess.No Then destination.Create()
            ' Files are copied before subfolders. The first file that does not return Yes stops
            ' the whole copy with No, and anything already copied stays at the destination.
            For Each FileItem As FileInfo In source.GetFiles
                If CopyFile(FileItem, Tools.Path.CombinePath(destination.FullName, FileItem.Name), ShowError, LogError) <> OESuccess.Yes Then
                    Return OESuccess.No
                End If
            Next
            For Each SubFolder As DirectoryInfo In source.GetDirectories
                ' CreateSubdirectory supplies the matching target folder for each child. Only a No
                ' from the recursive call stops the loop; an Err from a child that failed
                ' validation lets the remaining subfolders continue.
                If CopyDirectory(SubFolder, destination.CreateSubdirectory(SubFolder.Name), ShowError, LogError) = OESuccess.No Then
                    Return OESuccess.No
                End If
            Next
            Return OESuccess.Yes
        End Function

        Friend Shared Function CopyFile(ByVal FileSource As FileInfo, ByVal DestinationPath As String, ByVal ShowError As Boolean, Optional ByVal LogError As Boolean = True) As OESuccess
            ' The wait text is formatted with the file name so that each copied file shows up in
            ' the progress display.
            Tools.Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0018, FileSource.Name))
            ' The copy counts as successful when CopyTo returns an object; a Nothing result
            ' becomes No. The error display and logging are left to CopyTo through the two flags.
            If FileSource.CopyTo(True, DestinationPath, ShowError, LogError) IsNot Nothing Then
                Return OESuccess.Yes
            End If
            Return OESuccess.No
        End Function

        ''' <summary>
        ''' Returns the total length of a folder, -1 if error.
        ''' </summary>
        Friend Shared Function GetFolderLength(ByVal AbsoluteFolderPath As String) As Long
            ' Computes the size recursively: subfolders first, then the files directly inside. An
            ' invalid folder returns -1.
            Dim FolderInfo As New DirectoryInfo(AbsoluteFolderPath)
            If FolderInfo.IsValide <> OESuccess.Yes Then Return -1
            Dim TotalLength As Long = 0
            ' The result of each subfolder is added to the total exactly as it is returned.
            For Each SubFolder As DirectoryInfo In FolderInfo.GetDirectories
                TotalLength += GetFolderLength(SubFolder.FullName)
            Next
            For Each FileInfoe As FileInfo In FolderInfo.GetFiles
                ' A file reporting length -1 ends the whole call at once with -1, discarding the
                ' partial total. For example, files of 10 and -1 bytes give -1, not 9.
                If FileInfoe.Length = -1 Then Return -1
                TotalLength += FileInfoe.Length
            Next
            Return TotalLength
        End Function

#End Region

#Region "Test"

        ''' <summary>
        ''' Tests the local path before opening the connexion
        ''' </summary>
        Friend Overrides Function Test() As Boolean
            ' The root is compared with exact string equality against six structure paths:
            ' desktop, documents, pictures, personal, temp and computer. Only a root spelled
            ' identically to one of them is refused here.
            If ConnectionPath.Equals(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Bureau)) _
                OrElse ConnectionPath.Equals(Tools.Path.GetStructurePath(Tools.Enu.StructureType.MyDocument)) _
                OrElse ConnectionPath.Equals(Tools.Path.GetStructurePath(Tools.Enu.StructureType.MyPictures)) _
                OrElse ConnectionPath.Equals(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Personnel)) _
                OrElse ConnectionPath.Equals(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Temp)) _
                OrElse ConnectionPath.Equals(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Ordinateur)) Then
                ModMsgBox.OEMsgBox("Le dossier choisi pour emplacement local du projet n'est pas valide. Vous devez sélectionner un dossier qui ne soit ni le bureau, ni les documents, ni un dossier système de l'ordinateur." + _
                                   "(Conseil : gardez le dossier par défaut)", ModMsgBox.MsgBoxType.Critique, "Dossier incorrect")
                Return False
            End If
            ' Exist treats an empty path as a directory, so Exist("") checks the root folder
            ' itself.
            If [Exist]("") = OESuccess.Yes Then
                ' Or evaluates both listings, so files and folders are both read even when the
                ' first listing already shows content.
                If GetListFile("").Length > 0 Or GetListFolder("").Length > 0 Then
                    ' A non-empty root is accepted only when it equals the LocalRootPath of the
                    ' current global configuration. The user is asked to confirm, and the open
                    ' site is closed with False before Test returns True.
                    If Tools.Common.GlobalConfiguration IsNot Nothing AndAlso Tools.Common.GlobalConfiguration.LocalRootPath.Equals(ConnectionPath) Then
                        If ModMsgBox.OEMsgBox(My.Resources.Text.Question._0042, ModMsgBox.MsgBoxType.Question_YesNo) = ModMsgBox.MsgBoxReturn.No Then Return False
                        WebSite.Close(False)
                    Else
                        ' Any other non-empty folder is refused, so a new project only starts in
                        ' an empty or missing folder.
                        ModMsgBox.OEMsgBox("Le dossier choisi pour l'emplacement local de votre projet n'est pas valide. Vous devez choisir un dossier vide ou inexistant qui sera créé lors du processus.", ModMsgBox.MsgBoxType.Err, "Dossier incorrect") : Return False
                    End If
                End If
                Return True
            Else
                ' When the root is missing, the user must agree before it is created; answering No
                ' returns False without touching the disk.
                If ModMsgBox.OEMsgBox(My.Resources.Text.Question._0015, ModMsgBox.MsgBoxType.Question_YesNo) = ModMsgBox.MsgBoxReturn.No Then Return False
                ' A Nothing result from Create shows the user error and then reaches the final
                ' Return False; any other result returns True.
                If Create("") Is Nothing Then OError.ShowUserError("01 4 1 02") Else Return True
            End If
            Return False
        End Function


#End Region

#Region "Local Connexion"

#Region "Verify directories and files"

        ''' <summary>
        ''' Tests if the value in param is equial to the root path of this connection
        ''' </summary>
        Public Overrides Function Equals(ByVal conn As Object) As Boolean
            ' Anything that is not a LocalConnection, including Nothing, is unequal. Two
            ' connections are equal when their root strings are equal, whatever else they hold.
            Dim OtherConnection As LocalConnection = TryCast(conn, LocalConnection)
            If OtherConnection Is Nothing Then Return False
            If OtherConnection.ConnectionPath = ConnectionPath Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Yes if a file like that path already exists in the connection
        ''' </summary>
        Friend Overrides Function FileNameExist(ByVal FilePath As String, _
                        Optional ByVal ExactName As Boolean = False) As OESuccess
            Dim Filepaths As String()
            Dim FileName As String
            ' The parent folder of the relative path is resolved under the root. If that folder is
            ' missing the search is skipped and the result is No.
            Dim ParentDirPath As String = Tools.Path.GetParentDirectory(FilePath)
            If Directory.Exists(Tools.Path.CombinePath(_ConnectionPath, ParentDirPath)) = OESuccess.Yes Then
                Dim FinalWildcard As String 'ex:".*"
                ' Without ExactName, the name is taken with the False flag and ".*" is appended,
                ' so every extension of that name is searched. With ExactName, the name is taken
                ' with the True flag and used as the pattern as it stands.
                If Not ExactName Then
                    FileName = Tools.Path.GetFileOrFolderName(FilePath, False)
                    FinalWildcard = ".*"
                Else
                    FileName = Tools.Path.GetFileOrFolderName(FilePath, True)
                    FinalWildcard = String.Empty
                End If
                ' The pattern only narrows the candidates. A file counts as found only when its
                ' name, taken with the False flag, equals FileName exactly.
                Filepaths = Directory.GetFiles(Tools.Path.CombinePath(_ConnectionPath, ParentDirPath), FileName + FinalWildcard)
                Dim FoundPath As String 'path+name+ext
                Dim FileNameInConn As String 'only name+ext
                For Each FoundPath In Filepaths
                    FileNameInConn = Tools.Path.GetFileOrFolderName(FoundPath, False)
                    If FileName.Equals(FileNameInConn) Then
                        Return OESuccess.Yes
                    End If
                Next
            End If
            Return OESuccess.No
        End Function

#End Region

#Region "Gets Files and Directories"

        ''' <summary>
        ''' Returns the list of a file and his associated files.
        ''' </summary>
        ''' <param name="DatPath">Relatif path of the .dat file</param>
        ''' <remarks></remarks>
        Friend Overrides Function GetListAssociateFile(ByVal DatPath As String, Optional ByVal FiltreExtension As String = "") As String()
            ' The list starts as an empty array. An invalid path returns Nothing, while a file
            ' that is not a main file returns this empty array, so callers can tell the two cases
            ' apart.
            Dim ListStr(-1) As String
            Dim DatFile As New FileInfo(Tools.Path.CombinePath(_ConnectionPath, DatPath))
            If DatFile.IsValide <> OESuccess.Yes Then Return Nothing
            ' Only main files have associated files; the check uses the extension of the file
            ' reached through the root.
            If Not Tools.File.IsMainfile(DatFile.Extension) Then Return ListStr
            Dim main As String = Path.GetFileNameWithoutExtension(DatPath)
            Dim SeachPattern As String = main + ".*"
            Dim fil As FileInfo()
            ' The search runs in the folder that holds the file, with the main name followed by
            ' ".*". Under the usual wildcard rules this needs a dot right after the name, so
            ' "(var)" variants are gathered by the second search.
            Dim files() As FileInfo = DatFile.Directory.GetFiles(SeachPattern)

            'QUI ELIMINE LES .tmpCapture
            fil = New FileInfo() {}
            ' Names containing ".tmpcapture" are left out of the collected files.
            For Each fili In files
                If fili.Name(False, False).Contains(".tmpcapture") Then Continue For
                ' The array grows by one slot for each kept file, and the new last slot receives
                ' it, so the original order is kept.
                ReDim Preserve fil(fil.Length)
                fil(fil.Length - 1) = fili
            Next
            ' Variant files are matched as name + "(var).*". For example, a main file "home.dat"
            ' gives the pattern "home(var).*", which matches "home(var).js".
            SeachPattern = main + String.Concat("(var)", ".*")
            Dim variantFiles() As FileInfo = DatFile.Directory.GetFiles(SeachPattern)
            For Each variantFile In variantFiles
                ReDim Preserve fil(fil.Length)
                fil(fil.Length - 1) = variantFile
            Next
            'Ajout des fichier variants
            If Not String.IsNullOrEmpty(FiltreExtension) Then FiltreExtension = ";" + FiltreExtension + ";"
            For Each fi In fil
                ' The .dat and .tdat files themselves are never returned, only their companions.
                ' Entries are bare file names, not paths.
                If fi.Extension <> ".dat" AndAlso fi.Extension <> ".tdat" Then
                    If Not String.IsNullOrEmpty(FiltreExtension) Then
                        Dim valtoVerif As String = ";" + fi.Extension + ";"
                        If Not FiltreExtension.Contains(valtoVerif) Then Continue For
                    End If
                    ReDim Preserve ListStr(ListStr.Length)
                    ListStr(ListStr.Length - 1) = fi.Name
                End If
            Next
            Return ListStr
        End Function


#End Region

#End Region

#Region "Local 2"

        ''' <summary>
        ''' 1 if a Dat and an associate variant or a Dat and kopy or a Dat and .Tmp 
        ''' 0 if is a single file or Noi.dat or NoI.tmp
        ''' -1 if is Err
        ''' </summary>
        Friend Overrides Function IsAssociatFile(ByVal Path As String) As OESuccess

            ' The path is resolved under the root. An invalid path gives Err, and a missing file
            ' or a main file gives No.
            Dim FileV As New FileInfo(Tools.Path.CombinePath(_ConnectionPath, Path))
            'If not valide
            If FileV.IsValide <> OESuccess.Yes Then Return OESuccess.Err
            'if it's a main file
            If Not (FileV.Exists = OESuccess.Yes) Or Tools.File.IsMainfile(FileV.Extension) Then
                Return OESuccess.No
            End If
            'Controle du nom du .dat
            Dim NoXEXTDat As String = OEIO.Path.GetFileNameWithoutExtension(Path)
            ' When the name without its extension is empty, the file cannot belong to a main file,
            ' so the result is No.
            If String.IsNullOrEmpty(NoXEXTDat) Then Return OESuccess.No
            ' A dot left in the name after the last extension is removed marks a derived file. For
            ' example, "home.fr.htm" leaves "home.fr", which gives Yes.
            If NoXEXTDat.Contains(".") Then Return OESuccess.Yes
            ' A .tmp file always counts as associated.
            If FileV.Extension = ".tmp" Then Return OESuccess.Yes
            'If is a variant
            Dim NoXEXT As String = FileV.FullName.Remove(FileV.FullName.LastIndexOf("."))
            If NoXEXT.EndsWith("(var)") Then
                Return CType(CShort(NoXEXT = NoXEXT.Substring(0, NoXEXT.Length - "(var)".Length)), OESuccess)
            Else
                'Var d'ext
                Dim FileVarDat As String = NoXEXT + ".dat"
                ' For a plain companion, a sibling .dat or .tdat with the same base is looked for.
                ' For example, ".../home.js" gives Yes when ".../home.dat" or ".../home.tdat"
                ' exists.
                If File.Exists(FileVarDat) = OESuccess.Yes Then Return OESuccess.Yes 'With suffix(var)
                Dim FileVarTDat As String = NoXEXT + ".tdat"
                If File.Exists(FileVarTDat) = OESuccess.Yes Then Return OESuccess.Yes 'With suffix(var)
            End If
            'Else return No
            Return OESuccess.No
        End Function

#Region "Manage File and Folders in a Connection"

        ''' <summary>
        ''' Duplicates a file or a folder of this connection.
        ''' </summary>
        Friend Overrides Function Duplicate(ByVal sourcePath As String, ByVal DestinationPath As String) As OESuccess
            ' Folders are copied through ImportFolder, with both relative paths first turned into
            ' absolute paths under the root.
            If Tools.Path.IsDirectory(sourcePath) Then
                Return ImportFolder(Tools.Path.CombinePath(ConnectionPath, sourcePath), Tools.Path.CombinePath(ConnectionPath, DestinationPath))
            End If
            Dim Result As OESuccess
            Dim FileSource As New FileInfo(Tools.Path.CombinePath(ConnectionPath, sourcePath))
            ' A missing source file shows the user error and returns No before any copy is
            ' attempted.
            If FileSource.Exists <> OESuccess.Yes Then
                OError.ShowUserError("01 2 0 21")
                Return OESuccess.No
            End If
            Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0104)
            ' A non-Nothing result from CopyTo gives Yes.
            If FileSource.CopyTo(Tools.Path.CombinePath(ConnectionPath, DestinationPath)) IsNot Nothing Then
                Return OESuccess.Yes
            End If
            Return Result
        End Function

        ''' <summary>
        ''' Create a folder or a file and return his absolute path or Nothing if it can'not be done
        ''' </summary>
        Friend Overrides Function Create(ByVal ElementPath As String) As SiteMap.InfoFile
            ' Only directory paths are created. The result carries the relative path and the
            ' creation time of the new folder, and file paths give Nothing.
            If Tools.Path.IsDirectory(ElementPath) Then
                Dim d As DirectoryInfo = Directory.CreateDirectory(Tools.Path.CombinePath(_ConnectionPath, ElementPath))
                If d.Exists = OESuccess.Yes Then Return New SiteMap.InfoFile(ElementPath, d.CreationTime)
                Return Nothing
            Else
                'Pas encore géré
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' This method delete the choose file in the connection
        ''' </summary>
        ''' <param name="elementPath">Relatif path of the file in the connection</param>
        Friend Overrides Function Delete(ByVal ElementPath As String) As OESuccess
            ' Directory paths go to Directory.Delete with three True flags, and file paths go to
            ' File.Delete. Both resolve under the root and pass on the OESuccess they return.
            If Tools.Path.IsDirectory(ElementPath) Then
                Return Directory.Delete(Tools.Path.CombinePath(_ConnectionPath, ElementPath), True, True, True)
            Else
                Return File.Delete(Tools.Path.CombinePath(_ConnectionPath, ElementPath))
            End If
        End Function

        ''' <summary>
        ''' This method rename the file or the folder specifeid
        ''' </summary>
        ''' <param name="OldElementPath">Old element Path</param>
        ''' <param name="NewElementPath">New element Path</param>
        Friend Overrides Function Rename(ByVal OldElementPath As String, ByVal NewElementPath As String) As SiteMap.InfoFile
            ' Both relative paths are resolved under the root, and the old path decides whether a
            ' folder or a file is moved.
            Dim OldLocalPath As String = Tools.Path.CombinePath(_ConnectionPath, OldElementPath)
            Dim NewLocalPath As String = Tools.Path.CombinePath(_ConnectionPath, NewElementPath)
            If Tools.Path.IsDirectory(OldElementPath) Then
                Dim d As New DirectoryInfo(OldLocalPath)
                If d.Exists = OESuccess.Yes Then
                    ' The write time is read after the move. The returned InfoFile holds the new
                    ' relative path, and a missing source or a failed move falls through to
                    ' Nothing.
                    If d.MoveTo(NewLocalPath) = OESuccess.Yes Then Return New SiteMap.InfoFile(NewElementPath, d.LastWriteTime)
                End If
            Else
                Dim f As New FileInfo(OldLocalPath)
                If f.Exists = OESuccess.Yes Then
                    If f.MoveTo(NewLocalPath) = OESuccess.Yes Then Return New SiteMap.InfoFile(NewElementPath, f.LastWriteTime)
                End If
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Exists if the file or the folder exists.
        ''' </summary>
        Friend Overrides Function [Exist](ByVal ElementPath As String) As OESuccess
            ' An empty path is handled as the root folder. Before the check, the combined path is
            ' converted to backslash separators.
            If Tools.Path.IsDirectory(ElementPath) Or String.IsNullOrEmpty(ElementPath) Then
                Return Directory.Exists(Tools.Path.SlashConverter(Tools.Path.CombinePath(_ConnectionPath, ElementPath), "\"c))
            Else
                Return File.Exists(Tools.Path.SlashConverter(Tools.Path.CombinePath(_ConnectionPath, ElementPath), "\"c))
            End If
        End Function

        ''' <summary>
        ''' This function returns information about the specified folder or file via UpdateDate an LenghtFolder.
        ''' </summary>
        ''' <param name="ElementPath">Path of the folder or the file</param>
        ''' <param name="UpdateDate">When method return the last update date</param>
        ''' <param name="TotalLenght">When method return the lenght</param>
        ''' <returns>Return Nothing if the path specified is wrong.</returns>
        Friend Overrides Function GetPropertiesInfos(ByVal ElementPath As String, ByRef UpdateDate As DateTime, ByRef TotalLenght As Long, ByRef LightLenght As Long, ByRef PageCount As Short, ByRef FolderCount As Short) As List(Of String)
            ' The ByRef totals and counts are added to and never reset, so callers must pass them
            ' in at zero. On a missing path the method returns Nothing and leaves them unchanged.
            Dim PageList As New List(Of String)
            If Tools.Path.IsDirectory(ElementPath) Then
                'IsFolder
                Dim FolderInfo As New DirectoryInfo(Tools.Path.CombinePath(_ConnectionPath, ElementPath))
                ' For a folder, the recursive helper fills in sizes and counts and adds the
                ' relative path of each .dat file to PageList.
                If FolderInfo.Exists <> OESuccess.Yes Then Return Nothing
                'Set Path and UpdateDate
                UpdateDate = FolderInfo.LastWriteTime
                'Recusrive
                GetPropertiesFolderInfos(FolderInfo, TotalLenght, LightLenght, PageCount, FolderCount, PageList)
            Else
                'If IsFile
                Dim FileInfoe As New FileInfo(Tools.Path.CombinePath(_ConnectionPath, ElementPath))
                If FileInfoe.Exists <> OESuccess.Yes Then Return Nothing
                'Set Path and UpdateDate
                PageList.Add(ElementPath)
                UpdateDate = FileInfoe.LastWriteTime
                'Search All associated file.
                Dim main As String = Tools.Path.GetFileOrFolderName(ElementPath, False)
                Dim SeachPattern As String = main + ".*"
                Dim DiretoryInfos As DirectoryInfo = FileInfoe.Directory
                ' Every file in the same folder named main.* adds to TotalLenght, and only the
                ' ones accepted by IsUploadFile add to LightLenght.
                Dim files1() As FileInfo = DiretoryInfos.GetFiles(SeachPattern)
                For Each fic As FileInfo In files1
                    TotalLenght += fic.Length
                    If Tools.File.IsUploadFile(fic.FullName) Then LightLenght += fic.Length
                Next
                ' The second pattern appends "(var).*" to the whole first pattern. For example,
                ' main "home" gives "home.*(var).*", and each match adds its full length to both
                ' totals.
                Dim files2() As FileInfo = DiretoryInfos.GetFiles(String.Concat(SeachPattern, "(var)", ".*"))
                For Each fic As FileInfo In files2
                    TotalLenght += fic.Length
                    LightLenght += fic.Length
                Next
            End If
            Return PageList
        End Function

        ''' <summary>
        ''' Walks depth first: each subfolder raises FolderCount and is walked before the files of
        ''' the current folder. PageCount and FolderCount are Short, so under VB's default overflow
        ''' checking, going past 32767 raises an error.
        ''' </summary>
        Private Sub GetPropertiesFolderInfos(ByRef Directory As DirectoryInfo, ByRef TotalLenght As Long, ByRef LightLenght As Long, ByRef PageCount As Short, ByRef FolderCount As Short, ByRef PageList As List(Of String))
            For Each [DirInfo] As DirectoryInfo In Directory.GetDirectories
                FolderCount += 1S
                GetPropertiesFolderInfos([DirInfo], TotalLenght, LightLenght, PageCount, FolderCount, PageList)
            Next
            For Each FileInfoe As FileInfo In Directory.GetFiles
                TotalLenght += FileInfoe.Length
                If Tools.File.IsUploadFile(FileInfoe.FullName) Then LightLenght += FileInfoe.Length
                ' String.Equals compares ordinally and is case sensitive, so only an extension
                ' spelled exactly ".dat" counts as a page.
                If String.Equals(FileInfoe.Extension, ".dat") Then
                    PageCount += 1S
                    ' The root and one separator are cut off by length. For example, root
                    ' "D:/Site" has 7 characters, so "D:\Site\pages\a.dat" becomes "pages\a.dat",
                    ' keeping the separators of FullName.
                    Dim sPath As String = FileInfoe.FullName.Remove(0, _ConnectionPath.Length + 1)
                    PageList.Add(sPath)
                End If
            Next
        End Sub


#End Region

#Region "Copy and move files"

        ''' <summary>
        ''' Copy or move a files or folder if Destination Path is avaible.
        ''' </summary>
        ''' <param name="RelativePath">Relative Path</param>
        ''' <param name="AbsolutePath">Absolute Path</param>
        ''' <param name="Direction">The direction of last folder in the relative path define the direction</param>
        Friend Overrides Function MoveElement(ByVal RelativePath As String, ByVal AbsolutePath As String, ByVal Direction As ActionDirection, ByVal WithShowing As Boolean, ByVal WithSynchro As Boolean, ByVal WithCheck As Boolean, ByVal WithRecusive As Boolean) As List(Of String)
            ' This connection adds nothing for the single-path form and passes every argument to
            ' the base implementation.
            Return MyBase.MoveElement(RelativePath, AbsolutePath, Direction, WithShowing, WithSynchro, WithCheck, WithRecusive)
        End Function

        Friend Overrides Function MoveElement(ByVal ElementList As List(Of SiteMap.InfoFile), ByVal Direction As ActionDirection, ByVal WithShowing As Boolean, ByVal WithSynchro As Boolean, ByVal WithCheck As Boolean, ByVal WithRecusive As Boolean) As List(Of String)
            ' ToDistantConnection goes to ToThisConnection, FromWorkConnection goes to
            ' FromThisConnection, and IntoDistantConnection goes to Move. Any other direction
            ' returns Nothing, and the With flags are not used here.
            Select Case Direction
                Case ActionDirection.ToDistantConnection
                    Return ToThisConnection(ElementList)
                Case ActionDirection.FromWorkConnection
                    Return FromThisConnection(ElementList)
                Case ActionDirection.IntoDistantConnection
                    Return Move(ElementList)
            End Select
            Return Nothing
        End Function

        Friend Overrides Function MoveConfigFile(ByVal TypeConfig As Tools.Enu.StructureType, ByVal LocalRoot As String, _
                                                 ByVal Direction As ActionDirection) As Boolean
            Select Case Direction
                ' For a local connection, these two directions need no file transfer and report
                ' success at once. IntoDistantConnection shows an error message and, like any
                ' other direction, returns False.
                Case ActionDirection.ToDistantConnection, ActionDirection.FromWorkConnection
                    Return True
                Case ActionDirection.IntoDistantConnection
                    ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0134, ModMsgBox.MsgBoxType.Err)
            End Select
            Return False
        End Function

        Friend Overrides Function SynchroServerToLocal(ByRef listElementToGet As List(Of SiteMap.InfoFile), ByVal FolderPath As String, ByVal LocConnection As LocalConnection, ByVal WithRecusive As Boolean) As List(Of String)
            ' A local connection has no server to fetch from, so it reports an empty list of
            ' elements that failed.
            Return New List(Of String)
        End Function

        'Copy file and folder from this local connection link to the distant connection link
        Private Function ToThisConnection(ByVal ListElement As List(Of SiteMap.InfoFile)) As List(Of String)
            ' The result collects the relative path of each element whose copy did not return Yes;
            ' an empty list means every element succeeded.
            Dim ListElementWithoutCopy As New List(Of String)
            For Each ElementToMove As SiteMap.InfoFile In ListElement
                If Tools.Path.IsDirectory(ElementToMove.RelativePath) Then
                    ' The private overloads below resolve the relative path under the root and the
                    ' absolute path as given, with ToDistantConnection selecting their direction.
                    If CopyDirectory(ElementToMove.RelativePath, ElementToMove.AbsolutePath, ActionDirection.ToDistantConnection) <> OESuccess.Yes Then
                        ListElementWithoutCopy.Add(ElementToMove.RelativePath)
                    End If
                Else
                    If CopyFile(ElementToMove.RelativePath, ElementToMove.AbsolutePath, ActionDirection.ToDistantConnection) <> OESuccess.Yes Then
                        ListElementWithoutCopy.Add(ElementToMove.RelativePath)
                    End If
                End If
            Next
            Return ListElementWithoutCopy
        End Function

        'Copy file and folder from distant connection to this local connection
        Private Function FromThisConnection(ByVal listElement As List(Of SiteMap.InfoFile)) As List(Of String)
            ' Same shape as ToThisConnection, but FromWorkConnection is passed to the copy
            ' helpers, which reverses their source and target.
            Dim listElementWithoutCopy As New List(Of String)
            For Each element As SiteMap.InfoFile In listElement
                If Tools.Path.IsDirectory(element.RelativePath) Then
                    If CopyDirectory(element.RelativePath, element.AbsolutePath, ActionDirection.FromWorkConnection) <> OESuccess.Yes Then
                        listElementWithoutCopy.Add(element.RelativePath)
                    End If
                Else
                    If CopyFile(element.RelativePath, element.AbsolutePath, ActionDirection.FromWorkConnection) <> OESuccess.Yes Then
                        listElementWithoutCopy.Add(element.RelativePath)
                    End If
                End If
            Next
            Return listElementWithoutCopy
        End Function

        'Move file and folder finally
        Private Function Move(ByVal ElementList As List(Of SiteMap.InfoFile)) As List(Of String)
            ' Both paths of each element are treated as relative to this root, so elements are
            ' moved inside the connection. Failures are reported by relative path.
            Dim ListElementWithoutCopy As New List(Of String)
            For Each ElementToMove As SiteMap.InfoFile In ElementList
                If Tools.Path.IsDirectory(ElementToMove.RelativePath) Then
                    If MoveDirectory(ElementToMove.RelativePath, ElementToMove.AbsolutePath) <> OESuccess.Yes Then
                        ListElementWithoutCopy.Add(ElementToMove.RelativePath)
                    End If
                Else
                    If MoveFile(ElementToMove.RelativePath, ElementToMove.AbsolutePath) <> OESuccess.Yes Then
                        ListElementWithoutCopy.Add(ElementToMove.RelativePath)
                    End If
                End If
            Next
            Return ListElementWithoutCopy
        End Function

        Private Function CopyFile(ByVal RelatifPath As String, ByVal AbsolutePath As String, _
                                  ByVal direction As ActionDirection) As OESuccess
            ' The two validity checks come first; if either fails the result is Err. After that
            ' the method returns Yes whatever the copy does.
            Dim FileSource As String = Tools.Path.CombinePath(_ConnectionPath, RelatifPath)
            Dim FileSourceInfo As New FileInfo(FileSource)
            Dim FileDestinationInfo As New FileInfo(AbsolutePath)
            If FileSourceInfo.IsValide <> OESuccess.Yes OrElse FileDestinationInfo.IsValide <> OESuccess.Yes Then
                Return OESuccess.Err
            End If
            Dim DestinationDirectoryInfo As DirectoryInfo
            Dim copyFileInfo As FileInfo
            Dim copyPath As String
            ' With ToDistantConnection the outside file is copied to the path under the root.
            ' Otherwise the file under the root is used as the source and the absolute path as the
            ' target.
            If direction = ActionDirection.ToDistantConnection Then
                DestinationDirectoryInfo = FileSourceInfo.Directory
                copyFileInfo = FileDestinationInfo
                copyPath = FileSource
            Else
                DestinationDirectoryInfo = FileDestinationInfo.Directory
                copyFileInfo = FileSourceInfo
                copyPath = AbsolutePath
            End If
            If DestinationDirectoryInfo.Exists = OESuccess.No Then DestinationDirectoryInfo.Create()
            ' The copy runs only when the file under the root does not exist yet. The folder
            ' chosen above is created first so that the copy has a place to land.
            If FileSourceInfo.Exists = OESuccess.No Then
                'Si le fichier n'existe pas (.tmp)
                'Controle que le fichier normal n'existe pas,
                'sinon déclanchera un download
                CopyFile(copyFileInfo, copyPath, True)
            End If
            Return OESuccess.Yes
        End Function

        Private Function CopyDirectory(ByVal RelatifPath As String, ByVal AbsolutePath As String, ByVal direction As ActionDirection) As OESuccess
            Dim DirectoryDestinationInfo As DirectoryInfo
            'There Absolute path = destination
            Dim DirectorySourceInfo As DirectoryInfo
            ' Under ToDistantConnection, DirectoryDestinationInfo holds the absolute folder and
            ' DirectorySourceInfo holds the folder under the root; the other direction swaps them.
            If direction = ActionDirection.ToDistantConnection Then
                DirectoryDestinationInfo = New DirectoryInfo(AbsolutePath)
                DirectorySourceInfo = New DirectoryInfo(Tools.Path.CombinePath(_ConnectionPath, RelatifPath))
            Else
                DirectoryDestinationInfo = New DirectoryInfo(Tools.Path.CombinePath(_ConnectionPath, RelatifPath))
                DirectorySourceInfo = New DirectoryInfo(AbsolutePath)
            End If
            ' The shared CopyDirectory takes its source first. The first variable is therefore
            ' what gets copied: the absolute folder for ToDistantConnection, and the folder under
            ' the root otherwise, with errors shown.
            Return CopyDirectory(DirectoryDestinationInfo, DirectorySourceInfo, True)
        End Function

        Private Function MoveDirectory(ByVal SourcePath As String, ByVal DestinationPath As String) As OESuccess
            Dim FolderSource As String = Tools.Path.CombinePath(_ConnectionPath, SourcePath)
            Dim FolderDestination As String = Tools.Path.CombinePath(_ConnectionPath, DestinationPath)
            ' Both folders lie under the root, and the two True flags are passed on to
            ' Directory.Move.
            Return Directory.Move(FolderSource, FolderDestination, True, True)
        End Function

        Private Function MoveFile(ByVal SourcePath As String, ByVal DestinationPath As String) As OESuccess
            Dim FileSource As String = Tools.Path.CombinePath(_ConnectionPath, SourcePath)
            Dim FileDestination As String = Tools.Path.CombinePath(_ConnectionPath, DestinationPath)
            ' Both files lie under the root, and the result of File.Move is returned unchanged.
            Return File.Move(FileSource, FileDestination)
        End Function


#End Region

#Region "GetElements"

        ''' <summary>
        ''' This function retunrs only the folder list of specified folder.
        ''' </summary>
        ''' <param name="FolderPath">path of the connection folder.</param>
        ''' <returns>Return Nothing if error</returns>
        ''' <remarks></remarks>
        Friend Overrides Function GetListFolder(ByVal FolderPath As String) As String()
            ' The upper bound -1 makes an empty array. A path that IsDirectory rejects returns it
            ' at once, and an invalid folder returns Nothing.
            Dim listFolder(-1) As String
            If Tools.Path.IsDirectory(FolderPath) = False Then Return listFolder
            Dim folderinfo As New DirectoryInfo(Tools.Path.CombinePath(_ConnectionPath, FolderPath))
            If folderinfo.IsValide <> OESuccess.Yes Then Return Nothing
            Dim dirInfos() As DirectoryInfo = folderinfo.GetDirectories
            For i As Integer = 0 To dirInfos.Length - 1
                ' The array is grown to index i before each write, so it ends with exactly one
                ' slot for each subfolder name.
                ReDim Preserve listFolder(i)
                listFolder(i) = dirInfos(i).Name
            Next
            Return listFolder
        End Function

        ''' <summary>
        ''' This function returns only a file list of specified folder.
        ''' </summary>
        ''' <param name="FolderPath">Folder source</param>
        ''' <param name="searchPattern">If specified, the function returns files of searchPattern</param>
        ''' <returns>Nothing if error, else, a string() list.</returns>
        ''' <remarks></remarks>
        Friend Overrides Function GetListFile(ByVal FolderPath As String, Optional ByVal searchPattern As String = "") As String()
            ' Same contract as GetListFolder, and a folder that is valid but missing also returns
            ' the empty array instead of Nothing.
            Dim listFile(-1) As String
            If Tools.Path.IsDirectory(FolderPath) = False Then Return listFile
            Dim folder As New DirectoryInfo(Tools.Path.CombinePath(_ConnectionPath, FolderPath))
            'If it does not exist.
            If folder.IsValide <> OESuccess.Yes Then Return Nothing
            If folder.Exists = OESuccess.No Then Return listFile
            Dim files() As FileInfo
            If String.IsNullOrEmpty(searchPattern) Then
                files = folder.GetFiles
            Else
                ' A non-empty pattern is passed straight to GetFiles; names come back without
                ' their folder.
                files = folder.GetFiles(searchPattern)
            End If
            For i As Integer = 0 To files.Length - 1
                ReDim Preserve listFile(i)
                listFile(i) = files(i).Name
            Next
            Return listFile
        End Function

#End Region

#Region "List File"

        ''' <summary>
        ''' This funtion return a object FilesMap that contains the list of files. 
        ''' </summary>
        ''' <param name="FolderParentPath">Folder path in the connection</param>
        ''' <returns>Returns the map of the folder, else, nothing.</returns>
        Friend Overrides Function GetListElement(ByVal FolderParentPath As String, _
                                                      Optional ByVal SearchPattern As String = "", _
                                                      Optional ByVal IsRecursive As Boolean = False, _
                                                      Optional ByVal WithBrilavikFolder As Boolean = False) As SiteMap.FilesMap
            ' The returned map describes the folder itself; its children are direct subfolders and
            ' filtered files. A missing folder returns Nothing.
            Dim MainFile As New SiteMap.FilesMap
            Dim fol As New DirectoryInfo(Tools.Path.CombinePath(_ConnectionPath, FolderParentPath))
            If fol.Exists <> OESuccess.Yes Then Return Nothing
            Dim sizeFiles As Long = 0
            MainFile.CreateDate = fol.CreationTime
            MainFile.FileName = fol.Name
            MainFile.FilePath = FolderParentPath
            MainFile.FileType = Tools.Enu.FilesMapType.Folder
            MainFile.FullFilePath = fol.FullName
            MainFile.UpdateDate = fol.LastWriteTime
            'Get List Of Folders
            For Each folInfo As DirectoryInfo In fol.GetDirectories
                ' Fixed OE folders are skipped unless WithBrilavikFolder is set.
                If Not WithBrilavikFolder AndAlso Tools.Path.IsOEFixeFolder(folInfo.Name) Then
                    Continue For
                End If
                Dim Dossier As New SiteMap.FilesMap
                Dossier.CreateDate = folInfo.CreationTime
                Dossier.FileName = folInfo.Name
                Dossier.FilePath = Tools.Path.CombinePath(FolderParentPath, folInfo.Name)
                ' A Nothing result from CombinePath for any subfolder aborts the whole listing
                ' with Nothing, unlike the file loop, which only skips that entry.
                If Dossier.FilePath Is Nothing Then Return Nothing
                Dossier.FileType = Tools.Enu.FilesMapType.Folder
                Dossier.FullFilePath = Tools.Path.SlashConverter(folInfo.FullName)
                Dossier.UpdateDate = folInfo.LastWriteTime
                MainFile.AddElementInList(Dossier, True)
                ' In recursive mode the whole subtree is filled now. Otherwise the contents are
                ' not listed, and at most one placeholder child named "Temp" is added.
                If IsRecursive = True Then
                    RecGetListElement(folInfo, Dossier, SearchPattern)
                Else
                    'Temp management...
                    Dim Count As Integer
                    ' The placeholder goes in through the folder flag when the subfolder has
                    ' subfolders of its own, and through the file flag when it holds only files
                    ' matching the pattern. An empty subfolder gets no placeholder.
                    If folInfo.GetDirectories.Length <> 0 Then
                        Dossier.AddElementInList(New SiteMap.FilesMap("Temp", "Temp", "Temp", Now, Now, 0, False, "", Nothing, Tools.Enu.FilesMapType.Unknows), True)
                    Else
                        'Count the number of file in this repositories
                        If String.IsNullOrEmpty(SearchPattern) Then
                            Count = folInfo.GetFiles.Length
                        Else
                            Count = folInfo.GetFiles(SearchPattern).Length
                        End If
                        If Count <> 0 Then
                            Dossier.AddElementInList(New SiteMap.FilesMap("Temp", "Temp", "Temp", Now, Now, 0, False, "", Nothing, Tools.Enu.FilesMapType.Unknows), False)
                        End If
                    End If
                End If
            Next
            'Get List of files in the specified folder with the specified extension filter.
            Dim listFileInfos As New List(Of FileInfo)
            If SearchPattern <> "" Then
                ' Several patterns are separated by ";" and searched one after another. For
                ' example, "*.dat;*.htm" makes two GetFiles calls, so a file matching both
                ' patterns is listed twice.
                Dim fil() As String = SearchPattern.Split(New Char() {";"c})
                For Each st As String In fil
                    For Each info2 As FileInfo In fol.GetFiles(st)
                        listFileInfos.Add(info2)
                    Next
                Next
            Else
                listFileInfos.AddRange(fol.GetFiles())
            End If
            For Each fileInfoe As FileInfo In listFileInfos
                'Get name and extential to filter in.
                Dim ext As String = Tools.Path.GetFileExtention(fileInfoe.Name)
                ' Files with the extensions .kope, .ope, .tmp and .lock are left out of the map
                ' and of its size.
                If ext <> ".kope" AndAlso ext <> ".ope" AndAlso ext <> ".tmp" AndAlso ext <> ".lock" Then
                    Dim MonFile As New SiteMap.FilesMap
                    MonFile.Size = fileInfoe.Length
                    MonFile.CreateDate = fileInfoe.CreationTime
                    MonFile.Extension = fileInfoe.Extension
                    MonFile.FileName = Tools.Path.GetFileOrFolderName(fileInfoe.Name, False)
                    MonFile.FilePath = Tools.Path.CombinePath(FolderParentPath, fileInfoe.Name)
                    If MonFile.FilePath Is Nothing Then Continue For
                    MonFile.FileType = SiteMap.FilesMap.GetFileType(fileInfoe.Extension)
                    MonFile.FullFilePath = Tools.Path.SlashConverter(fileInfoe.FullName)
                    MonFile.UpdateDate = fileInfoe.LastWriteTime
                    MainFile.AddElementInList(MonFile, False)
                    sizeFiles += fileInfoe.Length
                End If
            Next
            ' The folder size is the sum of the files listed directly in it; subfolders do not add
            ' to it.
            MainFile.Size = sizeFiles
            Return MainFile
        End Function

        Private Sub RecGetListElement(ByVal FolderInfo As DirectoryInfo, ByRef MonFileMap As SiteMap.FilesMap, ByVal SearchPattern As String)
            ' Unlike the top level, fixed OE folders are not skipped at this depth, and only .tmp
            ' and .lock files are left out.
            Dim sizeFi As Long = 0
            For Each folInfo As DirectoryInfo In FolderInfo.GetDirectories
                Dim Dossier As New SiteMap.FilesMap
                Dossier.CreateDate = folInfo.CreationTime
                Dossier.FileName = folInfo.Name
                ' The relative path is obtained by removing the root and one separator from the
                ' combined absolute path, so it does not depend on the path of the parent map.
                Dossier.FilePath = Tools.Path.CombinePath(FolderInfo.FullName, folInfo.Name).Remove(0, _ConnectionPath.Length + 1)
                If Dossier.FilePath Is Nothing Then Continue For
                Dossier.FileType = Tools.Enu.FilesMapType.Folder
                Dossier.FullFilePath = folInfo.FullName
                Dossier.UpdateDate = folInfo.LastWriteTime
                MonFileMap.AddElementInList(Dossier, True)
                RecGetListElement(folInfo, Dossier, SearchPattern)
            Next
            'Get List of files in the specified folder with the specified extension filter.
            Dim listFileInfos As New List(Of FileInfo)
            If SearchPattern <> "" Then
                Dim fil() As String = SearchPattern.Split(New Char() {";"c})
                For Each st As String In fil
                    For Each info2 As FileInfo In FolderInfo.GetFiles(st)
                        listFileInfos.Add(info2)
                    Next
                Next
            Else
                listFileInfos.AddRange(FolderInfo.GetFiles())
            End If
            For Each fileInfos As FileInfo In listFileInfos
                ' attention a filtrer les fichier tmp !
                Dim ext As String = Tools.Path.GetFileExtention(fileInfos.Name)
                ' Files with .tmp or .lock extensions are skipped with no entry at all.
                If ext = ".tmp" Or ext = ".lock" Then
                    'Ne rien afficher sinon fait crasher le systeme suivant !!!!!!!!
                Else
                    Dim MonFile As New SiteMap.FilesMap
                    MonFile.Size = fileInfos.Length
                    MonFile.CreateDate = fileInfos.CreationTime
                    MonFile.Extension = fileInfos.Extension
                    MonFile.FileName = Tools.Path.GetFileOrFolderName(fileInfos.Name, False)
                    MonFile.FilePath = Tools.Path.CombinePath(FolderInfo.FullName, fileInfos.Name).Remove(0, _ConnectionPath.Length + 1)
                    If MonFile.FilePath Is Nothing Then Continue For
                    MonFile.FileType = SiteMap.FilesMap.GetFileType(fileInfos.Extension)
                    MonFile.FullFilePath = fileInfos.FullName
                    MonFile.UpdateDate = fileInfos.LastWriteTime
                    MonFileMap.AddElementInList(MonFile, False)
                    sizeFi += fileInfos.Length
                End If
            Next
            ' Size is assigned, not added. Each map ends up holding only the total of its own
            ' direct files, since subfolder maps keep their own totals.
            MonFileMap.Size = sizeFi
        End Sub

        ''' <summary>
        ''' This method converte a string list to a info file list.
        ''' </summary>
        Friend Function GetListInfoFiles(ByVal PathWithoutdExtension As String, ByVal listofEndPath As List(Of String)) As List(Of SiteMap.InfoFile)
            Dim listElement As New List(Of SiteMap.InfoFile)
            For Each endPath As String In listofEndPath
                ' Each entry in listofEndPath is a suffix such as ".js". For example,
                ' PathWithoutdExtension "pages/home" with ".js" first looks for
                ' "pages/home(var).js", then for "pages/home.js".
                Dim relativeVarFilePath As String = ""
                If endPath.Equals(".js") OrElse endPath.Equals(".php") Then
                    relativeVarFilePath = PathWithoutdExtension + "(var)" + endPath
                    Dim Info As New FileInfo(Tools.Path.CombinePath(ConnectionPath, relativeVarFilePath))
                    ' The test is "not No", so a result other than Yes, such as Err, still adds
                    ' the file. Only the suffixes .js and .php get a variant lookup.
                    If Info.Exists <> OESuccess.No Then
                        listElement.Add(New SiteMap.InfoFile(relativeVarFilePath, Info.FullName, Info.Length, False))
                    End If
                End If
                Dim relativeFilePath As String = PathWithoutdExtension + endPath
                Dim fileinfos As New FileInfo(Tools.Path.CombinePath(ConnectionPath, relativeFilePath))
                If fileinfos.Exists <> OESuccess.No Then
                    listElement.Add(New SiteMap.InfoFile(relativeFilePath, fileinfos.FullName, fileinfos.Length, False))
                End If
            Next
            Return listElement
        End Function

#End Region

#Region "ReadWriteFile"

        Friend Overrides Function ReadFile(ByVal FilePath As String) As List(Of String)
            ' The lines are read from the file resolved under the root; the reading and its
            ' failure handling are left to the OEIO StreamReader.
            Return StreamReader.ReadLines(Tools.Path.CombinePath(_ConnectionPath, FilePath))
        End Function

        Friend Overrides Function WriteFile(ByVal FilePath As String, ByVal Content As String) As OESuccess
            'Get FolderPath
            Dim FolderInfo As New DirectoryInfo(Tools.Path.CombinePath(ConnectionPath, Tools.Path.GetParentDirectory(FilePath)))
            ' The parent folder is created first so that writing to a new subfolder under the root
            ' does not fail on a missing directory.
            If FolderInfo.Exists = OESuccess.No Then FolderInfo.Create()
            Return File.WriteAllText(Tools.Path.CombinePath(ConnectionPath, FilePath), Content)
        End Function

        Friend Overrides Function GetFileDateTime(ByVal path As String) As DateTime
            ' The directory or file API is chosen by the form of the path; both return the last
            ' write time of the path resolved under the root.
            If Tools.Path.IsDirectory(path) Then
                Return Directory.GetLastWriteTime(Tools.Path.CombinePath(_ConnectionPath, path))
            Else
                Return File.GetLastWriteTime(Tools.Path.CombinePath(_ConnectionPath, path))
            End If
        End Function

        Friend Overrides Function GetFileLenght(ByVal path As String) As Long
            Dim filePath As String = Tools.Path.CombinePath(_ConnectionPath, path)
            Dim FileInfos As New FileInfo(filePath)
            ' A missing file reports length 0, so callers cannot tell an absent file from an empty
            ' one by this value.
            If FileInfos.Exists <> OESuccess.Yes Then Return 0
            Return FileInfos.Length
        End Function

        ''' <summary>
        ''' This function deletes the lang translation file and variation of these files
        ''' </summary>
        ''' <param name="CodesLanguage">List of language code </param>
        ''' <param name="FolderPath"></param>
        ''' <remarks></remarks>
        Friend Sub HtmClean(ByVal CodesLanguage As List(Of String), ByVal FolderPath As String)
            ' Fixed OE folders are skipped entirely. FolderPath is relative to the root, so only
            ' the top-level "Templates" folder matches the check below.
            If Not Tools.Path.IsOEFixeFolder(FolderPath) Then
                If FolderPath.Equals("Templates") Then Return
                Dim FolderInfo As New DirectoryInfo(Tools.Path.CombinePath(ConnectionPath, FolderPath))
                If FolderInfo.Exists <> OESuccess.Yes Then Return
                For Each DirInfo As DirectoryInfo In FolderInfo.GetDirectories()
                    ' Child paths are made relative by removing the root and one separator, and
                    ' each child is cleaned before the files of this folder.
                    Dim relatifPath As String = DirInfo.FullName.Remove(0, ConnectionPath.Length + 1)
                    HtmClean(CodesLanguage, relatifPath)
                Next
                For Each CodeLang As String In CodesLanguage
                    ' Each language code gives a pattern. For example, the code "fr" deletes every
                    ' "*.fr.htm" file in this folder.
                    Dim Files() As FileInfo = FolderInfo.GetFiles("*." + CodeLang + ".htm")
                    For Each FileInfoe As FileInfo In Files
                        FileInfoe.Delete()
                    Next
                Next
            End If
        End Sub

        Private Function FileReplace(ByVal sourcePath As String, ByVal DestinationPath As String) As String
            ' The resource text joined with the destination name is used as a format template, so
            ' Count is inserted wherever that template holds a placeholder.
            Dim fileNameReplace As String = My.Resources.Text.Control._0028 & Tools.Path.GetFileOrFolderName(DestinationPath, True)
            Dim fileNameReplacePath As String = Tools.Path.CombinePath(Tools.Path.GetParentDirectory(DestinationPath), fileNameReplace)
            Dim fileNameReplaceTemplate As String = fileNameReplacePath
            Dim exit1 As Boolean
            Dim Count As Integer = 0
            exit1 = False
            ' Count starts at 1 and rises until the formatted backup path names no existing file,
            ' so an existing backup is never chosen.
            While Not exit1
                Count += 1
                fileNameReplacePath = String.Format(fileNameReplaceTemplate, Count.ToString)
                If (File.Exists(fileNameReplacePath) <> OESuccess.Yes) Then
                    exit1 = True
                    Exit While
                End If
            End While
            ' The destination is replaced by the source and the old destination goes to the free
            ' backup path. On success the backup name, formatted with the same Count, is returned;
            ' otherwise the result is Nothing.
            If File.Replace(sourcePath, DestinationPath, fileNameReplacePath, True) = OESuccess.Yes Then
                Return String.Format(fileNameReplace, Count.ToString)
            Else
                Return Nothing
            End If
        End Function

#End Region

#Region "Manage Configuration File"

        ''' <summary>
        ''' This methode return true if the lock is set correcly.
        ''' </summary>
        ''' <param name="TypeConfig"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Overrides Function LockConfig(ByVal TypeConfig As Tools.Enu.StructureType) As OESuccess
            Dim DirectorySource As String
            ' Every lock except ProjectLock is a companion file formed by the structure path +
            ' ".lock"; ProjectLock uses the structure path itself.
            If TypeConfig <> ZenleTro.Tools.Enu.StructureType.ProjectLock Then
                DirectorySource = Tools.Path.GetStructurePath(TypeConfig, ConnectionPath) + ".lock"
            Else
                DirectorySource = Tools.Path.GetStructurePath(TypeConfig, ConnectionPath)
            End If
            ' The lock holds the current user's login and the current time, joined by "|". This
            ' needs the global configuration and its current user to be set.
            Dim StringLock As String = Tools.Common.GlobalConfiguration.CurrentUser.Login + "|" + CStr(DateAndTime.Now)
            Return File.WriteAllText(DirectorySource, StringLock)
        End Function

        ''' <summary>
        ''' Unlock a lock file and return OEAnswer with error code if the method failed
        ''' </summary>
        ''' <param name="TypeConfig"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Overrides Function UnLockConfig(ByVal TypeConfig As Tools.Enu.StructureType) As OESuccess
            Dim DirectorySource As String
            If TypeConfig <> ZenleTro.Tools.Enu.StructureType.ProjectLock Then
                DirectorySource = Tools.Path.GetStructurePath(TypeConfig, ConnectionPath) + ".lock"
            Else
                DirectorySource = Tools.Path.GetStructurePath(TypeConfig, ConnectionPath)
            End If
            ' Unlocking deletes the same file that LockConfig writes, chosen by the same rule.
            Return File.Delete(DirectorySource)
        End Function

        ''' <summary>
        ''' This methode return a LockContent if a config file is lock, null is it is not lock.
        ''' </summary>
        ''' <param name="TypeConfig">The type of the config file</param>
        ''' <returns>Lock Content </returns>
        Friend Overrides Function IsLockConfig(ByVal TypeConfig As Tools.Enu.StructureType) As Config.Lock.LockContent
            Dim DirectorySource As String = Tools.Path.GetStructurePath(TypeConfig, ConnectionPath)
            ' On a local connection, this reports every config as not locked (NoBody), without
            ' reading any file.
            Return New Config.Lock.LockContent(DirectorySource, False, Config.Lock.LockContent.WhoLock.NoBody)
        End Function

        Private Function GetOpenLockCfg() As Config.Lock.LockConfig
            ' For this class, MoveConfigFile with ToDistantConnection returns True without moving
            ' anything.
            MoveConfigFile(Tools.Enu.StructureType.ConfigLock, Tools.Common.GlobalConfiguration.LocalRootPath, ActionDirection.ToDistantConnection)
            Dim LockCfg As New Config.Lock.LockConfig
            Dim LockCfgConn As New Config.Lock.LockConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath)
            LockCfg = LockCfgConn.Open()
            ' A lock configuration that fails to open is replaced by an empty one, so
            ' GetSiteMapsInfo can call IsLock without a Nothing check.
            If LockCfg Is Nothing Then Return New Config.Lock.LockConfig
            Return LockCfg
        End Function


#End Region

#Region "Manage sitemap"

        Friend Overrides Function GetSiteMap() As SiteMap.FilesMap
            Dim DirectoryInfos As DirectoryInfo
            ' The links map is loaded once here and shared across the whole recursive walk, so
            ' serial lookups do not reload it.
            Dim LinksMapConn As New WebElement.LinksManager.LinksMapConnection(False)
            Dim RootMap As New SiteMap.FilesMap
            RootMap.FilePath = ""
            RootMap.FileName = Tools.Common.GlobalConfiguration.SiteName
            ' The root entry takes its name from the global configuration and its lock state from
            ' IsLockConfig, which here always reports no lock.
            RootMap.LockInfo = IsLockConfig(Tools.Enu.StructureType.ProjectLock)
            RootMap.CreateDate = Directory.GetCreationTime(_ConnectionPath)
            RootMap.UpdateDate = Directory.GetLastWriteTime(_ConnectionPath)
            RootMap.Extension = ""
            RootMap.FileType = Tools.Enu.FilesMapType.RootSite
            RootMap.Serial = "ROOT"
            ' The lock configuration is opened before the root check, so it is built even when the
            ' method then returns Nothing.
            Dim LockCfg As Config.Lock.LockConfig = GetOpenLockCfg()
            'Get SiteMaps
            DirectoryInfos = New DirectoryInfo(_ConnectionPath)
            ' An invalid root returns Nothing instead of a partial map.
            If DirectoryInfos.IsValide <> OESuccess.Yes Then Return Nothing
            GetSiteMapsInfo(DirectoryInfos, RootMap, LockCfg, LinksMapConn.LinksMap)
            Return RootMap
        End Function

        Private Sub GetSiteMapsInfo(ByVal FolderInfo As DirectoryInfo, ByRef FolderMap As SiteMap.FilesMap, ByVal LockCfg As Config.Lock.LockConfig, ByVal LinksMap As WebElement.LinksManager.LinksMap)
            Dim FolderPathSize As Integer
            Dim CummulSizeF As Long = 0
            ' Nombre de caractere pour le formatage du path les 2 premiers niveau de deux caract(win), 4 pour les autres (mac/unix)
            FolderPathSize = _ConnectionPath.Length
            'Get Folders Info
            For Each DirInfo As DirectoryInfo In FolderInfo.GetDirectories
                'Note : the fixed "OE*" folders are not added to the SiteMap
                If Tools.Path.IsOEFixeFolder(DirInfo.Name) Then Continue For
                'If the dir is a modele dir.
                Dim FileMap As New SiteMap.FilesMap
                ' The root length is removed and the rest goes through FormatPath. For example,
                ' root "D:/Site" and folder "D:\Site\news" give "\news" as its input.
                FileMap.FilePath = Tools.Path.FormatPath(DirInfo.FullName.Remove(0, FolderPathSize))
                FileMap.FileName = DirInfo.Name
                FileMap.UpdateDate = DirInfo.LastWriteTime
                FileMap.CreateDate = DirInfo.CreationTime
                FileMap.FileType = Tools.Enu.FilesMapType.Folder
                FileMap.Extension = ""
                'Get Serial
                Dim SerialFolder As String
                ' The folder whose formatted path equals "Templates" gets an empty serial and an
                ' unlocked LockContent. Other folders take their serial from the links map, with a
                ' missing serial stored as "", and their lock state from the lock configuration.
                If FileMap.FilePath.Equals("Templates") Then
                    'Default Serial
                    FileMap.Serial = ""
                    FileMap.LockInfo = New Config.Lock.LockContent(FileMap.FilePath, False, Config.Lock.LockContent.WhoLock.NoBody)
                Else
                    SerialFolder = LinksMap.GetSerialFromFolder(FileMap.FilePath)
                    If SerialFolder Is Nothing Then SerialFolder = ""
                    'Get Serial
                    FileMap.Serial = SerialFolder
                    'Get LockInfo
                    FileMap.LockInfo = LockCfg.IsLock(FileMap.FilePath, False)
                End If
                'Recursivite
                GetSiteMapsInfo(DirInfo, FileMap, LockCfg, LinksMap)
                ' The child map is filled recursively before it is added, so its Size already
                ' includes its whole subtree when added to this folder's total.
                FolderMap.AddElementInList(FileMap, True)

                CummulSizeF += FileMap.Size
            Next
            'Get files info from this folder
            Dim Files() As String = Directory.GetFiles(FolderInfo.FullName, "*")
            ' The Files array of full paths, read once above, is passed to IsBrilavikFile for each
            ' file in this folder.
            For Each FileInfoe As FileInfo In FolderInfo.GetFiles
                Dim RelatifPath As String = Tools.Path.FormatPath(FileInfoe.FullName.Remove(0, _ConnectionPath.Length))
                ' A file with no extension triggers an error message naming its relative path and
                ' is left out of the map.
                If String.IsNullOrEmpty(FileInfoe.Extension) Then
                    ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0206, RelatifPath), ModMsgBox.MsgBoxType.Err, My.Resources.Text.MsgBox._0205)
                    Continue For
                End If
                ' Files that IsBrilavikFile reports are left out of the map.
                If Tools.File.IsBrilavikFile(RelatifPath, FileInfoe.FullName, Files) Then Continue For
                Dim FileMap As New SiteMap.FilesMap
                FileMap.FilePath = RelatifPath
                ' Replace removes every occurrence of the extension text, not only the last one.
                ' For example, "index.htm" gives "index".
                FileMap.FileName = FileInfoe.Name.Replace(FileInfoe.Extension, "")
                FileMap.UpdateDate = FileInfoe.LastWriteTime
                FileMap.CreateDate = FileInfoe.CreationTime
                FileMap.Size = FileInfoe.Length
                FileMap.Extension = FileInfoe.Extension
                FileMap.FileType = SiteMap.FilesMap.GetFileType(FileMap.Extension)
                'Get LockInfo
                FileMap.LockInfo = LockCfg.IsLock(FileMap.FilePath, False)
                'Get Serial
                Dim SerialFile As String = LinksMap.GetSerialFromDataPagePath(FileMap.FilePath)
                If SerialFile Is Nothing Then SerialFile = ""
                FileMap.Serial = SerialFile
                FolderMap.AddElementInList(FileMap, False)
                CummulSizeF += FileMap.Size
            Next
            ' The total of subtrees and files is added to any size the map already holds, unlike
            ' RecGetListElement, which assigns its total.
            FolderMap.Size += CummulSizeF
        End Sub

#End Region

#End Region

#Region "Manage Cache"

        ''' <summary>
        ''' This function returns a refreshed SiteMap.
        ''' </summary>
        Friend Overrides Function RefreshSiteMap() As SiteMap.FilesMap
            ' Nothing is cached here: a refresh walks the root again and builds a new map.
            Return GetSiteMap()
        End Function

#End Region

    End Class
End Namespace
