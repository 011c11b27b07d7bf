Imports ZenleTro.Tools

Namespace WebSite.ConfigSite

    ''' <summary>
    ''' Class UploadAllFileList
    ''' Declare tous les objets utilisé pour les projets et niveaux du projet 
    ''' </summary>
    <Serializable()> _
    Friend NotInheritable Class UploadAllFileList

        ''' <summary>
        ''' Contient la liste de tous les fichiers a uploader a un instant t.
        ''' </summary>
        Friend Property UploadListFile() As Generic.Dictionary(Of String, SynchroInfo)
            Get
                ' Created on first read and stored, so items added through the returned dictionary
                ' are kept.
                If _UploadDictionnaryFile Is Nothing Then _UploadDictionnaryFile = New Generic.Dictionary(Of String, SynchroInfo)
                Return _UploadDictionnaryFile
            End Get
            Set(ByVal value As Generic.Dictionary(Of String, SynchroInfo))
                'Il peut avoir un probleme dans le cas de vieux tps ou c'etait une liste ... 
                If value Is Nothing Then value = New Generic.Dictionary(Of String, SynchroInfo)
                _UploadDictionnaryFile = value
            End Set
        End Property
        Dim _UploadDictionnaryFile As Generic.Dictionary(Of String, SynchroInfo)

        ''' <summary>
        ''' Contient la liste de tous les dossiers a créer
        ''' </summary>
        Friend Property UploadListFolder() As Generic.List(Of String)
            Get
                ' Created on first read and stored, as for the file dictionary.
                If _UploadListFolder Is Nothing Then _UploadListFolder = New Generic.List(Of String)
                Return _UploadListFolder
            End Get
            Set(ByVal value As Generic.List(Of String))
                If value Is Nothing Then value = New Generic.List(Of String)
                _UploadListFolder = value
            End Set
        End Property
        Dim _UploadListFolder As Generic.List(Of String)

        ''' <summary>
        ''' Creation d'un objet UploadAllFileList vide 
        ''' </summary>
        Friend Sub New()
            _UploadDictionnaryFile = New Generic.Dictionary(Of String, SynchroInfo)
            _UploadListFolder = New Generic.List(Of String)
        End Sub

        ''' <summary>
        ''' Creation d'un objet UploadAllFileList avec des objet 
        ''' </summary>
        Friend Sub New(ByVal UploadFileList As Generic.Dictionary(Of String, SynchroInfo), ByVal UploadFolderList As Generic.List(Of String))
            ' The given collections are kept as they are, not copied, so later changes through
            ' this object also change the caller's dictionary and list.
            _UploadDictionnaryFile = UploadFileList
            _UploadListFolder = UploadFolderList
            If _UploadDictionnaryFile Is Nothing Then _UploadDictionnaryFile = New Generic.Dictionary(Of String, SynchroInfo)
            If _UploadListFolder Is Nothing Then _UploadListFolder = New Generic.List(Of String)
        End Sub

        ''' <summary>
        ''' Ajouter un fichier ou un dossier
        ''' </summary>
        ''' <param name="ElementPath">Adresse locale du fichier ou du dossier. </param>
        Friend Sub Add(ByVal ElementPath As String, ByVal UpdateDate As Date, ByVal Size As Long)
            ' Tools.Path.IsDirectory picks the list; for a folder, UpdateDate and Size are
            ' ignored.
            If Tools.Path.IsDirectory(ElementPath) Then
                AddFolder(ElementPath)
            Else
                AddFile(ElementPath, UpdateDate, Size)
            End If
        End Sub

        ''' <summary>
        ''' Ajoute a la liste local toutes les info d'une objet UploadAllFileList
        ''' </summary>
        ''' <param name="listFile">Dictionnary de tous les fichiers a uploader</param>
        ''' <param name="ListFolder">Liste de tous les dossiers a créer</param>
        Friend Sub AddRange(ByVal listFile As Generic.Dictionary(Of String, SynchroInfo), ByVal ListFolder As Generic.List(Of String))
            If listFile Is Nothing Then listFile = New Generic.Dictionary(Of String, SynchroInfo)
            If listFolder Is Nothing Then listFolder = New Generic.List(Of String)
            For Each item As KeyValuePair(Of String, SynchroInfo) In listFile
                ' A path already listed keeps its current SynchroInfo; unlike AddFile, incoming
                ' entries never replace it.
                If _UploadDictionnaryFile.ContainsKey(item.Key) Then Continue For
                _UploadDictionnaryFile.Add(item.Key, item.Value)
            Next
            ' Folders are appended without the duplicate check AddFolder applies, so a path can
            ' end up listed twice.
            _UploadListFolder.AddRange(ListFolder)
        End Sub

        ''' <summary>
        ''' Retirer un fichier ou un dossier
        ''' </summary>
        ''' <param name="ElementPath">Adresse locale du fichier ou du dossier. </param>
        Friend Sub Remove(ByVal ElementPath As String)
            ' The same IsDirectory test as Add picks the list to remove from.
            If Tools.Path.IsDirectory(ElementPath) Then
                RemoveFolder(ElementPath)
            Else
                RemoveFile(ElementPath)
            End If
        End Sub
        ''' <summary>
        ''' Ajoute un fichier a la liste
        ''' </summary>
        ''' <param name="FilePath">Chemin du fichier</param>
        Friend Sub AddFile(ByVal FilePath As String, ByVal UpdateDate As Date, ByVal Size As Long)
            ' A file queued again gets a new SynchroInfo, so the latest date and size win.
            If _UploadDictionnaryFile.ContainsKey(FilePath) Then
                _UploadDictionnaryFile(FilePath) = New SynchroInfo(UpdateDate, Size)
            Else
                _UploadDictionnaryFile.Add(FilePath, New SynchroInfo(UpdateDate, Size))
            End If
        End Sub

        ''' <summary>
        ''' Ajoute un fichier a la liste
        ''' </summary>
        ''' <param name="key">Chemin du fichier</param>
        Friend Sub AddFile(ByVal key As String, ByVal value As SynchroInfo)
            If _UploadDictionnaryFile.ContainsKey(key) Then
                _UploadDictionnaryFile(key) = value
            Else
                _UploadDictionnaryFile.Add(key, value)
            End If
        End Sub

        ''' <summary>
        ''' Ajoute un dossier
        ''' </summary>
        ''' <param name="FolderPath">Chemin du fichier</param>
        Friend Sub AddFolder(ByVal FolderPath As String)
            If _UploadListFolder.Contains(FolderPath) Then Exit Sub
            _UploadListFolder.Add(FolderPath)
        End Sub

        ''' <summary>
        ''' Ajoute un dossier au debut de la liste
        ''' </summary>
        ''' <param name="FolderPath">Chemin du fichier</param>
        Friend Sub InsertFolder(ByVal FolderPath As String)
            If _UploadListFolder.Contains(FolderPath) Then Exit Sub
            ' A folder already listed is left where it is, not moved to the front.
            _UploadListFolder.Insert(0, FolderPath)
        End Sub
        ''' <summary>
        ''' Retirer un fichier a la liste
        ''' </summary>
        ''' <param name="FilePath">Chemin du fichier</param>
        Friend Sub RemoveFile(ByVal FilePath As String)
            ' Removing a path that is not listed does nothing.
            _UploadDictionnaryFile.Remove(FilePath)
        End Sub
        ''' <summary>
        ''' Retirer un dossier a la liste
        ''' </summary>
        ''' <param name="FolderPath">Chemin du fichier</param>
        Friend Sub RemoveFolder(ByVal FolderPath As String)
            ' Only the first occurrence is removed, so a path listed twice through AddRange stays
            ' listed once more.
            Dim index As Integer = _UploadListFolder.IndexOf(FolderPath)
            If index = -1 Then Exit Sub
            _UploadListFolder.RemoveAt(index)
        End Sub

        ''' <summary>
        ''' Sauvegarder la config
        ''' </summary>
        ''' <param name="UploadAllFileList">Class a sauvegarder</param>
        ''' <param name="LocalRootPath">Chemin racine</param>
        ''' <returns>Si sauvegarde OK renvoie vrai sinon False</returns>
        Friend Shared Function Save(ByVal UploadAllFileList As UploadAllFileList, ByVal LocalRootPath As String) As Boolean
            ' Nothing writes no file and reports failure.
            If UploadAllFileList Is Nothing Then Return False
            Dim pathXML As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigSiteUploadAllFileList, LocalRootPath)
            Return Serialization.SerializeFile(UploadAllFileList, pathXML)
        End Function

        ''' <summary>
        ''' Charger la Config Generale
        ''' </summary>
        ''' <param name="LocalRootPath">Chemin racine</param>
        Friend Shared Function Open(ByVal LocalRootPath As String) As UploadAllFileList
            ' When the file does not exist this returns Nothing, not an empty list, so callers
            ' must test for it.
            Dim pathFile As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigSiteUploadAllFileList, LocalRootPath)
            'Si le path du fichier config n'existe pas renvoyer null
            If Not OEIO.File.Exists(pathFile) Then Return Nothing
            Return Serialization.DeserializeFile(pathFile, Serialization.EnuFileType.ConfigSiteUploadAllFileList)
        End Function

        ''' <summary>
        ''' Soustrait les éléments de fichier et de dossier de la classe Second de la classe First
        ''' </summary>
        ''' <param name="First">Premier objet</param>
        ''' <param name="Second">Deuxieme objet</param>
        ''' <returns>UploadAllFileList</returns>
        ''' <remarks>Utilisé quand je demande de créer un second processus pour demander 
        ''' de nouvelles info pendant l'upload, je les enleves de la premiere class 
        ''' Cela évite aussi l'upload des branches.</remarks>
        Friend Shared Function Intercept(ByVal First As UploadAllFileList, ByVal Second As UploadAllFileList) As UploadAllFileList
            ' The result holds the entries of First whose keys or folder paths are absent from
            ' Second. Neither argument is changed, and both must be non-null. Example: First has
            ' files {a, b} and folders {x, y}, and Second has files {b} and folders {y, z}. The
            ' result then has files {a} and folders {x}.
            Dim listFile As New Generic.Dictionary(Of String, SynchroInfo)
            Dim listFolder As Generic.List(Of String)
            'Supression de la liste
            Dim listsSecondFile As Generic.Dictionary(Of String, SynchroInfo) = Second.UploadListFile
            Dim listSecondFolder As Generic.List(Of String) = Second.UploadListFolder

            For Each item As KeyValuePair(Of String, SynchroInfo) In First.UploadListFile
                ' Only the key is compared: a file in Second is dropped even if its date or size
                ' differs.
                If listsSecondFile.ContainsKey(item.Key) Then Continue For
                listFile.Add(item.Key, item.Value)
            Next

            listFolder = New Generic.List(Of String)
            'Supression de la liste
            For Each itemStr As String In First.UploadListFolder
                ' String matching is exact and case-sensitive, so paths differing only in case or
                ' a trailing separator are kept.
                If listSecondFolder.Contains(itemStr) Then Continue For
                listFolder.Add(itemStr)
            Next

            ' The SynchroInfo objects are shared with First, not copied.
            Return New UploadAllFileList(listFile, listFolder)
        End Function

        ''' <summary>
        ''' Détermine des information concernant les fichiers uploadé sur le site
        ''' </summary>
        <Serializable()> _
        Friend NotInheritable Class SynchroInfo

            ''' <summary>
            ''' Date de la derniere modification
            ''' </summary>
            Public Property UpdateDate() As Date
                Get
                    Return _UpdateDate
                End Get
                Set(ByVal value As Date)
                    _UpdateDate = value
                End Set
            End Property
            Dim _UpdateDate As Date

            ''' <summary>
            ''' Taille uploadé
            ''' </summary>
            Public Property UploadSize() As Long
                Get
                    Return _uploadSize
                End Get
                Set(ByVal value As Long)
                    _uploadSize = value
                End Set
            End Property
            Dim _uploadSize As Long

            Public Sub New(ByVal UpdateDate As Date, ByVal UploadSize As Long)
                _UpdateDate = UpdateDate
                _uploadSize = UploadSize
            End Sub

        End Class

    End Class

End Namespace
