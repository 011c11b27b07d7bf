' Models a site's file tree as nested FilesMap nodes, each holding its own path and metadata plus
' two child lists, one for folders and one for files. Nodes are added and removed either directly
' in one node's lists or through the shared AddFileMapsInColl and DelFileMapsInColl, which walk
' folder children recursively until a node's FilePath matches the given path. ElementAt and
' SearchElement look nodes up by path in a depth-first walk that tests each node before its
' subfolders and then its files. A second group of shared functions maps a file extension to a
' FilesMapType and builds wildcard and file-dialog filter strings from the extension groups of a
' type.
Imports System.IO
Imports zenleTro.WebSite.Config.Lock

Namespace WebSite.SiteMap
    ''' <summary>
    ''' Serializing a node also serializes the whole subtree reachable through its two child lists,
    ''' plus LockInfo.
    ''' </summary>
    <Serializable()> _
    Friend NotInheritable Class FilesMap

        ''' <summary>
        ''' _FilePath is the key used by every lookup, add and delete here; the recursive add and
        ''' delete compare the formatted FilePath property, while SearchElement and ElementAt read
        ''' this raw field.
        ''' </summary>
        Private _FilePath As String = Nothing
        Private _FullFilePath As String = Nothing
        Private _FileName As String = Nothing
        Private _Extension As String = Nothing
        ''' <summary>
        ''' Assigning Nothing to a Date gives its default value, DateTime.MinValue, so an unset date
        ''' reads as that value rather than as a missing date.
        ''' </summary>
        Private _UpdateDate As Date = Nothing
        Private _CreateDate As Date = Nothing
        Private _LockInfo As LockContent
        ''' <summary>
        ''' Child nodes are split by kind: folders go in _CollFolder and everything else in
        ''' _CollFile, and only _CollFolder is walked when a new node is being placed.
        ''' </summary>
        Private _CollFile As New List(Of FilesMap)
        Private _CollFolder As New List(Of FilesMap)
        ''' <summary>
        ''' A node built with the parameterless constructor defaults to Folder, while the full
        ''' constructor defaults to Unknows; the add methods read this field to choose the child
        ''' list.
        ''' </summary>
        Private _FileType As zenleTro.Tools.Enu.FilesMapType = zenleTro.Tools.Enu.FilesMapType.Folder
        Private _Size As Long = 0

        ''' <summary>
        ''' Stored raw and formatted on each read, so comparisons against FilePath see the formatted
        ''' form while code reading _FilePath sees exactly what was set.
        ''' </summary>
        Friend Property FilePath() As String
            Get
                Return zenleTro.Tools.Path.FormatPath(_FilePath)
            End Get
            Set(ByVal value As String)
                _FilePath = value
            End Set
        End Property

        Friend Property FullFilePath() As String
            Get
                ' FormatPath drops a leading "/": the full path of a system rooted at "/" keeps it.
                Dim path As String = zenleTro.Tools.Path.FormatPath(_FullFilePath)
                If Not String.IsNullOrEmpty(path) AndAlso _FullFilePath.StartsWith("/") Then Return "/" & path
                Return path
            End Get
            Set(ByVal value As String)
                _FullFilePath = value
            End Set
        End Property

        Friend Property FileName() As String
            Get
                Return _FileName
            End Get
            Set(ByVal value As String)
                _FileName = value
            End Set
        End Property

        Friend Property Extension() As String
            Get
                ' An unset extension reads as String.Empty rather than Nothing.
                If _Extension Is Nothing Then Return String.Empty
                Return _Extension
            End Get
            Set(ByVal value As String)
                _Extension = value
            End Set
        End Property

        Friend Property UpdateDate() As Date
            Get
                Return _UpdateDate
            End Get
            Set(ByVal value As Date)
                _UpdateDate = value
            End Set
        End Property


        Friend Property CreateDate() As Date
            Get
                Return _CreateDate
            End Get
            Set(ByVal value As Date)
                _CreateDate = value
            End Set
        End Property

        Friend Property LockInfo() As LockContent
            Get
                Return _LockInfo
            End Get
            Set(ByVal value As LockContent)
                _LockInfo = value
            End Set
        End Property

        ''' <summary>
        ''' The setter swaps the whole child list; code still holding the old list keeps working on
        ''' that old instance, which is no longer part of the tree.
        ''' </summary>
        Friend Property CollFile() As Generic.List(Of FilesMap)
            Get
                Return _CollFile
            End Get
            Set(ByVal value As Generic.List(Of FilesMap))
                _CollFile = value
            End Set
        End Property

        Friend Property CollFolder() As Generic.List(Of FilesMap)
            Get
                Return _CollFolder
            End Get
            Set(ByVal value As Generic.List(Of FilesMap))
                _CollFolder = value
            End Set
        End Property

        Friend Property Size() As Long
            Get
                Return _Size
            End Get
            Set(ByVal value As Long)
                _Size = value
            End Set
        End Property

        Friend Property FileType() As zenleTro.Tools.Enu.FilesMapType
            Get
                Return _FileType
            End Get
            Set(ByVal value As zenleTro.Tools.Enu.FilesMapType)
                _FileType = value
            End Set
        End Property

        ''' <summary>
        ''' Auto-implemented; nothing in this class reads or writes it.
        ''' </summary>
        Friend Property Serial() As String

        Public Sub New()

        End Sub

        ''' <summary>
        ''' fileTaille is stored as Size; because fileMapType defaults to Unknows, a folder built
        ''' here must be given Folder explicitly or the add methods place it among files.
        ''' </summary>
        Public Sub New(ByVal filePath As String, _
                ByVal fileName As String, _
                ByVal fileExtension As String, _
                ByVal updateDate As Date, _
                ByVal createDate As Date, _
                Optional ByVal fileTaille As Long = 0, _
                Optional ByVal isLock As Boolean = False, _
                Optional ByVal userLocking As String = "", _
                Optional ByVal dateLocking As Date = Nothing, _
                Optional ByVal fileMapType As zenleTro.Tools.Enu.FilesMapType = zenleTro.Tools.Enu.FilesMapType.Unknows)
            Me._FilePath = filePath
            Me._FileName = fileName
            Me._Extension = fileExtension
            Me._UpdateDate = updateDate
            Me._CreateDate = createDate
            Me._Size = fileTaille
            ' LockContent is created with WhoLock.NoBody and then gets the login and date from the
            ' optional arguments, so a node from this constructor always has a LockInfo, unlike
            ' one from the parameterless constructor.
            Me._LockInfo = New LockContent(filePath, isLock, LockContent.WhoLock.NoBody)
            Me._LockInfo.LockerLogin = userLocking
            Me._LockInfo.LockedDate = dateLocking
            Me._FileType = fileMapType
        End Sub

        Public Overrides Function ToString() As String
            ' Returns only _FileName, which is Nothing for a node built with the parameterless
            ' constructor and never given a name.
            Return _FileName
        End Function

        ''' <summary>
        ''' Appends without checking for duplicates; the caller chooses the list through isFolder
        ''' instead of FileType.
        ''' </summary>
        Friend Sub AddElementInList(ByVal fileMap As FilesMap, ByVal isFolder As Boolean)
            If isFolder Then
                _CollFolder.Add(fileMap)
            Else
                _CollFile.Add(fileMap)
            End If
        End Sub

        ''' <summary>
        ''' index follows List.Insert rules: 0 through Count is valid, and any other value throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Friend Sub AddAtElementInList(ByVal fileMap As FilesMap, ByVal index As Integer, ByVal isFolder As Boolean)
            If isFolder Then
                _CollFolder.Insert(index, fileMap)
            Else
                _CollFile.Insert(index, fileMap)
            End If
        End Sub

        ''' <summary>
        ''' Pour supprimer un mapping dans la version 2
        ''' </summary>
        ''' <param name="fileMap">Mapping à supprimer</param>
        ''' <param name="isFolder">Le mapping est un dossier</param>
        Friend Function DelElementInList(ByVal fileMap As FilesMap, ByVal isFolder As Boolean) As Boolean
            ' Tries this node's own list first, then recurses into each subfolder and stops at the
            ' first removal that succeeds. FilesMap does not override Equals, so List.Remove
            ' matches by reference: only that same instance is removed, and only its first
            ' occurrence.
            If isFolder Then
                If _CollFolder.Remove(fileMap) Then Return True
            Else
                If _CollFile.Remove(fileMap) Then Return True
            End If
            For Each subMap As FilesMap In _CollFolder
                If subMap.DelElementInList(fileMap, isFolder) = True Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Removes by position in this node's lists only, without recursion; an index outside 0 to
        ''' Count-1 throws.
        ''' </summary>
        Friend Sub DelElementInList(ByVal index As Integer, ByVal isFolder As Boolean)
            If isFolder Then
                _CollFolder.RemoveAt(index)
            Else
                _CollFile.RemoveAt(index)
            End If
        End Sub


        Friend Function ElementAt(ByVal File_Path As String) As FilesMap
            Dim __elm As FilesMap = Nothing
            If File_Path = _FilePath Then __elm = Me
            ' Files are searched before folders, and SearchElement descends into each child's
            ' subfolders and then its files, so a match anywhere below this node can be found from
            ' here.
            If _CollFile.Count <> 0 Then
                __elm = SearchElement(File_Path, _CollFile)
                If __elm IsNot Nothing Then Return __elm
            End If
            If _CollFolder.Count <> 0 Then
                __elm = SearchElement(File_Path, _CollFolder)
                Return __elm
            Else
                Return __elm
            End If
        End Function

        ''' <summary>
        ''' Ajoute un élément dans la map spécifiée
        ''' </summary>
        Friend Shared Function AddFileMapsInColl(ByVal parentFilesMaps As FilesMap, _
                                                    ByVal newFile As FilesMap, _
                                                    ByVal parentRoot As String) As FilesMap
            ' FilePath is compared in its formatted form, so parentRoot must be written the same
            ' way. When the root itself matches, the new node goes straight into it; otherwise the
            ' recursive helper searches the subfolders. The same root instance is returned either
            ' way, and nothing tells the caller when no parent matched and the node was not added.
            If parentFilesMaps.FilePath = parentRoot Then
                Dim isFolder As Boolean = False
                ' The new node's FileType, not its extension, decides the list; for example, a
                ' node built with the full constructor and the default Unknows type goes into
                ' CollFile.
                If newFile._FileType = zenleTro.Tools.Enu.FilesMapType.Folder Then isFolder = True
                parentFilesMaps.AddElementInList(newFile, isFolder)

            Else
                parentFilesMaps = RecurAddFileMapsInColl(parentFilesMaps, newFile, parentRoot)
            End If

            Return parentFilesMaps
        End Function

        ''' <summary>
        ''' supprime un élément dans la map spécifiée
        ''' </summary>
        Friend Shared Function DelFileMapsInColl(ByVal parentFilesMaps As FilesMap, _
                                                    ByVal fileMapPath As String) As FilesMap
            ' When the root itself matches, the function returns Nothing instead of removing
            ' anything, leaving the caller to drop its reference to the whole tree; otherwise the
            ' same root instance comes back with the matching descendant removed.
            If parentFilesMaps.FilePath = fileMapPath Then
                parentFilesMaps = Nothing
            Else
                parentFilesMaps = RecurDelFileMapsInColl(parentFilesMaps, fileMapPath)
            End If

            Return parentFilesMaps
        End Function

        ''' <summary>
        ''' Récupère le type d'un fichier suivant l'extension spécifiée en paramètre
        ''' </summary>
        Friend Shared Function GetFileType(ByVal [extension] As String) As zenleTro.Tools.Enu.FilesMapType
            ' ToLower makes the match case-insensitive, so ".JPG" maps to Image; a Nothing
            ' argument throws NullReferenceException here. Extensions are matched with their
            ' leading dot.
            Dim __extension As String = [extension].ToLower

            Select Case __extension

                ' An empty extension is taken as a folder, so a file name without an extension is
                ' also classified as Folder.
                Case ""
                    Return zenleTro.Tools.Enu.FilesMapType.Folder
                Case ".dat"
                    Return zenleTro.Tools.Enu.FilesMapType.DataFile
                Case ".tdat"
                    Return zenleTro.Tools.Enu.FilesMapType.DataFileTemplate

                    '--- Internet ---
                Case ".html", ".htm"
                    Return zenleTro.Tools.Enu.FilesMapType.Internet

                    '--- Image ---
                Case ".jpeg", ".jpg", ".jpe", ".png", ".gif"
                    Return zenleTro.Tools.Enu.FilesMapType.Image

                    '--- Audio ---
                Case ".midi", ".mid", ".aif", ".aiff", ".mp3", ".wma", ".wav"
                    Return zenleTro.Tools.Enu.FilesMapType.Audio

                    '--- Video ---
                Case ".avi", ".rm", ".wmv", ".mov", ".mts"
                    Return zenleTro.Tools.Enu.FilesMapType.Video

                    '--- Texte ---
                Case "txt", ".txt"
                    Return zenleTro.Tools.Enu.FilesMapType.Texte

                    '--- ZipFile ---
                Case ".zip"
                    Return zenleTro.Tools.Enu.FilesMapType.Zip

                    '--- Flash ---
                Case ".swf"
                    Return zenleTro.Tools.Enu.FilesMapType.Flash

                    '--- Temporary ---
                Case ".tmp"
                    Return zenleTro.Tools.Enu.FilesMapType.Temporary
                Case ".upd"
                    Return zenleTro.Tools.Enu.FilesMapType.DataFileUpdate
                Case ".php", ".js"
                    Return zenleTro.Tools.Enu.FilesMapType.PhpJs

                Case ".xml"
                    Return zenleTro.Tools.Enu.FilesMapType.Xml
            End Select

            ' Any extension not listed above falls through to Unknows.
            Return zenleTro.Tools.Enu.FilesMapType.Unknows
        End Function

        ''' <summary>
        ''' Récupère les extensions par rapport au type passé en paramètre
        ''' </summary>
        Friend Shared Function GetListExtension(ByVal type As zenleTro.Tools.Enu.FilesMapType) As List(Of ListExtension)
            ' Each ListExtension pairs a display name from the resource table with the extensions
            ' it covers; the order in which groups are added is the order in which the filter
            ' strings list them.
            Dim __listExtension As New List(Of ListExtension)
            Select Case type

                Case zenleTro.Tools.Enu.FilesMapType.DataFile
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0003,
                                                                {".dat"}))

                Case zenleTro.Tools.Enu.FilesMapType.Image
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0004,
                                                                {".jpeg", ".jpg", ".jpe"}))
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0005,
                                                                {".png"}))
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0006,
                                                                {".gif"}))
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0066,
                                                                {".bmp"}))

                Case zenleTro.Tools.Enu.FilesMapType.Video
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0007,
                                                                {".avi"}))
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0008,
                                                                {".rm"}))
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0009,
                                                                {".wmv"}))
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0010,
                                                                {".mov"}))
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0067,
                                                                {".mts"}))
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0074,
                                                                {".mp4", ".m4v", ".mkv", ".avi"}))
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0075,
                                                                {".webm"}))
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0076,
                                                                {".ogg", ".ogv"}))

                Case zenleTro.Tools.Enu.FilesMapType.Audio
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0011,
                                                                {".midi", ".mid"}))
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0012,
                                                                {".aif", ".aiff"}))
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0013,
                                                                {".mp3"}))
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0014,
                                                                {".wma"}))
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0015,
                                                                {".wav"}))

                Case zenleTro.Tools.Enu.FilesMapType.Flash
                    __listExtension.Add(New ListExtension(My.Resources.Text.Other._0016,
                                                                {".swf"}))

                ' Types with no group here, such as Folder, Texte or Zip, return Nothing rather
                ' than an empty list; both string builders below turn that into an empty string.
                Case Else
                    Return Nothing
            End Select

            Return __listExtension
        End Function

        ''' <summary>
        ''' Flattens every group into one semicolon-separated list, e.g. Flash gives "*.swf" and
        ''' Audio gives "*.midi;*.mid;*.aif;*.aiff;*.mp3;*.wma;*.wav".
        ''' </summary>
        Friend Shared Function GetListExtensionWidcard(ByVal type As zenleTro.Tools.Enu.FilesMapType) As String
            Dim fileListExtension = GetListExtension(type)
            If fileListExtension Is Nothing Then Return ""

            Dim s As String = String.Empty
            For Each listExt As ListExtension In fileListExtension
                For Each wilcard As String In listExt.Extension
                    s &= "*" & wilcard & ";"
                Next
            Next
            ' Removes the separator left after the last pattern; s stays empty only if the groups
            ' hold no extensions.
            If s.EndsWith(";") Then Return s.Remove(s.Length - 1, 1)
            Return s
        End Function

        ''' <summary>
        ''' Builds name|pattern pairs in the form a FileDialog Filter expects: first an all-types
        ''' entry named by resource _0017, whose pattern joins every extension, then one entry per
        ''' group. For Flash the result is the _0017 text, "|*.swf|", the _0016 text, then "|*.swf".
        ''' </summary>
        Friend Shared Function GetListExtensionFileDialog(ByVal type As zenleTro.Tools.Enu.FilesMapType) As String
            Dim fileListExtension = GetListExtension(type)
            If fileListExtension Is Nothing Then Return ""

            Dim s As String = String.Empty
            s &= My.Resources.Text.Other._0017 & "|"
            For Each listExt As ListExtension In fileListExtension
                For Each wilcard As String In listExt.Extension
                    s &= "*" & wilcard & ";"
                Next
            Next
            ' Trimming before the "|" is appended keeps the all-types pattern from ending in ";".
            If s.EndsWith(";") Then s = s.Remove(s.Length - 1, 1)

            s &= "|"
            For Each listExt As ListExtension In fileListExtension
                s &= listExt.Name & "|"
                For Each wilcard As String In listExt.Extension
                    s &= "*" & wilcard & ";"
                Next
                ' Each group's pattern is trimmed the same way before its closing "|".
                If s.EndsWith(";") Then s = s.Remove(s.Length - 1, 1)
                s &= "|"
            Next

            ' The "|" after the last group is removed so the string ends with a pattern and names
            ' and patterns stay paired.
            If s.EndsWith("|") Then Return s.Remove(s.Length - 1, 1)
            Return s
        End Function


        '''<summary>
        ''' Suppression du FilesMap
        ''' </summary>
        ''' <param name="parentFilesMaps">Element Parent</param>
        ''' <param name="fileMapPath">Element à supprimer</param>
        Private Shared Function RecurDelFileMapsInColl(ByVal parentFilesMaps As FilesMap, _
                                                    ByVal fileMapPath As String) As FilesMap

            ' Checks folder children first, then file children, at each level. Calling Remove
            ' inside For Each invalidates the enumerator, so the method returns right after a
            ' removal. Assigning the recursive result to parentMap leaves the list unchanged,
            ' since the callee removes from the shared child instance; after a deeper removal the
            ' loop keeps scanning later siblings.
            For Each parentMap In parentFilesMaps.CollFolder
                If fileMapPath = parentMap.FilePath Then
                    parentFilesMaps.CollFolder.Remove(parentMap)
                    Return parentFilesMaps

                Else
                    If parentMap._CollFolder.Count <> 0 Then
                        parentMap = RecurDelFileMapsInColl(parentMap, fileMapPath)
                    End If
                End If
            Next

            For Each parentMap In parentFilesMaps.CollFile
                If fileMapPath = parentMap.FilePath Then
                    parentFilesMaps.CollFile.Remove(parentMap)
                    Return parentFilesMaps

                Else
                    If parentMap.CollFile.Count <> 0 Then
                        parentMap = RecurDelFileMapsInColl(parentMap, fileMapPath)
                    End If
                End If
            Next

            Return parentFilesMaps

        End Function

        ''' <summary>
        ''' Ajout du FilesMap
        ''' </summary>
        ''' <param name="parentFilesMaps">Première map Folder/File</param>
        ''' <param name="newFile">Elément FilesMap à insérer</param>
        ''' <param name="parentRoot">Chemin du parent</param>
        Private Shared Function RecurAddFileMapsInColl(ByVal parentFilesMaps As FilesMap, _
                                                    ByVal newFile As FilesMap, _
                                                    ByVal parentRoot As String) As FilesMap

            ' Only folder children are searched, depth-first, so parentRoot must be the formatted
            ' FilePath of a folder node. A match at this level adds newFile and returns at once.
            ' After a match found deeper, the outer levels keep scanning their later siblings, so
            ' another folder with the same path would also receive newFile.
            For Each parentMap In parentFilesMaps.CollFolder
                If parentRoot = parentMap.FilePath Then
                    Dim isFolder As Boolean = False
                    If newFile._FileType = zenleTro.Tools.Enu.FilesMapType.Folder Then isFolder = True
                    parentMap.AddElementInList(newFile, isFolder)

                    Return parentFilesMaps

                Else
                    parentMap = RecurAddFileMapsInColl(parentMap, newFile, parentRoot)
                End If
            Next

            Return parentFilesMaps
        End Function

        ''' <summary>
        ''' Recherche un élément
        ''' </summary>
        Private Function SearchElement(ByVal File_Path As String, ByVal collection As List(Of FilesMap)) As FilesMap
            Dim __elm As FilesMap = Nothing
            ' The target and each node's raw _FilePath both pass through the same SlashConverter
            ' call, so they are compared in the same form. The shared String.Equals compares
            ' ordinally, so letter case must match exactly.
            File_Path = zenleTro.Tools.Path.SlashConverter(File_Path, "\"c)

            ' Each node is tested before its subtree, with subfolders before files, so the first
            ' hit in this pre-order walk is returned.
            For Each folder As FilesMap In collection
                Dim _folder As String = zenleTro.Tools.Path.SlashConverter(folder._FilePath, "\"c)
                If String.Equals(File_Path, _folder) Then Return folder
                If folder._CollFolder.Count <> 0 Then
                    __elm = SearchElement(File_Path, folder._CollFolder)
                    If __elm IsNot Nothing Then Return __elm
                End If
                If folder._CollFile.Count <> 0 Then
                    __elm = SearchElement(File_Path, folder._CollFile)
                    If __elm IsNot Nothing Then Return __elm
                End If
            Next

            Return Nothing
        End Function

        Friend Function CollFileContains(ByVal fileName As String, ByVal [extension] As String) As Boolean
            ' Only this node's direct files are checked, not subfolders. Name and Extension must
            ' both match; for example, ("index", ".html") matches a child named index whose
            ' extension is .html.
            For Each file As FilesMap In Me.CollFile
                If file.FileName = fileName AndAlso file.Extension = [extension] Then Return True
            Next

            Return False
        End Function

#Region "ListExtension"
        ''' <summary>
        ''' Name holds the label for one filter entry, and Extension holds the dot-prefixed
        ''' extensions it covers; the string builders turn each extension into a "*.ext" pattern.
        ''' </summary>
        Public Class ListExtension
            Public Sub New()
            End Sub

            Public Sub New(ByVal name As String, ByVal [extension] As String())
                Me.Name = name
                Me.Extension = [extension]
            End Sub

            Friend Property Name() As String
            Friend Property Extension() As String()
        End Class
#End Region

    End Class
End Namespace
