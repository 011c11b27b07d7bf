' Keeps the site's link index: a serializable map from lower-cased data-page paths to LinksPage
' entries and from lower-cased folder paths to Folder entries. It offers lookups by path, by
' serial and by link, renames, and cascading deletes that return the LinkAction list those
' deletions imply. Both dictionaries are built on first access from list fields, which are then
' dropped. LinkSourceFile holds a binary payload, either image bytes or raw file bytes, whose
' serial is copied to the file serial once the payload is written to disk. LinksMapConnection
' loads the map from the configuration file, either locking it or fetching a copy from the work
' connection, publishes it to Common.LastLinksMap, and on save writes it back and ends the config
' block.
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports ZenleTro.Tools
Imports ZenleTro.Modules


Namespace WebElement.LinksManager

    ''' <summary>
    ''' Lookups, removals and most additions lower-case their key, so callers may pass paths in any
    ''' case as long as the entry was stored under the lower-cased form.
    ''' </summary>
    <Serializable()> _
    Public NotInheritable Class LinksMap

        ''' <summary>
        ''' List form of pages and folders; when present it is moved into the matching dictionary on
        ''' the first read of LinksPages or Folders and then set to Nothing.
        ''' </summary>
        Private _LinksPages As List(Of LinksPage)
        Private _Folders As List(Of Folder)
        ''' <summary>
        ''' Dictionary views keyed by path; they stay Nothing until the property first builds them,
        ''' and after that they are the only copy holding data.
        ''' </summary>
        Private _LinksPagesList As Dictionary(Of String, LinksPage)
        Private _FoldersList As Dictionary(Of String, Folder)


#Region "Properties"
        ''' <summary>
        ''' Builds the dictionary lazily: on the first read it copies each list entry under its
        ''' DataPagePath as stored, without lower-casing, then drops the list, so later reads return
        ''' the same instance. A duplicate path in the list makes Add throw.
        ''' </summary>
        Friend Property LinksPages() As Dictionary(Of String, LinksPage)
            Get
                'Convertion depuis une liste en dictionnary
                If _LinksPagesList Is Nothing Then
                    _LinksPagesList = New Dictionary(Of String, LinksPage)()
                    If _LinksPages IsNot Nothing Then
                        Dim D As LinksPage
                        For Each D In _LinksPages
                            _LinksPagesList.Add(D.DataPagePath, D)
                        Next
                        ' Clearing the list makes the conversion one-time; a second read skips
                        ' straight to returning the dictionary.
                        _LinksPages = Nothing
                    End If
                End If
                Return _LinksPagesList
            End Get
            Set(ByVal Value As Dictionary(Of String, LinksPage))
                _LinksPagesList = Value
            End Set
        End Property

        ''' <summary>
        ''' Same lazy list-to-dictionary conversion as LinksPages, keyed by each Folder's
        ''' FolderPath.
        ''' </summary>
        Friend Property Folders() As Dictionary(Of String, Folder)
            Get
                'Convertion depuis une liste en dictionnary
                If _FoldersList Is Nothing Then
                    _FoldersList = New Dictionary(Of String, Folder)()
                    If _Folders IsNot Nothing Then
                        Dim D As Folder
                        For Each D In _Folders
                            _FoldersList.Add(D.FolderPath, D)
                        Next
                        _Folders = Nothing
                    End If
                End If
                Return _FoldersList
            End Get
            Set(ByVal Value As Dictionary(Of String, Folder))
                _FoldersList = Value
            End Set
        End Property

#End Region

#Region "Function"

#Region "Folder"


        ''' <summary>
        ''' Stores a new Folder under the lower-cased path unless that key already exists. The
        ''' returned Folder is always the newly built one, so when the key was present the caller
        ''' gets an object that is not in the map.
        ''' </summary>
        Friend Function AddFolder(ByVal FolderPath As String) As Folder
            Dim NF As New Folder(FolderPath)
            If Not Folders.ContainsKey(FolderPath.ToLower) Then
                Folders.Add(FolderPath.ToLower, NF)
            End If
            Return NF
        End Function

        ''' <summary>
        ''' Case-insensitive lookup through the lower-cased key; returns Nothing when the folder is
        ''' absent.
        ''' </summary>
        Friend Function FindFolder(ByVal FolderPath As String) As Folder
            Dim NF As Folder = Nothing
            Folders.TryGetValue(FolderPath.ToLower, NF)
            Return NF
        End Function

        ''' <summary>
        ''' Renames a folder by updating the Folder's own path and rekeying it. Identical strings
        ''' are a no-op, and an unknown old path changes nothing.
        ''' </summary>
        Friend Sub ReplaceFolderPath(ByVal OldFolderPath As String, ByVal NewFolderPath As String)
            If OldFolderPath.Equals(NewFolderPath) Then Exit Sub

            'Changement dans linksdictionnary
            Dim aux As Folder = Nothing
            If Folders.TryGetValue(OldFolderPath.ToLower, aux) Then
                aux.FolderPath = NewFolderPath
                ' The new key is added before the old one is removed, so the new lower-cased key
                ' must not already exist, otherwise Add throws and the old entry stays in place.
                Folders.Add(NewFolderPath.ToLower, aux)
                Folders.Remove(OldFolderPath.ToLower)
            End If

        End Sub

        ''' <summary>
        ''' Removes a folder and everything below it: every folder and every page whose path lies
        ''' under the given one. It returns the LinkAction lists that
        ''' ModLinksTools.GetLinksPageFilesDelete produces for each removed page.
        ''' </summary>
        Friend Function DeleteFolder(ByVal FolderPath As String) As List(Of LinkAction)
            Dim ListDelete As New List(Of LinkAction)
            Dim ListLinksPageDelete As New List(Of LinksPage)
            Dim FolderDelete As New List(Of String)

            ' Adding a trailing slash makes the prefix test stop at a folder boundary. With
            ' "img/photos/", the folder "img/photos/a" matches, and so does "img/photos" itself
            ' because a slash is appended before comparing. "img/photosX" becomes "img/photosX/"
            ' and does not match.
            FolderPath = ZenleTro.Tools.Path.SlashConverter(FolderPath, "/"c)
            If Not FolderPath.EndsWith("/") Then FolderPath += "/"


            'On dresse la liste des dossiers a supprimer
            For Each Folder As KeyValuePair(Of String, Folder) In Folders
                If (ZenleTro.Tools.Path.SlashConverter(Folder.Value.FolderPath, "/"c) & "/").StartsWith(FolderPath) Then
                    FolderDelete.Add(Folder.Value.FolderPath)
                End If
            Next
            'Suppression des dossiers
            For Each FolderPathDelete As String In FolderDelete
                ' Removes by the lower-cased path, matching the key form AddFolder uses.
                Folders.Remove(FolderPathDelete.ToLower)
            Next

            'On dresse la liste des pages a supprimer
            For Each LinksPage As KeyValuePair(Of String, LinksPage) In LinksPages
                If LinksPage.Value.DataPagePath.StartsWith(FolderPath) Then
                    ListLinksPageDelete.Add(LinksPage.Value)
                End If
            Next

            ' Delete actions are computed before the entry is removed; GetLinksPageFilesDelete
            ' compares the page's links with an empty page of the same path.
            For Each LinksPage As LinksPage In ListLinksPageDelete
                ListDelete.AddRange(ModLinksTools.GetLinksPageFilesDelete(LinksPage))
                LinksPages.Remove(LinksPage.DataPagePath.ToLower)
            Next


            Return ListDelete
        End Function
#End Region

#Region "Finds"

        ''' <summary>
        ''' Returns the DataPagePath of every page holding a link that LinksPage.FindLink accepts.
        ''' With a Nothing culture a link qualifies through LinkExist; with a culture, its site path
        ''' for that culture must equal LinkPath. When WithGarbage is False, pages that
        ''' Tools.File.IsInGarbage flags are left out.
        ''' </summary>
        Friend Function FindPagesByLink(ByVal LinkPath As String, Optional ByVal culture As String = Nothing, Optional ByVal WithGarbage As Boolean = True) As List(Of String)
            Dim Pages As New List(Of String)
            For Each LinksPage As KeyValuePair(Of String, LinksPage) In LinksPages
                Dim LK As Link = LinksPage.Value.FindLink(LinkPath, culture)
                If LK Is Nothing Then Continue For
                If Not WithGarbage AndAlso Tools.File.IsInGarbage(LinksPage.Value.DataPagePath) Then Continue For
                Pages.Add(LinksPage.Value.DataPagePath)
            Next
            Return Pages
        End Function

        ''' <summary>
        ''' Case-insensitive page lookup; returns Nothing when absent.
        ''' </summary>
        Friend Function FindLinksPage(ByVal DataPagePath As String) As LinksPage
            Dim LinksPage As LinksPage = Nothing
            LinksPages.TryGetValue(DataPagePath.ToLower, LinksPage)
            Return LinksPage
        End Function

        ''' <summary>
        ''' Stores NewLinksPage under the old page's lower-cased key without changing the key, even
        ''' if NewLinksPage has another DataPagePath. Returns False and adds nothing when the old
        ''' key is absent.
        ''' </summary>
        Friend Function ReplaceLinksPage(ByVal OldLinksPage As LinksPage, ByVal NewLinksPage As LinksPage) As Boolean
            If LinksPages.ContainsKey(OldLinksPage.DataPagePath.ToLower) Then
                LinksPages(OldLinksPage.DataPagePath.ToLower) = NewLinksPage
                Return True
            Else
                Return False
            End If

        End Function
        ''' <summary>
        ''' Computes the file actions for dropping a page, then removes it. An unknown path returns
        ''' an empty list and leaves the map unchanged.
        ''' </summary>
        Friend Function DeleteLinksPage(ByVal DataPagePath As String) As List(Of LinkAction)
            Dim Actions As New List(Of LinkAction)
            Dim LinksPage As LinksPage = FindLinksPage(DataPagePath)
            If LinksPage IsNot Nothing Then
                Actions = ModLinksTools.GetLinksPageFilesDelete(LinksPage)
                LinksPages.Remove(DataPagePath.ToLower)
            End If
            Return Actions
        End Function

        ''' <summary>
        ''' Returns the first matching link in dictionary order. It skips the page whose
        ''' DataPagePath equals ExcludeDataPagePath exactly, case-sensitively. ModLinksTools uses
        ''' this exclusion to check whether another page still uses a link.
        ''' </summary>
        Friend Function FindLink(ByVal LinkPath As String, Optional ByVal Culture As String = Nothing, Optional ByVal ExcludeDataPagePath As String = "") As Link
            For Each LinksPage As KeyValuePair(Of String, LinksPage) In LinksPages
                If LinksPage.Value.DataPagePath.Equals(ExcludeDataPagePath) Then Continue For
                Dim Link As Link = LinksPage.Value.FindLink(LinkPath, Culture)
                If Link IsNot Nothing Then Return Link
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' Returns True as soon as any page reports that one of its links uses the folder.
        ''' </summary>
        Friend Function FolderExistInLink(ByVal FolderPath As String) As Boolean
            'Verifie si le dossier est utilisé dans un link
            For Each LinksPage As KeyValuePair(Of String, LinksPage) In LinksPages
                If LinksPage.Value.FolderExistInLink(FolderPath) Then Return True
            Next
            Return False
        End Function


        ''' <summary>
        ''' Renames a page by setting DataPagePath on the entry and rekeying it. The old key is
        ''' removed before the new one is added, so a rename that differs only in letter case works.
        ''' </summary>
        Friend Sub ReplaceDataPagePath(ByVal OldDataPagePath As String, ByVal NewDataPagePath As String)
            If OldDataPagePath.Equals(NewDataPagePath) Then Exit Sub

            Dim aux As LinksPage = Nothing
            If LinksPages.TryGetValue(OldDataPagePath.ToLower, aux) Then
                aux.DataPagePath = NewDataPagePath
                LinksPages.Remove(OldDataPagePath.ToLower)
                LinksPages.Add(NewDataPagePath.ToLower, aux)
            End If
        End Sub

        ''' <summary>
        ''' Shows a wait message, then asks every page to rewrite its links from oldPath to NewPath.
        ''' Dictionary keys and page paths are not touched.
        ''' </summary>
        Friend Sub ReplaceAllLinksPath(ByVal oldPath As String, ByVal NewPath As String)
            Frm.WaitSetText2(My.Resources.Text.Wait._0122)

            For Each LinksPage As KeyValuePair(Of String, LinksPage) In LinksPages
                LinksPage.Value.ReplaceAllLinksPath(oldPath, NewPath)
            Next

        End Sub

#End Region

#Region "Serial"

        ''' <summary>
        ''' Returns the serial of the folder found case-insensitively, or Nothing when there is no
        ''' such folder.
        ''' </summary>
        Friend Function GetSerialFromFolder(ByVal FolderPath As String) As String
            Dim CFolder As Folder = FindFolder(FolderPath)
            If CFolder IsNot Nothing Then
                Return CFolder.Serial
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Reverse lookup by linear scan; returns the path of the first folder whose Serial equals
        ''' the argument, or Nothing.
        ''' </summary>
        Friend Function GetFolderFromSerial(ByVal Serial As String) As String
            For Each F As KeyValuePair(Of String, Folder) In Folders
                If F.Value.Serial = Serial Then
                    Return F.Value.FolderPath
                End If
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' Uses '\' as the separator, unlike DeleteFolder. Example: "a" becomes "a\"; folder "a\b"
        ''' and page "a\p" match, "ab" does not. Folder "a" itself is excluded because "a" does not
        ''' start with "a\". Folder serials come before page serials in the result.
        ''' </summary>
        Friend Function GetAllSerialFromFolder(ByVal FolderPath As String) As List(Of String)
            'Retourne tous les serials issu d'un dossier et de ses sous-dossiers

            Dim list As New List(Of String)

            If Not FolderPath.EndsWith("\") Then FolderPath += "\"
            For Each F As KeyValuePair(Of String, Folder) In Folders
                If F.Value.FolderPath.StartsWith(FolderPath) Then
                    list.Add(F.Value.Serial)

                End If
            Next
            For Each p As KeyValuePair(Of String, LinksPage) In LinksPages
                If p.Value.DataPagePath.StartsWith(FolderPath) Then
                    list.Add(p.Value.Serial)
                End If
            Next


            Return list

        End Function
        ''' <summary>
        ''' Returns the serial of the page found case-insensitively, or Nothing.
        ''' </summary>
        Friend Function GetSerialFromDataPagePath(ByVal DataPagePath As String) As String
            Dim CLinksPage As LinksPage = FindLinksPage(DataPagePath)
            If CLinksPage IsNot Nothing Then
                Return CLinksPage.Serial
            Else
                Return Nothing
            End If
        End Function
        ''' <summary>
        ''' Linear scan returning the path of the first page whose Serial equals the argument, or
        ''' Nothing.
        ''' </summary>
        Friend Function GetDataPagePathFromSerial(ByVal Serial As String) As String
            For Each F As KeyValuePair(Of String, LinksPage) In LinksPages
                If F.Value.Serial.Equals(Serial) Then
                    Return F.Value.DataPagePath
                End If
            Next
            Return Nothing
        End Function
#End Region

#End Region

    End Class

    ''' <summary>
    ''' Keeps a payload with two serials. BinSourceSerial is renewed each time the payload is set or
    ''' cleared. SaveAs copies it into FileSerial, so equal serials mean the disk copy was written
    ''' from the current payload.
    ''' </summary>
    <Serializable()> _
    Friend NotInheritable Class LinkSourceFile
        Implements IComparable, IDisposable

        Dim _BinSourceSerial As String
        Dim _FileSerial As String
        Dim _BinSource As Byte()
        Dim _FileExtension As String
        Dim _BinType As EnuBinType

        ''' <summary>
        ''' Drops references only; _BinType falls back to its zero value, Bitmap.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            _BinSourceSerial = Nothing
            _FileSerial = Nothing
            _BinSource = Nothing
            _FileExtension = Nothing
            _BinType = Nothing
        End Sub

        ''' <summary>
        ''' Returns -1 for another type, different bytes per Various.ArraysEqual, or a different
        ''' FileSerial. Otherwise the function ends without a Return and yields 0, the Integer
        ''' default. The result therefore signals only equal or not equal, never an ordering.
        ''' </summary>
        Friend Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            If Not TypeOf (obj) Is LinkSourceFile Then
                Return -1
            End If

            Dim Other As LinkSourceFile = CType(obj, LinkSourceFile)

            'Test sur le tableau de données
            If Not Various.ArraysEqual(BinSource, Other.BinSource) Then Return -1

            'Test sur le nom de fichier
            If FileSerial.CompareTo(Other.FileSerial) <> 0 Then
                Return -1
            End If
        End Function

        Public Sub New()

        End Sub
#Region "Properties"
        ''' <summary>
        ''' Returns the stored array itself, so a caller that changes its elements changes this
        ''' object's payload.
        ''' </summary>
        Friend ReadOnly Property BinSource() As Byte()
            Get
                Return Me._BinSource
            End Get
        End Property
        Friend ReadOnly Property BinSourceSerial() As String
            Get
                Return Me._BinSourceSerial
            End Get
        End Property
        Friend ReadOnly Property FileSerial() As String
            Get
                Return Me._FileSerial
            End Get
        End Property
        Friend ReadOnly Property FileExtension() As String
            Get
                Return Me._FileExtension
            End Get
        End Property

#End Region

#Region "Methods"
        ''' <summary>
        ''' Writes the payload to FilePath according to its type: bitmaps are decoded and saved
        ''' through OBitmap, and text files are written byte for byte. It does nothing when there is
        ''' no payload.
        ''' </summary>
        Friend Sub SaveAs(ByVal FilePath As String)
            If _BinSource Is Nothing Then
                Exit Sub
            Else
                Select Case _BinType
                    Case EnuBinType.Bitmap
                        Using MStream As New MemoryStream(_BinSource)
                            Dim img As New OBitmap(System.Drawing.Bitmap.FromStream(MStream))
                            img.SaveToFile(FilePath)
                            img.Dispose()

                            MStream.Close()
                        End Using

                    Case EnuBinType.TextFile
                        Using FS As FileStream = System.IO.File.Create(FilePath)
                            FS.Write(_BinSource, 0, _BinSource.Length)
                            FS.Close()
                        End Using

                End Select
                ' Recording the serial after the write lets a later comparison of FileSerial with
                ' BinSourceSerial show whether the disk copy is current.
                Me._FileSerial = Me._BinSourceSerial
            End If
        End Sub

        ''' <summary>
        ''' Clears the payload but issues a fresh serial, so FileSerial no longer matches and any
        ''' previously saved file counts as out of date.
        ''' </summary>
        Friend Sub DeleteBinSource()
            _BinType = EnuBinType.Bitmap
            _BinSource = Nothing
            _FileExtension = Nothing
            Me._BinSourceSerial = System.Guid.NewGuid.ToString
        End Sub

        ''' <summary>
        ''' Encodes the bitmap in its own RawFormat so the stored bytes keep the image's original
        ''' format.
        ''' </summary>
        Friend Sub SetBinSource(ByVal Image As System.Drawing.Bitmap, ByVal Extension As String)
            Using MStream As New MemoryStream
                Image.Save(MStream, Image.RawFormat)
                _BinType = EnuBinType.Bitmap
                _BinSource = MStream.ToArray
                _FileExtension = Extension
                Me._BinSourceSerial = System.Guid.NewGuid.ToString
                MStream.Close()
            End Using
        End Sub

        ''' <summary>
        ''' Copies the stream into an array sized by its Length with one Read call. VB's inclusive
        ''' bound makes New Byte(Len - 1) exactly Len bytes, and a length of 0 gives an empty array.
        ''' The caller's stream is closed here, so the caller must not use it afterwards.
        ''' </summary>
        Friend Sub SetBinSource(ByVal FileStream As Stream, ByVal FileExtension As String)
            Dim Len As Long = FileStream.Length
            Dim bin As Byte() = New Byte(Len - 1) {}
            FileStream.Read(bin, 0, Len)
            FileStream.Close()

            _BinType = EnuBinType.TextFile
            _BinSource = bin

            _FileExtension = FileExtension
            Me._BinSourceSerial = System.Guid.NewGuid.ToString
        End Sub
#End Region

        Private Enum EnuBinType As Short
            Bitmap
            TextFile
        End Enum

    End Class

    ''' <summary>
    ''' Loads and saves one LinksMap at the path that Tools.Path.GetStructurePath gives for the
    ''' ConfigLinkMap structure under a root path.
    ''' </summary>
    <Serializable()> _
    Friend NotInheritable Class LinksMapConnection


#Region "Properties"

        Dim FullLinksMapPath As String
        ''' <summary>
        ''' Opens lazily on the first read and returns Nothing if opening fails. Because _LinksMap
        ''' then stays Nothing, a later read tries again.
        ''' </summary>
        Friend Property LinksMap() As LinksMap
            Get
                If (Me._LinksMap Is Nothing) Then
                    If Not OpenLinksMap() Then Return Nothing
                End If
                Return Me._LinksMap
            End Get
            Set(ByVal value As LinksMap)
                Me._LinksMap = value
            End Set
        End Property
        Private _LinksMap As LinksMap
        ''' <summary>
        ''' Chooses whether opening blocks the config file through BeginBlockFileConfig or moves it
        ''' from the work connection.
        ''' </summary>
        Dim _WithLock As Boolean
#End Region

#Region "Functions"
        ''' <summary>
        ''' Resolves the map file under the global LocalRootPath; the other constructor takes the
        ''' root explicitly.
        ''' </summary>
        Public Sub New(ByVal WithLock As Boolean)
            _WithLock = WithLock

            FullLinksMapPath = Tools.Path.GetStructurePath(Enu.StructureType.ConfigLinkMap, Common.GlobalConfiguration.LocalRootPath, "")
        End Sub

        Public Sub New(ByVal WithLock As Boolean, ByVal LocalRootPath As String)
            _WithLock = WithLock

            FullLinksMapPath = Tools.Path.GetStructurePath(Enu.StructureType.ConfigLinkMap, LocalRootPath, "")
        End Sub

        ''' <summary>
        ''' Replaces the map with an empty one and saves it, without opening the existing file
        ''' first.
        ''' </summary>
        Friend Sub CreateNewLinksMap()
            Me.LinksMap = New LinksMap()
            SaveLinksMap()
        End Sub

        ''' <summary>
        ''' Writes an empty map to FullPath without any connection. On failure it shows user error
        ''' "01 7 0 03" and returns False.
        ''' </summary>
        Friend Shared Function CreateEmptyLinkMap(ByVal FullPath As String) As Boolean
            Dim LinksMap As New LinksMap
            If Not Serialization.SerializeFile(LinksMap, FullPath) Then
                OError.ShowUserError("01 7 0 03", "", "", "")
                Return False
            Else
                Return True
            End If
        End Function
        ''' <summary>
        ''' With the lock, it starts a config block on the map file; without it, it moves the file
        ''' from the work connection into the local root. Either failure shows error "01 7 0 00" and
        ''' returns False before any file is read.
        ''' </summary>
        Private Function OpenLinksMap() As Boolean

            If _WithLock Then
                Frm.WaitSetText2(My.Resources.Text.Wait._0123)
                If Not Common.GlobalConfiguration.WorkingSystem.BeginBlockFileConfig(Enu.StructureType.ConfigLinkMap, True, False) Then
                    OError.ShowUserError("01 7 0 00", "", "", "")
                    Return False
                End If

            Else
                Frm.WaitSetText2(My.Resources.Text.Wait._0124)
                If Not Common.GlobalConfiguration.WorkingSystem.WorkConnection.MoveConfigFile(Enu.StructureType.ConfigLinkMap, Common.GlobalConfiguration.LocalRootPath, WebSite.Connection.BrilavikConnection.ActionDirection.FromWorkConnection) Then
                    OError.ShowUserError("01 7 0 00", "", "", "")
                    Return False
                End If

            End If

            If System.IO.File.Exists(FullLinksMapPath) Then
                ' If DeserializeFile yields Nothing, _LinksMap stays Nothing and the open fails.
                LinksMap = CType(Serialization.DeserializeFile(FullLinksMapPath, Serialization.EnuFileType.LinksMap), LinksMap)


                If Me._LinksMap Is Nothing Then
                    Return False
                End If

            Else
                ' A missing file is not an error; the connection starts with an empty map.
                Me.LinksMap = New LinksMap()
            End If

            ' Publishes the loaded map in Common.LastLinksMap so other code sees the latest map.
            Common.LastLinksMap = Me.LinksMap

            Return True
        End Function

        ''' <summary>
        ''' Serializes the map, then ends the config block regardless of WithLock. Returns False,
        ''' which is Nothing converted to Boolean, when no map was loaded, and also on either
        ''' failure.
        ''' </summary>
        Friend Function SaveLinksMap() As Boolean
            If Me._LinksMap Is Nothing Then
                Return Nothing
            End If

            ' The map is published before writing, so Common.LastLinksMap reflects these changes
            ' even if serialization then fails.
            Common.LastLinksMap = Me.LinksMap

            If Not Serialization.SerializeFile(Me.LinksMap, FullLinksMapPath) Then
                OError.ShowUserError("01 7 0 03", "", "", "")
                Return False
            End If

            If Not Common.GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Enu.StructureType.ConfigLinkMap, True, False) Then
                OError.ShowUserError("01 7 0 03", "", "", "")
                Return False
            End If

            Return True
        End Function


#End Region

    End Class

End Namespace
