' Holds an in-memory tree of a site's files and folders, plus a flat record type for comparing
' file lists. Each FilesMap node keeps its own metadata and two child lists, one for subfolders
' and one for files, and the static helpers walk that tree recursively to add, find or remove
' nodes by path. The extension helpers map file extensions to a FilesMapType and back, building
' wildcard and file dialog filter strings from one shared table. InfoFile describes a file by
' relative path, and Union merges two lists of them without repeating a relative path.
Option Strict On

Imports ZenleTro.Tools.Path
Imports ZenleTro.Tools.Enu
Imports ZenleTro.Tools.UI.Form
Imports ZenleTro.WebSite.Config.Lock
Imports ZenleTro.FileChooser.FileChooser
Imports System.Windows.Forms
Imports ZenleTro.Cloud.SynchroFolderCloud.FileSync
Imports ZenleTro.Tools.File

Namespace WebSite.SiteMap

    ''' <summary>
    ''' Serializable, so the whole tree is serialized together with each node, including both child
    ''' lists and the lock record.
    ''' </summary>
    <Serializable()>
    Friend NotInheritable Class FilesMap

        Private _FilePath As String = Nothing
        ''' <summary>
        ''' Not set by any constructor here, so it stays Nothing until the property setter is used.
        ''' </summary>
        Private _FullFilePath As String = Nothing
        Private _FileName As String = Nothing
        Private _Extension As String = Nothing
        ''' <summary>
        ''' Assigning Nothing to a Date gives the default Date value (MinValue), not a null.
        ''' </summary>
        Private _UpdateDate As Date = Nothing
        Private _CreateDate As Date = Nothing
        Private _LockInfo As LockContent
        Private _CollFile As New List(Of FilesMap)
        Private _CollFolder As New List(Of FilesMap)
        ''' <summary>
        ''' Defaults to Folder for the parameterless constructor, while the full constructor
        ''' defaults to Unknows when no type is passed.
        ''' </summary>
        Private _FileType As FilesMapType = FilesMapType.Folder
        Private _Size As Long = 0
        Private _Serial As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The lock record is always created here, keyed by the same path, so LockInfo is never
        ''' Nothing after this constructor. The login and date are copied onto it afterwards, so an
        ''' unlocked file gets an empty login and the default Date.
        ''' </summary>
        Public Sub New(ByVal FilePath As String, ByVal FileName As String, ByVal FileExtension As String, ByVal UpdateDate As Date, ByVal CreateDate As Date, Optional ByVal FileTaille As Long = 0, Optional ByVal IsLock As Boolean = False, Optional ByVal UserLocking As String = "", Optional ByVal DateLocking As Date = Nothing, Optional ByVal FileMapType As FilesMapType = FilesMapType.Unknows)
            Me._FilePath = FilePath
            Me._FileName = FileName
            Me._Extension = FileExtension
            Me._UpdateDate = UpdateDate
            Me._CreateDate = CreateDate
            Me._Size = FileTaille
            Me._LockInfo = New LockContent(FilePath, IsLock, LockContent.WhoLock.NoBody)
            Me._LockInfo.LockerLogin = UserLocking
            Me._LockInfo.LockedDate = DateLocking
            Me._FileType = FileMapType
        End Sub
        Friend Property FilePath() As String
            Get
                ' Only the read side is formatted; the setter stores the raw string, so code
                ' comparing against _FilePath directly (as ElementAt does) sees the unformatted
                ' value.
                Return ZenleTro.Tools.Path.FormatPath(Me._FilePath)
            End Get
            Set(ByVal value As String)
                Me._FilePath = value
            End Set
        End Property

        Friend Property FullFilePath() As String
            Get
                Return ZenleTro.Tools.Path.FormatPath(Me._FullFilePath)
            End Get
            Set(ByVal value As String)
                Me._FullFilePath = value
            End Set
        End Property

        Friend Property FileName() As String
            Get
                Return Me._FileName
            End Get
            Set(ByVal value As String)
                Me._FileName = value
            End Set
        End Property

        Friend Property Extension() As String
            Get
                ' Nothing is turned into an empty string, so callers can compare extensions
                ' without a null check.
                If Me._Extension Is Nothing Then Return ""
                Return Me._Extension
            End Get
            Set(ByVal value As String)
                Me._Extension = value
            End Set
        End Property

        Friend Property UpdateDate() As Date
            Get
                Return Me._UpdateDate
            End Get
            Set(ByVal value As Date)
                Me._UpdateDate = value
            End Set
        End Property
        Friend Property CreateDate() As Date
            Get
                Return Me._CreateDate
            End Get
            Set(ByVal value As Date)
                Me._CreateDate = value
            End Set
        End Property


        Friend Property LockInfo() As LockContent
            Get
                Return Me._LockInfo
            End Get
            Set(ByVal value As LockContent)
                Me._LockInfo = value
            End Set
        End Property

        Friend Property CollFile() As List(Of FilesMap)
            Get
                Return Me._CollFile
            End Get
            Set(ByVal value As List(Of FilesMap))
                Me._CollFile = value
            End Set
        End Property
        Friend Property CollFolder() As List(Of FilesMap)
            Get
                Return Me._CollFolder
            End Get
            Set(ByVal value As List(Of FilesMap))
                Me._CollFolder = value
            End Set
        End Property
        Friend Property Size() As Long
            Get
                Return Me._Size
            End Get
            Set(ByVal value As Long)
                Me._Size = value
            End Set
        End Property


        Friend Property FileType() As FilesMapType
            Get
                Return Me._FileType
            End Get
            Set(ByVal value As FilesMapType)
                Me._FileType = value
            End Set
        End Property

        Friend Property Serial() As String
            Get
                Return Me._Serial
            End Get
            Set(value As String)
                Me._Serial = value
            End Set
        End Property

        ''' <summary>
        ''' Looks only at this node's direct files, not at subfolders. The comparison goes through
        ''' the Extension getter, so a stored Nothing extension matches an argument of "".
        ''' </summary>
        Friend Function CollFileContains(fileName As String, Extension As String) As Boolean
            For Each file In CollFile
                If file.FileName = fileName AndAlso file.Extension = Extension Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Returns the bare file name, which is what list controls display for this node.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me._FileName
        End Function

        ''' <summary>
        ''' The caller decides which list receives the node; the node's own FileType is not checked
        ''' here.
        ''' </summary>
        Friend Sub AddElementInList(ByVal FileMap As FilesMap, isFolder As Boolean)
            If isFolder Then
                Me._CollFolder.Add(FileMap)
            Else
                Me._CollFile.Add(FileMap)
            End If
        End Sub

        ''' <summary>
        ''' Uses List.Insert, so index must be between 0 and the list's Count or an
        ''' ArgumentOutOfRangeException is raised.
        ''' </summary>
        Friend Sub AddAtElementInList(ByVal FileMap As FilesMap, index As Integer, ByVal isFolder As Boolean)
            If isFolder Then
                Me._CollFolder.Insert(index, FileMap)
            Else
                Me._CollFile.Insert(index, FileMap)
            End If
        End Sub

        ''' <summary>
        ''' Removes by reference, since FilesMap does not override Equals. It first tries this
        ''' node's list of the given kind, then recurses depth-first into every subfolder and stops
        ''' at the first successful removal. Returns False if the node is nowhere in the subtree.
        ''' </summary>
        Friend Function DelElementInList(ByVal FileMap As FilesMap, ByVal isFolder As Boolean) As Boolean
            If isFolder Then
                If Me._CollFolder.Remove(FileMap) Then Return True
            Else
                If Me._CollFile.Remove(FileMap) Then Return True
            End If
            For Each fkFileMap In Me._CollFolder
                If fkFileMap.DelElementInList(FileMap, isFolder) Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Index-based overload: acts only on this node's own list and raises
        ''' ArgumentOutOfRangeException if the index is outside it.
        ''' </summary>
        Friend Sub DelElementInList(ByVal Index As Integer, ByVal isFolder As Boolean)
            If isFolder Then
                Me._CollFolder.RemoveAt(Index)
            Else
                Me._CollFile.RemoveAt(Index)
            End If
        End Sub

        ''' <summary>
        ''' Returns this node when the raw stored path equals the argument exactly; otherwise it
        ''' searches the files subtree first, then the folders subtree. Returns Nothing when no node
        ''' matches.
        ''' </summary>
        Friend Function ElementAt(ByVal File_Path As String) As FilesMap
            Dim element As FilesMap = Nothing
            If File_Path = Me._FilePath Then
                Return Me
            End If
            If Me._CollFile.Count <> 0 Then
                element = Me.SearchElement(File_Path, Me._CollFile)
                If element IsNot Nothing Then Return element
            End If
            If Me._CollFolder.Count <> 0 Then
                element = Me.SearchElement(File_Path, Me._CollFolder)
                If element IsNot Nothing Then Return element
            End If
            ' Reaching here means both searches returned Nothing (or were skipped), so element is
            ' still Nothing.
            Return element
        End Function

        ''' <summary>
        ''' ParentRoot is the path of the folder that should receive newFile. If it is the root
        ''' itself, the node is added directly; otherwise the subfolders are searched recursively.
        ''' The same root reference is returned in both cases, so callers can reassign it safely.
        ''' </summary>
        Friend Shared Function AddFileMapsInColl(ByVal ParentFilesMaps As FilesMap, ByVal newFile As FilesMap, ByVal ParentRoot As String) As FilesMap
            If ParentFilesMaps.FilePath = ParentRoot Then
                Dim isFolder As Boolean = False
                ' Only a Folder type sends the node to the folder list; every other type,
                ' including Unknows, goes to the file list.
                If newFile._FileType = FilesMapType.Folder Then isFolder = True

                ParentFilesMaps.AddElementInList(newFile, isFolder)
            Else
                ParentFilesMaps = RecurAddFileMapsInColl(ParentFilesMaps, newFile, ParentRoot)
            End If
            Return ParentFilesMaps
        End Function

        ''' <summary>
        ''' Walks subfolders only, depth-first. When a direct child's formatted path equals
        ''' ParentRoot, the node is added there and the walk at this level stops. Otherwise it
        ''' descends into that child, so files are never considered as targets.
        ''' </summary>
        Private Shared Function RecurAddFileMapsInColl(ByVal ParentFilesMaps As FilesMap, ByVal newFile As FilesMap, ByVal ParentRoot As String) As FilesMap
            For Each fkFileMap In ParentFilesMaps.CollFolder
                If ParentRoot = fkFileMap.FilePath Then
                    Dim isFolder As Boolean = False
                    If newFile._FileType = FilesMapType.Folder Then isFolder = True

                    fkFileMap.AddElementInList(newFile, isFolder)

                    Return ParentFilesMaps
                Else
                    ' Reassigning the loop variable has no effect on the list; the recursive call
                    ' works by mutating the child in place.
                    fkFileMap = RecurAddFileMapsInColl(fkFileMap, newFile, ParentRoot)
                End If
            Next
            Return ParentFilesMaps
        End Function

        ''' <summary>
        ''' Removing the root itself returns Nothing, so the caller must assign the result back to
        ''' drop the whole tree. Any other path is searched among folders, then among files.
        ''' </summary>
        Friend Shared Function DelFileMapsInColl(ByVal ParentFilesMaps As FilesMap, ByVal fileMapPath As String) As FilesMap
            If ParentFilesMaps.FilePath = fileMapPath Then
                ParentFilesMaps = Nothing
            Else
                ParentFilesMaps = RecurDelFileMapsInColl(ParentFilesMaps, fileMapPath)
            End If
            Return ParentFilesMaps
        End Function

        ''' <summary>
        ''' Checks each direct subfolder against the path and removes the first match, returning at
        ''' once so the modified list is not enumerated further. Otherwise it recurses into
        ''' subfolders that have subfolders, then repeats the same check for direct files.
        ''' </summary>
        Private Shared Function RecurDelFileMapsInColl(ByVal ParentFilesMaps As FilesMap, ByVal fileMapPath As String) As FilesMap

            For Each fkFileMap In ParentFilesMaps.CollFolder
                If fileMapPath = fkFileMap.FilePath Then
                    ' Safe to remove during For Each only because the next line leaves the loop
                    ' before the enumerator advances again.
                    ParentFilesMaps.CollFolder.Remove(fkFileMap)
                    Return ParentFilesMaps
                End If
                If fkFileMap._CollFolder.Count <> 0 Then
                    fkFileMap = RecurDelFileMapsInColl(fkFileMap, fileMapPath)
                End If
            Next
            For Each fkFileMap In ParentFilesMaps.CollFile
                If fileMapPath = fkFileMap.FilePath Then
                    ParentFilesMaps.CollFile.Remove(fkFileMap)
                    Return ParentFilesMaps
                End If
                If fkFileMap.CollFile.Count <> 0 Then
                    fkFileMap = RecurDelFileMapsInColl(fkFileMap, fileMapPath)
                End If
            Next
            Return ParentFilesMaps
        End Function

        ''' <summary>
        ''' Depth-first preorder search: each node is compared first, then its subfolders, then its
        ''' files. Both sides are converted to backslashes before an ordinal String.Equals, so
        ''' "site/img/a.png" matches a stored "site\img\a.png", but a difference in letter case does
        ''' not match.
        ''' </summary>
        Private Function SearchElement(ByVal File_Path As String, ByVal Collection As List(Of FilesMap)) As FilesMap
            Dim Fk_element As FilesMap = Nothing
            File_Path = ZenleTro.Tools.Path.SlashConverter(File_Path, "\"c)
            For Each fkFilesMap In Collection
                Dim filePath As String = ZenleTro.Tools.Path.SlashConverter(fkFilesMap._FilePath, "\"c)
                If String.Equals(File_Path, filePath) Then Return fkFilesMap
                If fkFilesMap._CollFolder.Count <> 0 Then
                    Fk_element = SearchElement(File_Path, fkFilesMap._CollFolder)
                    If Fk_element IsNot Nothing Then Return Fk_element
                End If
                If fkFilesMap._CollFile.Count <> 0 Then
                    Fk_element = SearchElement(File_Path, fkFilesMap._CollFile)
                    If Fk_element IsNot Nothing Then Return Fk_element
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Lowercases first, so ".JPG" and ".jpg" both give Image. An empty extension is treated as
        ''' a folder. Any unlisted extension falls to Unknows. A Nothing argument raises
        ''' NullReferenceException at ToLower.
        ''' </summary>
        Friend Shared Function GetFileType(ByVal Extension As String) As FilesMapType
            Dim extAm As String = Extension.ToLower
            Select Case extAm
                Case ""
                    Return FilesMapType.Folder
                Case ".dat"
                    Return FilesMapType.DataFile
                Case ".tdat"
                    Return FilesMapType.DataFileTemplate
                Case ".html", ".htm"
                    Return FilesMapType.Internet
                Case ".jpeg", ".jpg", ".jpe", ".png", ".gif"
                    Return FilesMapType.Image
                Case ".midi", ".mid", ".aif", ".aiff", ".mp3", ".wma", ".wav"
                    Return FilesMapType.Audio
                Case ".avi", ".rm", ".wmv", ".mov", ".mts"
                    Return FilesMapType.Video
                Case ".txt"
                    Return FilesMapType.Texte
                Case ".zip"
                    Return FilesMapType.Zip
                Case ".swf"
                    Return FilesMapType.Flash
                Case ".tmp"
                    Return FilesMapType.Temporary
                Case ".upd"
                    Return FilesMapType.DataFileUpdate
                Case ".php", ".js"
                    Return FilesMapType.PhpJs
                Case ".xml"
                    Return FilesMapType.Xml
                Case Else
                    Return FilesMapType.Unknows
            End Select
        End Function

        ''' <summary>
        ''' Single table of display names and extensions per type, used by both filter builders
        ''' below. Only DataFile, Image, Video, Audio and Flash have entries; every other type
        ''' returns Nothing rather than an empty list. The Image list includes ".bmp", which
        ''' GetFileType above does not list, so it falls to Unknows there.
        ''' </summary>
        Friend Shared Function GetListExtension(ByVal Type As FilesMapType) As List(Of ListExtension)
            Dim listExt As New List(Of ListExtension)
            Select Case Type
                Case FilesMapType.DataFile
                    listExt.Add(New ListExtension(My.Resources.Text.Other._0003, New String() {".dat"}))
                Case FilesMapType.Image
                    listExt.Add(New ListExtension(My.Resources.Text.Other._0004, New String() {".jpeg", ".jpg", ".jpe"}))
                    listExt.Add(New ListExtension(My.Resources.Text.Other._0005, New String() {".png"}))
                    listExt.Add(New ListExtension(My.Resources.Text.Other._0006, New String() {".gif"}))
                    listExt.Add(New ListExtension(My.Resources.Text.Other._0066, New String() {".bmp"}))
                Case FilesMapType.Video
                    listExt.Add(New ListExtension(My.Resources.Text.Other._0007, New String() {".avi"}))
                    listExt.Add(New ListExtension(My.Resources.Text.Other._0008, New String() {".rm"}))
                    listExt.Add(New ListExtension(My.Resources.Text.Other._0009, New String() {".wmv"}))
                    listExt.Add(New ListExtension(My.Resources.Text.Other._0010, New String() {".mov"}))
                    listExt.Add(New ListExtension(My.Resources.Text.Other._0067, New String() {".mts"}))
                Case FilesMapType.Audio
                    listExt.Add(New ListExtension(My.Resources.Text.Other._0011, New String() {".midi", ".mid"}))
                    listExt.Add(New ListExtension(My.Resources.Text.Other._0012, New String() {".aif", ".aiff"}))
                    listExt.Add(New ListExtension(My.Resources.Text.Other._0013, New String() {".mp3"}))
                    listExt.Add(New ListExtension(My.Resources.Text.Other._0014, New String() {".wma"}))
                    listExt.Add(New ListExtension(My.Resources.Text.Other._0015, New String() {".wav"}))
                Case FilesMapType.Flash
                    listExt.Add(New ListExtension(My.Resources.Text.Other._0016, New String() {".swf"}))
                Case Else
                    Return Nothing
            End Select
            Return listExt
        End Function

        ''' <summary>
        ''' Joins every extension of the type into one semicolon-separated pattern. For example,
        ''' Flash gives "*.swf", and Audio gives "*.midi;*.mid;*.aif;*.aiff;*.mp3;*.wma;*.wav".
        ''' Types without a table entry return "".
        ''' </summary>
        Friend Shared Function GetListExtensionWidcard(ByVal Type As FilesMapType) As String
            Dim listExt As List(Of ListExtension) = GetListExtension(Type)
            If listExt Is Nothing Then Return ""
            Dim sList As String = String.Empty
            For Each fkListExt As ListExtension In listExt
                For Each arExt In fkListExt.Extension
                    sList &= "*" & arExt & ";"
                Next
            Next
            ' The loop leaves a trailing semicolon after the last pattern, which is cut here.
            If sList.EndsWith(";") Then Return sList.Remove(sList.Length - 1, 1)
            Return sList
        End Function

        ''' <summary>
        ''' Builds a Windows Forms FileDialog.Filter string of alternating description|pattern
        ''' pairs. The first pair combines all the type's extensions under one label, and one pair
        ''' follows per ListExtension. For Flash the result is the label, "|*.swf|", the Flash name,
        ''' "|*.swf". Types without a table entry return "".
        ''' </summary>
        Friend Shared Function GetListExtensionFileDialog(ByVal Type As FilesMapType) As String
            Dim listExt As List(Of ListExtension) = GetListExtension(Type)
            If listExt Is Nothing Then Return ""
            Dim sList As String = String.Empty
            sList &= My.Resources.Text.Other._0017 & "|"

            For Each fkListExt As ListExtension In listExt
                For Each arExt In fkListExt.Extension
                    sList &= "*" & arExt & ";"
                Next
            Next
            If sList.EndsWith(";") Then sList = sList.Remove(sList.Length - 1, 1)
            ' The pipe closes the combined pattern so the per-format pairs can follow.
            sList &= "|"

            For Each fkListExt As ListExtension In listExt
                sList &= fkListExt.Name & "|"
                For Each arExt In fkListExt.Extension
                    sList &= "*" & arExt & ";"
                Next
                ' Each group ends with a semicolon before its closing pipe, so that semicolon is
                ' trimmed per group rather than once at the end.
                If sList.EndsWith(";") Then sList = sList.Remove(sList.Length - 1, 1)
                sList &= "|"
            Next
            ' Drops the final pipe; a trailing empty entry would break the description|pattern
            ' pairing that FileDialog expects.
            If sList.EndsWith("|") Then Return sList.Remove(sList.Length - 1, 1)
            Return sList
        End Function

#Region "ListExtension"
        ''' <summary>
        ''' Pairs one display name with the extensions that share it; for example, the JPEG entry
        ''' holds three extensions under one name.
        ''' </summary>
        Public Class ListExtension
            Public Sub New()
            End Sub
            Public Sub New(ByVal Name As String, ByVal Extension As String())
                Me.Name = Name
                Me.Extension = Extension
            End Sub
            Friend Property Name() As String
            Friend Property Extension() As String()
        End Class
#End Region
    End Class

    ''' <summary>
    ''' Flat description of one file or folder. Identity for list comparisons is RelativePath alone;
    ''' AbsolutePath, size and dates are not compared.
    ''' </summary>
    <Serializable()>
    Friend NotInheritable Class InfoFile

        Private _AbsolutePath As String

        Friend Property RelativePath() As String
        Friend Property AbsolutePath() As String
            Get
                ' Normalizes Nothing to an empty string so callers can concatenate or compare
                ' without a null check.
                If String.IsNullOrEmpty(_AbsolutePath) Then
                    Return String.Empty
                Else
                    Return _AbsolutePath
                End If
            End Get
            Set(value As String)
                _AbsolutePath = value
            End Set
        End Property
        Friend ReadOnly Property Name() As String
            Get
                ' Derived on each read from RelativePath and not stored, so it follows any later
                ' change to RelativePath.
                Return ZenleTro.Tools.Path.GetFileOrFolderName(Me._RelativePath, True)
            End Get
        End Property
        Friend Property Size() As Long
        Friend Property CreateDate() As Date
        Friend Property UpdateDate() As Date
        Friend Property IsDirectory() As Boolean

        Public Sub New()
        End Sub

        ''' <summary>
        ''' IsDirectory stays False with this overload, because nothing derives it from the path.
        ''' </summary>
        Public Sub New(RelativePath As String)
            Me._RelativePath = RelativePath
        End Sub

        ''' <summary>
        ''' Overloads without an IsDirectory argument derive it from the relative path via
        ''' Tools.Path.IsDirectory; overloads with the argument trust the caller's value.
        ''' </summary>
        Public Sub New(RelativePath As String, Size As Long)
            Me._RelativePath = RelativePath
            Me._IsDirectory = ZenleTro.Tools.Path.IsDirectory(Me._RelativePath)
            Me._Size = Size
        End Sub
        Public Sub New(RelativePath As String, Size As Long, IsDirectory As Boolean)
            Me._RelativePath = RelativePath
            Me._Size = Size
            Me._IsDirectory = IsDirectory
        End Sub
        Public Sub New(RelativePath As String, Size As Long, IsDirectory As Boolean, CreateDate As Date, UpdateDate As Date)
            Me._RelativePath = RelativePath
            Me._Size = Size
            Me._IsDirectory = IsDirectory
            Me._UpdateDate = UpdateDate
            Me._CreateDate = CreateDate
        End Sub

        ''' <summary>
        ''' UpdateDate is set but CreateDate keeps the default Date value.
        ''' </summary>
        Public Sub New(RelativePath As String, UpdateDate As Date)
            Me._RelativePath = RelativePath
            Me._IsDirectory = ZenleTro.Tools.Path.IsDirectory(Me._RelativePath)
            Me._UpdateDate = UpdateDate
        End Sub

        ''' <summary>
        ''' Two string arguments pick this overload over the (String, Date) one, so a second string
        ''' is always read as the absolute path.
        ''' </summary>
        Public Sub New(RelativePath As String, AbsolutePath As String)
            Me._RelativePath = RelativePath
            Me._AbsolutePath = AbsolutePath
            Me._IsDirectory = ZenleTro.Tools.Path.IsDirectory(Me._RelativePath)
        End Sub

        Public Sub New(RelativePath As String, AbsolutePath As String, Size As Long)
            Me._RelativePath = RelativePath
            Me._AbsolutePath = AbsolutePath
            Me._Size = Size
            Me._IsDirectory = ZenleTro.Tools.Path.IsDirectory(Me._RelativePath)
        End Sub
        Public Sub New(RelativePath As String, AbsolutePath As String, Size As Long, IsDirectory As Boolean)
            Me._RelativePath = RelativePath
            Me._AbsolutePath = AbsolutePath
            Me._Size = Size
            Me._IsDirectory = IsDirectory
        End Sub
        Public Sub New(RelativePath As String, AbsolutePath As String, Size As Long, IsDirectory As Boolean, CreateDate As Date, UpdateDate As Date)
            Me._RelativePath = RelativePath
            Me._AbsolutePath = AbsolutePath
            Me._Size = Size
            Me._IsDirectory = IsDirectory
            Me._UpdateDate = UpdateDate
            Me._CreateDate = CreateDate
        End Sub

        Public Sub New(RelativePath As String, AbsolutePath As String, UpdateDate As Date)
            Me._RelativePath = RelativePath
            Me._AbsolutePath = AbsolutePath
            Me._UpdateDate = UpdateDate
            Me._IsDirectory = ZenleTro.Tools.Path.IsDirectory(Me._RelativePath)
        End Sub

        ''' <summary>
        ''' Linear scan matching on RelativePath only, so two entries with different sizes or dates
        ''' but the same relative path count as present.
        ''' </summary>
        Friend Function ContainInList(CompareList As List(Of InfoFile)) As Boolean
            For Each memFile As InfoFile In CompareList
                If memFile.RelativePath = Me.RelativePath Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Appends to FirstList in place each entry of SecondList whose relative path FirstList
        ''' does not yet hold. Because each check runs against the growing FirstList, duplicates
        ''' inside SecondList are also added only once. Entries already duplicated in FirstList are
        ''' kept. The cost grows with the product of the two list lengths.
        ''' </summary>
        Friend Shared Sub Union(ByRef FirstList As List(Of InfoFile), SecondList As List(Of InfoFile))
            Dim memFileInfo As InfoFile

            For Each memFileInfo In SecondList
                If memFileInfo.ContainInList(FirstList) Then Continue For
                FirstList.Add(memFileInfo)
            Next
        End Sub

    End Class

End Namespace
