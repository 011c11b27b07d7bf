Namespace Tools
    ''' <summary>
    ''' Shared helpers that classify site files by name, pick free file names, compare and set file
    ''' dates, and write lock files.
    ''' </summary>
    Public NotInheritable Class File

        '*********************************************************************'
        ' Ajout d'un Fichier
        '*********************************************************************
#Region "IsBrilavikFile"

#Region "Api Public"
        ''' <summary>Détermine si un fichier est un fichier associé à une page.</summary>
        ''' <param name="FilePath">Nom Long non relatif Root</param>
        ''' <param name="WorkConnexion">La connection à utiliser</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Friend Shared Function IsAssociatFile(ByVal FilePath As String, ByVal WorkConnexion As WebSite.Connection.BrilavikConnection) As Boolean

            ' A path with no dot cannot have an extension to remove. Returning here keeps Remove
            ' from receiving -1.
            If FilePath.Contains(".") = False Then Return False

            Dim FilePathWhitoutExt As String = FilePath.Remove(FilePath.LastIndexOf("."))

            If FilePathWhitoutExt.Contains(".") Then Return True

            Dim FileD As String = FilePathWhitoutExt & ".dat"
            Dim FileT As String = FilePathWhitoutExt & ".tdat"

            ' Up to two existence checks go through the connection for every file tested, so this
            ' overload costs more than the list-based one.
            If CType(WorkConnexion.Exist(FileD), OESuccess) Then Return True
            If CType(WorkConnexion.Exist(FileT), OESuccess) Then Return True

            Return False

        End Function

#End Region

#End Region

        '*********************************************************************'
#Region "IsUploadFile"

#Region "Api Public"
        ''' <summary>
        ''' Teste si un fichier peut être uploadé dans FTPConfigDirectory
        ''' </summary>
        ''' <param name="Path">Chemin du fichier à tester</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared Function IsUploadFile(ByVal Path As String) As Boolean
            Select Case Tools.Path.GetFileExtention(Path).ToLower
                Case ".htm",
                     ".css",
                     ".js",
                     ".php"
                    Return True
                Case Else
                    Return False
            End Select
        End Function

#End Region

#End Region

        '*********************************************************************'
        ' Ajout d'un Fichier
        '*********************************************************************
#Region "IsMainPageFile"

#Region "Api Public"

        ''' <summary>
        ''' Teste si un fichier est un fichier de feuille de page principale.
        ''' </summary>
        ''' <param name="FileExtension">Utilise Path.GetFileExtention pour l'obtnir depuis le nom de fichier</param>
        ''' <returns>True s'il s'agit d'un fichier .dat ou .tdat et False si ce n'est pas le cas.</returns>
        ''' <remarks></remarks>
        Friend Shared Function IsMainfile(ByVal FileExtension As String) As Boolean
            If FileExtension.ToLower.Equals(".dat") OrElse FileExtension.ToLower.Equals(".tdat") Then Return True
            Return False
        End Function

#End Region

#End Region

        '*********************************************************************
#Region "Update Lock File"

#Region "Api Public"

        ''' <summary>Retourne le nom du fichier de verrouillage en fonction du nom du fichier à vérouiller</summary>
        ''' <param name="filePath">Chemin relatif du fichier à vérouiller</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared Function UpdateFilePath(ByVal filePath As String) As String
            Return filePath & ".upd"
        End Function

#End Region

#End Region

        '*********************************************************************
#Region "IsTemplate"

#Region "Api Public"

        ''' <summary>Retourne un boolean indiquant si un fichier est un thème ou non.</summary>
        ''' <param name="path">Chemin du fichier à tester.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared Function IsTemplate(ByVal path As String) As Boolean
            Return String.Equals(OEIO.Path.GetExtension(path, True, True), ".tdat")
        End Function

#End Region

#End Region

        '*********************************************************************
#Region "IsInGarbage"

#Region "Api Public"

        ''' <summary>Renvoi un boolean indiquant si le fichier est archivé dans la corbeille ou non.</summary>
        ''' <param name="path">Chemin du fichier à tester.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsInGarbage(ByVal path As String) As Boolean
            Return path.StartsWith("Garbage")
        End Function

#End Region

#End Region

        '*********************************************************************
        ' Recherche un nom de fichier libre
        '*********************************************************************
#Region "Recherche fichier libre"

#Region "API Friend"
        ''' <summary>Détermine si un nom de fichier est libre par rapport au nom de fichier.</summary>
        ''' <param name="ParentRoot">Chemin du répertoire parent pour la vérification</param>
        ''' <param name="Connection">Connexion ouverte de travailà utiliser.</param>
        ''' <param name="BaseName">Non de base (Sense ooter le CheckBack).</param>
        ''' <param name="Extension">Extension du fichier.</param>
        ''' <returns>Nom de fichier vérifié et exact sans le RootPath.</returns>
        ''' <remarks></remarks>
        Friend Shared Function SearchFileName(ByVal ParentRoot As String, ByVal Connection As WebSite.Connection.BrilavikConnection, ByVal BaseName As String, ByVal Extension As String) As String
            'on teste le nom sans "(...)
            Dim FinalName As String = String.Format(BaseName, "").TrimEnd & Extension

            ' A name is taken if it exists on the connection or if an open page editor is using
            ' it, so a page that is open but not yet saved keeps its name.
            Dim NameLocaliser As String = Path.CombinePath(ParentRoot, FinalName, "/"c)
            Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0121, NameLocaliser))
            If Connection.FileNameExist(NameLocaliser, False) = OESuccess.Yes _
                OrElse Frm.FindFrmPageEdit(NameLocaliser) IsNot Nothing Then

                'on cherche un nom de fichier non existant.
                Dim boucleOn As Boolean = True
                ' Numbering starts at 1 and the loop only ends when a free name is found, so each
                ' attempt costs one existence check.
                Dim i As Integer = 1
                While boucleOn = True
                    ' Example: with BaseName "page {0}" and ".htm", the first try is "page.htm",
                    ' then "page (1).htm", "page (2).htm", and so on. TrimEnd is applied only to
                    ' the first try.
                    FinalName = String.Format(BaseName, "(" & i.ToString & ")") & Extension

                    NameLocaliser = Path.CombinePath(ParentRoot, FinalName, "/"c)
                    If Connection.FileNameExist(NameLocaliser, False) <> OESuccess.Yes _
                        AndAlso Frm.FindFrmPageEdit(NameLocaliser) Is Nothing Then
                        boucleOn = False
                    Else
                        i += 1
                    End If
                End While
            End If

            ' Returns the bare file name, without ParentRoot.
            Return FinalName
        End Function

        ''' <summary>Déterminesi un nom de fichier est libre par rapport au nom de fichier sans nom canonique</summary>
        ''' <param name="ParentRoot">Chemin du répertoire parent pour la vérification</param>
        ''' <param name="Connection">Connexion ouverte de travailà utiliser.</param>
        ''' <param name="BaseName">Non de base (Sense oter le CheckBack).</param>
        ''' <param name="Extension">Extension du fichier.</param>
        ''' <returns>Nom de fichier vérifié et exact sans le RootPath.</returns>
        ''' <remarks></remarks>
        Friend Shared Function SearchExactFileName(ByVal ParentRoot As String, ByVal Connection As WebSite.Connection.BrilavikConnection, ByVal BaseName As String, ByVal Extension As String) As String

            'on teste le nom sans "(...)
            Dim boucleOn As Boolean
            Dim FinalName As String = BaseName & Extension

            Dim NameLocaliser As String = Path.CombinePath(ParentRoot, FinalName, "/"c)
            Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0121, NameLocaliser))
            ' If the first name is free, it is returned unchanged and no suffix is added.
            If Connection.FileNameExist(NameLocaliser, True) <> OESuccess.Yes Then
                Return FinalName
            End If

            boucleOn = True
            Dim i As Integer = 1
            While boucleOn = True
                ' Example: "logo" with ".png" gives "logo.png", then "logo_1.png", "logo_2.png",
                ' and so on.
                FinalName = BaseName & "_" & (i).ToString & Extension

                NameLocaliser = Path.CombinePath(ParentRoot, FinalName, "/"c)
                If Connection.FileNameExist(NameLocaliser, True) <> OESuccess.Yes Then
                    boucleOn = False
                Else
                    i += 1
                End If
            End While

            Return FinalName

        End Function

#End Region

#End Region

        '*********************************************************************'
        ' Autres
        '*********************************************************************
#Region "IsModify"

#Region "API Friend"
        ''' <summary>Détermine si un fichier est modifié ou non.</summary>
        ''' <param name="FileLocal">Fichier à tester.</param>
        ''' <param name="FileRemoteSize">Taille du fichier distant.</param>
        ''' <param name="FileRemoteModified">Date du fichier distant.</param>
        ''' <returns>Yes sile fichier est modifié, No sinon.</returns>
        ''' <remarks>On ne tien compte que des fichiers à metre à jour.</remarks>
        Friend Shared Function IsModify(ByVal FileLocal As OEIO.FileInfo, ByVal FileRemoteSize As Long, _
            ByVal FileRemoteModified As DateTime) As OESuccess

            ' DateTime's default value is used as the marker for "no remote date known".
            Dim ConnDateModif As New DateTime()
            If FileLocal.Length(True, True) <> FileRemoteSize Then
                Return OESuccess.Yes
            End If

            ' When the remote date equals DateTime's default, only the size decides. Otherwise the
            ' local write time must match the remote date exactly, to the tick.
            If DateTime.Compare(ConnDateModif, FileRemoteModified) <> 0 Then
                If DateTime.Compare(FileLocal.LastWriteTime(True, True), FileRemoteModified) <> 0 Then
                    Return OESuccess.Yes
                End If
            End If

        End Function

        ''' <summary>Détermine si un fichier est modifié ou non.</summary>
        ''' <param name="Path">Chemin du fichier à tester.</param>
        ''' <param name="FileRemoteSize">Taille du fichier distant.</param>
        ''' <param name="FileRemoteModified">Date du fichier distant.</param>
        ''' <returns>Yes sile fichier est modifié, No sinon.</returns>
        ''' <remarks> On ne tien compte que des fichiers à metre à jour.</remarks>
        Friend Shared Function IsModify(ByVal Path As String, ByVal FileRemoteSize As Long, _
            ByVal FileRemoteModified As DateTime) As OESuccess
            ' Err is kept separate from Yes and No, so callers can tell an unreadable local file
            ' from an unmodified one.
            Dim ContentRoot As New OEIO.FileInfo(Path, True, True)

            If ContentRoot.IsValide <> OESuccess.Yes Then Return OESuccess.Err

            Return IsModify(ContentRoot, FileRemoteSize, FileRemoteModified)
        End Function
#End Region

#End Region

        '*********************************************************************'
#Region "Update Date"

#Region "API Friend"

        ''' <summary>Met à jour la date d'un fichier.</summary>
        ''' <param name="relativeFilePath">Chemin relatif du fichier.</param>
        ''' <param name="RootPath">Chemin absolu du Site.</param>
        ''' <param name="UpdateDate">Date à appliaquer.</param>
        ''' <remarks></remarks>
        Friend Shared Sub UpdateDate(ByVal relativeFilePath As String, ByVal RootPath As String, ByVal UpdateDate As DateTime)
            ' DateTime's default value means "no date to apply", so the file is left untouched.
            If DateTime.Compare(UpdateDate, New DateTime) = 0 Then Exit Sub
            Dim File As New OEIO.FileInfo(Path.CombinePath(relativeFilePath, RootPath, "/"c), True, True)
            ' A missing file is skipped without error.
            If File.Exists(True, True) <> OESuccess.Yes Then Exit Sub
            File.SetLastWriteTime(UpdateDate, False, True)
        End Sub

        ''' <summary>Met à jour la date d'un fichier.</summary>
        ''' <param name="AbsoluteFilePath">Chemin absolu du fichier.</param>
        ''' <param name="UpdateDate">Date à appliaquer.</param>
        ''' <remarks></remarks>
        Friend Shared Sub UpdateDate(ByVal AbsoluteFilePath As String, ByVal UpdateDate As DateTime)
            ' Same rules as the relative overload: a default date or a missing file leaves
            ' everything unchanged.
            If DateTime.Compare(UpdateDate, New DateTime) = 0 Then Exit Sub
            Dim File As New OEIO.FileInfo(AbsoluteFilePath, True, True)
            If File.Exists(True, True) <> OESuccess.Yes Then Exit Sub
            File.SetLastWriteTime(UpdateDate, False, True)
        End Sub

#End Region

#End Region

        '*********************************************************************'
#Region "Funct"
        ''' <summary>Crée un fichier de lock pour vérouiler un fichier</summary>
        ''' <param name="filePath">Chemin relatif du fichier à vérouillé</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared Function CreateUpdateFile(ByVal filePath As String) As Boolean
            If Common.GlobalConfiguration Is Nothing OrElse String.IsNullOrEmpty(Common.GlobalConfiguration.LocalRootPath) Then Return False
            ' The lock file is always written under the local root with a work connection, even
            ' when the site is being edited remotely.
            Dim Conn As New WebSite.Connection.LocalConnection(WebSite.Config.ConnectionUsage.Work, Common.GlobalConfiguration.LocalRootPath)
            Dim LckPath As String = UpdateFilePath(filePath)

            ' The lock file's content is only the current short date, so its existence is what
            ' marks the lock.
            Return CType(Conn.WriteFile(LckPath, Now.ToShortDateString), OESuccess)
        End Function
        ''' <summary>Test les droits sur un répertoire</summary>
        ''' <param name="Path">Chemin du répertoire à tester</param>
        ''' <returns></returns>
        Friend Shared Function TestDirectoryRight(Path As String) As Boolean

            Dim TestFilePath As String = System.IO.Path.Combine(Path, "RightTest")
            If Not System.IO.Directory.Exists(Path) Then
                ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0163 & " " & vbCrLf & Path, Modules.ModMsgBox.MsgBoxType.Critique, "")
                Return False
            End If

            Try

                'on crée le fichier en mode texte avec la class StreamWriter
                If System.IO.File.Exists(TestFilePath) Then System.IO.File.Delete(TestFilePath)
                Using TestFile As System.IO.StreamWriter = System.IO.File.CreateText(TestFilePath)
                    TestFile.Write("0")
                    TestFile.Close()
                End Using
                'on crée le fichier en mode flux de byte avec la class Stream
                Using TestFile As System.IO.FileStream = System.IO.File.OpenWrite(TestFilePath)
                    ' A UTF8Encoding created with True adds a byte-order mark only through
                    ' GetPreamble, so GetBytes returns just the single byte for "1".
                    Dim ByteInfo As Byte() = New System.Text.UTF8Encoding(True).GetBytes("1")
                    TestFile.Write(ByteInfo, 0, ByteInfo.Length)
                    TestFile.Close()
                End Using
                ' The probe file is removed so that no test file is left in the checked folder.
                System.IO.File.Delete(TestFilePath)

            Catch ex As System.Security.SecurityException
                ' on passe sur une exception due à la sécurité d'accès.
            Catch ex As System.UnauthorizedAccessException
                ' on passe sur une exception
            Catch ex As Exception
                OEBug.Show(ex, "Path:" & Path, "")
            End Try

            Return True

        End Function
        ''' <summary>
        ''' Extracts every entry of a zip archive into DestinationPath and creates folders as
        ''' needed. On error it shows a user message and returns False.
        ''' </summary>
        Friend Shared Function UnZip(ByVal SourcePath As String, _
                        ByVal DestinationPath As String) As Boolean
            Try

                Dim objZipEntry As ICSharpCode.SharpZipLib.Zip.ZipEntry
                Dim objZipInputStream As ICSharpCode.SharpZipLib.Zip.ZipInputStream
                Dim objFileStream As System.IO.FileStream
                Dim intSize As Int32 = 1
                ' In VB the bound 4096 gives 4097 bytes, and the reads below use the first 4096.
                Dim arrData(4096) As Byte

                objZipInputStream = Nothing
                objFileStream = Nothing

                'Créer et ouvrir le fichier en lecture.
                objZipInputStream = New ICSharpCode.SharpZipLib.Zip.ZipInputStream(New System.IO.FileStream(SourcePath, System.IO.FileMode.Open, System.IO.FileAccess.Read))

                'Lire le premier ZipEntry (ou dans notre cas le fichier en tant que tel.)
                objZipEntry = objZipInputStream.GetNextEntry

                'Créer le répertoire de destination
                System.IO.Directory.CreateDirectory(DestinationPath)

                ' Separators are trimmed and then one is added back, so "C:\dest" becomes the
                ' prefix "C:\dest\". That keeps a sibling such as "C:\dest2\x" from passing the
                ' prefix test.
                Dim DestinationFullPath As String = System.IO.Path.GetFullPath(DestinationPath).TrimEnd(System.IO.Path.DirectorySeparatorChar, System.IO.Path.AltDirectorySeparatorChar)
                Dim DestinationRoot As String = DestinationFullPath & System.IO.Path.DirectorySeparatorChar

                'Boucler dans tous les ZipEntries dans objZipInputStream
                Do While Not objZipEntry Is Nothing

                    ' GetFullPath resolves ".." segments, so an entry named "..\x" resolves
                    ' outside the destination and is caught by the test below.
                    Dim EntryFullPath As String = System.IO.Path.GetFullPath(DestinationPath & "\" & objZipEntry.Name)

                    'Créer un Répertoire si nécessaire et extraire les fichiers
                    If Not EntryFullPath.StartsWith(DestinationRoot, StringComparison.OrdinalIgnoreCase) _
                        AndAlso Not String.Equals(EntryFullPath.TrimEnd(System.IO.Path.DirectorySeparatorChar, System.IO.Path.AltDirectorySeparatorChar), DestinationFullPath, StringComparison.OrdinalIgnoreCase) Then
                        'entrée située hors du répertoire de destination : ignorée
                    ElseIf objZipEntry.IsDirectory Then
                        System.IO.Directory.CreateDirectory(DestinationPath & "\" & objZipEntry.Name)

                    Else
                        'Créer le sous-répertoire si nécessaire
                        If Not System.IO.Directory.Exists(DestinationPath & "\" & System.IO.Path.GetDirectoryName(objZipEntry.Name)) Then
                            System.IO.Directory.CreateDirectory(DestinationPath & "\" & System.IO.Path.GetDirectoryName(objZipEntry.Name))
                        End If

                        ' FileMode.Create overwrites an existing file with the same name.
                        objFileStream = New System.IO.FileStream(DestinationPath & "\" & objZipEntry.Name, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                        intSize = objZipInputStream.Read(arrData, 0, 4096)

                        'Écrant les données au fichier en mémoire tampon
                        Do While intSize > 0
                            objFileStream.Write(arrData, 0, intSize)
                            intSize = objZipInputStream.Read(arrData, 0, 4096)
                        Loop
                        objFileStream.Close()
                    End If

                    'Lire le prochain ZipEntry de objZipInputStream.
                    Try
                        ' A failure while reading the next entry ends the loop instead of the
                        ' whole extraction. Entries written so far are kept, and True is still
                        ' returned.
                        objZipEntry = objZipInputStream.GetNextEntry
                    Catch ex As Exception
                        objZipEntry = Nothing
                    End Try

                Loop

                'Fermer les Streams
                If Not objZipInputStream Is Nothing Then
                    objZipInputStream.Close()
                End If
                If Not objFileStream Is Nothing Then
                    objFileStream.Close()
                End If

                Return True

            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
                Call OError.ShowUserError("00 0 0 06", "", "", "")
            End Try

        End Function
#End Region

    End Class
End Namespace
