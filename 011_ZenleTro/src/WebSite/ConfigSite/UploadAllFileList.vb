' Keeps the set of files and folders to upload for a site: files sit in a dictionary keyed by path
' with their modification date and size, and folders sit in an ordered list. Add and Remove send a
' path to the file or folder member depending on what Tools.Path.IsDirectory says about it. Save
' and Open serialize the whole object to and from a structure file under the site's local root.
' Intercept builds a new instance that holds only the entries the first list has and the second
' lacks.
Namespace WebSite.ConfigSite

''' <summary>
''' Marked Serializable because Save writes the entire instance, nested SynchroInfo values included,
''' through Serialization.SerializeFile.
''' </summary>
<Serializable()>
Friend NotInheritable Class UploadAllFileList

#Region "Déclaration des variables"

    ''' <summary>
    ''' Folder paths in insertion order; InsertFolder can put a path at the front, so order matters
    ''' here.
    ''' </summary>
    Private _UploadListFolder As List(Of String)
    ''' <summary>
    ''' File path mapped to its SynchroInfo; the default string comparer is used, so keys differing
    ''' only in case are distinct entries.
    ''' </summary>
    Private _UploadDictionnaryFile As Dictionary(Of String, SynchroInfo)

#End Region

#Region "Variables Globales accessibles"

    ''' <summary>
    ''' Never returns Nothing: a missing dictionary is created on read and a Nothing assignment is
    ''' replaced by an empty one, so callers can enumerate without null checks.
    ''' </summary>
    Friend Property UploadListFile As Dictionary(Of String, SynchroInfo)
        Get
            If _UploadDictionnaryFile Is Nothing Then _UploadDictionnaryFile = New Dictionary(Of String, SynchroInfo)
            Return _UploadDictionnaryFile
        End Get
        Set(value As Dictionary(Of String, SynchroInfo))
            If value Is Nothing Then value = New Dictionary(Of String, SynchroInfo)
            _UploadDictionnaryFile = value
        End Set
    End Property

    ''' <summary>
    ''' Same null-free contract as UploadListFile, applied to the folder list.
    ''' </summary>
    Friend Property UploadListFolder As List(Of String)
        Get
            If _UploadListFolder Is Nothing Then _UploadListFolder = New List(Of String)
            Return _UploadListFolder
        End Get
        Set(value As List(Of String))
            If value Is Nothing Then value = New List(Of String)
            _UploadListFolder = value
        End Set
    End Property

#End Region

#Region "Constructeur"

    Friend Sub New()
        _UploadDictionnaryFile = New Dictionary(Of String, SynchroInfo)
        _UploadListFolder = New List(Of String)
    End Sub

    ''' <summary>
    ''' Keeps the caller's dictionary and list objects themselves, not copies, so later changes
    ''' through either side are shared; Nothing for either falls back to an empty collection.
    ''' </summary>
    Friend Sub New(uploadFileList As Dictionary(Of String, SynchroInfo), uploadFolderList As List(Of String))
        _UploadDictionnaryFile = uploadFileList
        _UploadListFolder = uploadFolderList
        If _UploadDictionnaryFile Is Nothing Then _UploadDictionnaryFile = New Dictionary(Of String, SynchroInfo)
        If _UploadListFolder Is Nothing Then _UploadListFolder = New List(Of String)
    End Sub

#End Region

#Region "Procedure et Functions Partagées"

    ''' <summary>
    ''' ajout un élement à rescencer
    ''' </summary>
    ''' <param name="elementPath"></param>
    ''' <remarks></remarks>
    Friend Sub Add(elementPath As String, updateDate As Date, size As Long)
        ' Dispatch depends only on how IsDirectory judges the path; updateDate and size are
        ' ignored when it is a folder.
        If Tools.Path.IsDirectory(elementPath) Then
            AddFolder(elementPath)
        Else
            AddFile(elementPath, updateDate, size)
        End If
    End Sub

    ''' <summary>
    ''' ajout un dictionnaire de données à rescencer
    ''' </summary>
    ''' <param name="listFile"></param>
    ''' <remarks></remarks>
    Friend Sub AddRange(listFile As Dictionary(Of String, SynchroInfo), listFolder As List(Of String))
        ' Nothing inputs become empty collections, so the merge below does nothing for them.
        If listFile Is Nothing Then listFile = New Dictionary(Of String, SynchroInfo)
        If listFolder Is Nothing Then listFolder = New List(Of String)
        For Each keyValue As KeyValuePair(Of String, SynchroInfo) In listFile
            ' Existing file entries win: a key already present keeps its current SynchroInfo,
            ' whereas AddFile would overwrite it.
            If Not _UploadDictionnaryFile.ContainsKey(keyValue.Key) Then
                _UploadDictionnaryFile.Add(keyValue.Key, keyValue.Value)
            End If
        Next
        ' Folders are appended as given with no containment check, so a folder already in the list
        ' can appear twice after this call.
        _UploadListFolder.AddRange(listFolder)
    End Sub

    ''' <summary>
    ''' Retire une élement à supprimer
    ''' </summary>
    ''' <param name="elementPath"></param>
    ''' <remarks></remarks>
    Friend Sub Remove(elementPath As String)
        If Tools.Path.IsDirectory(elementPath) Then
            RemoveFolder(elementPath)
        Else
            RemoveFile(elementPath)
        End If
    End Sub

    ''' <summary>
    ''' Ajout d'un fichier à synchroniser
    ''' </summary>
    ''' <param name="filePath"></param>
    Friend Sub AddFile(filePath As String, updateDate As Date, size As Long)
        ' Upsert: an existing entry is replaced with the new date and size, so the latest call
        ' wins.
        If _UploadDictionnaryFile.ContainsKey(filePath) Then
            _UploadDictionnaryFile(filePath) = New SynchroInfo(updateDate, size)
        Else
            _UploadDictionnaryFile.Add(filePath, New SynchroInfo(updateDate, size))
        End If
    End Sub

    ''' <summary>
    ''' Same upsert, but stores the SynchroInfo object passed in.
    ''' </summary>
    Friend Sub AddFile(key As String, value As SynchroInfo)
        If _UploadDictionnaryFile.ContainsKey(key) Then
            _UploadDictionnaryFile(key) = value
        Else
            _UploadDictionnaryFile.Add(key, value)
        End If
    End Sub

    ''' <summary>
    ''' Ajout d'un dossier à créer
    ''' </summary>
    ''' <param name="folderPath"></param>
    ''' <remarks></remarks>
    Friend Sub AddFolder(folderPath As String)
        ' Duplicates are ignored; Contains scans the list linearly.
        If Not _UploadListFolder.Contains(folderPath) Then _UploadListFolder.Add(folderPath)
    End Sub

    ''' <summary>
    ''' Ajout d'un dossier à créer en tête de liste
    ''' </summary>
    ''' <param name="folderPath"></param>
    ''' <remarks></remarks>
    Friend Sub InsertFolder(folderPath As String)
        ' Prepends, so the folder inserted last ends up first; a path already present stays at its
        ' current position.
        If Not _UploadListFolder.Contains(folderPath) Then _UploadListFolder.Insert(0, folderPath)
    End Sub

    ''' <summary>
    ''' Ajout un fichier à supprimer
    ''' </summary>
    ''' <param name="filePath"></param>
    Friend Sub RemoveFile(filePath As String)
        ' Dictionary.Remove returns False and changes nothing for an absent key.
        _UploadDictionnaryFile.Remove(filePath)
    End Sub

    ''' <summary>
    ''' Ajout un dossier à supprimer
    ''' </summary>
    ''' <param name="folderPath"></param>
    ''' <remarks></remarks>
    Friend Sub RemoveFolder(folderPath As String)
        ' Removes only the first matching entry; IndexOf returns -1 for an absent path, which is
        ' skipped.
        Dim index As Integer = _UploadListFolder.IndexOf(folderPath)
        If index <> -1 Then
            _UploadListFolder.RemoveAt(index)
        End If
    End Sub

    Friend Shared Function Save(uploadAllFileList As UploadAllFileList, localRootPath As String) As Boolean
        ' A Nothing list yields False without touching the disk.
        If uploadAllFileList Is Nothing Then Return False
        Dim psFile As String
        psFile = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigSiteUploadAllFileList, localRootPath)
        Return Serialization.SerializeFile(uploadAllFileList, psFile)
    End Function

    Friend Shared Function Open(localRootPath As String) As UploadAllFileList
        Dim psFile As String
        psFile = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigSiteUploadAllFileList, localRootPath)
        ' When no file exists on disk the result is Nothing, so callers must handle a missing
        ' list.
        If Not OEIO.File.Exists(psFile, True, True) Then Return Nothing
        Return Serialization.DeserializeFile(psFile, Serialization.EnuFileType.ConfigSiteUploadAllFileList)
    End Function

    ''' <summary>
    ''' Set difference first minus second, on file keys and on folder paths, with SynchroInfo values
    ''' taken from first. Example: files {a,b} in first and {b,c} in second give {a}; folders {x,y}
    ''' and {y} give {x}.
    ''' </summary>
    Friend Shared Function Intercept(first As UploadAllFileList, second As UploadAllFileList) As UploadAllFileList

        Dim uploadFileList As New Dictionary(Of String, SynchroInfo)
        'récupère les fichiers uniques du premier
        Dim secondListFile As Dictionary(Of String, SynchroInfo) = second.UploadListFile
        For Each keyValue As KeyValuePair(Of String, SynchroInfo) In first.UploadListFile
            If Not secondListFile.ContainsKey(keyValue.Key) Then uploadFileList.Add(keyValue.Key, keyValue.Value)
        Next
        Dim uploadFolderList As New List(Of String)
        'same as above, walking through this list will increase performance
        Dim ulf As List(Of String) = second.UploadListFolder
        For Each folder As String In first.UploadListFolder
            If Not ulf.Contains(folder) Then uploadFolderList.Add(folder)
        Next
        Return New UploadAllFileList(uploadFileList, uploadFolderList)

    End Function

#End Region

#Region "Class privés"

    ''' <summary>
    ''' Per-file snapshot of modification date and size; it must stay Serializable because it is
    ''' stored inside the saved dictionary.
    ''' </summary>
    <Serializable()>
    Friend NotInheritable Class SynchroInfo

        Private _UpdateDate As Date
        Private _uploadSize As Long

        Public Property UpdateDate As Date
            Get
                Return _UpdateDate
            End Get
            Set(value As Date)
                _UpdateDate = value
            End Set
        End Property

        Public Property UploadSize As Long
            Get
                Return _uploadSize
            End Get
            Set(value As Long)
                _uploadSize = value
            End Set
        End Property

        Public Sub New(updateDate As Date, uploadSize As Long)
            _UpdateDate = updateDate
            _uploadSize = uploadSize
        End Sub

    End Class

#End Region

End Class

End Namespace
