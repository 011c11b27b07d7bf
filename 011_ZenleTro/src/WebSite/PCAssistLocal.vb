' Keeps the path of a local site folder and hands out a local connection to it only when the path
' passes validation and the connection's own test succeeds. Assigning Path clears the cached test
' result and raises a change flag. DefaultPath either seeds Path or renames the project folder at
' its end, and BrowseFolder lets the user pick the folder. Each GetConnection call runs LocalTest
' again, which may show messages, rewrite Path and replace the connection. Dispose releases that
' connection and resets the flags.
Namespace WebSite
    ''' <summary>
    ''' Gestion du site local (Define)
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class PCAssistLocal
        Private _Path As String
        Private _ConnexionTest As Boolean = False
        ''' <summary>
        ''' Creates a connection with an empty path on first read; GetConnection and LocalTest use
        ''' the field directly instead.
        ''' </summary>
        Private Property Connection() As Connection.LocalConnection
            Get
                If _connexion Is Nothing Then _connexion = New Connection.LocalConnection(Config.ConnectionUsage.Work, "")
                Return _connexion
            End Get
            Set(ByVal value As Connection.LocalConnection)
                _connexion = value
            End Set
        End Property

        Friend ReadOnly Property ConnectionChange() As Boolean
            Get
                Return _ConnectionChange
            End Get
        End Property

        Friend Property Path() As String
            Get
                Return _Path
            End Get
            Set(ByVal value As String)
                _Path = value
                _ConnexionTest = False
                ' Any assignment, even of the same value, marks the connection as changed and
                ' forces a fresh test on the next GetConnection.
                _ConnectionChange = True
            End Set
        End Property


        'ajoute une chaine 
        Friend WriteOnly Property DefaultPath(Optional ByVal oldProjName As String = Nothing, Optional ByVal newProjName As String = Nothing) As String
            Set(ByVal value As String)
                ' An empty Path simply takes the value. Otherwise, when a new project name is
                ' given, the last folder of Path is replaced by it if oldProjName is empty or
                ' equals that folder.
                _DefaultPath = value
                If String.IsNullOrEmpty(Path) Then
                    'lorque le site local n'est pas défini
                    Path = value
                Else
                    If String.IsNullOrEmpty(newProjName) = False AndAlso String.IsNullOrEmpty(_DefaultPath) = False AndAlso String.IsNullOrEmpty(_Path) = False Then
                        'remplacement du nom du project dans le chemin du site
                        Dim lastCar As String
                        Dim localPath As String = _Path
                        ' A single trailing slash is removed for the search and put back at the
                        ' end. Example: "C:/sites/Old/", old "Old", new "New" gives i = 8,
                        ' lastFolder "Old", and Path "C:/sites/New/".
                        lastCar = localPath.Substring(localPath.Length - 1)
                        If lastCar <> "/" And lastCar <> "\" Then
                            lastCar = ""
                        Else
                            localPath = localPath.Substring(0, localPath.Length - 1)
                        End If
                        'recherche de l'avant dernier dossier
                        Dim i As Integer
                        Dim i2 As Integer
                        i = localPath.LastIndexOf("\")
                        i2 = localPath.LastIndexOf("/")
                        If i2 > i Then i = i2
                        ' Rejects a path with no separator (-1) or a separator only at index 0,
                        ' and rejects one still ending in a separator, as with two trailing
                        ' slashes.
                        If i > 0 AndAlso i < localPath.Length - 1 Then
                            'un nom valable a été trouvé
                            Dim lastFolder As String
                            lastFolder = localPath.Substring(i + 1)
                            If String.IsNullOrEmpty(oldProjName) OrElse (lastFolder = oldProjName) Then
                                'si pas de oldProjName rien n'est ajouté ou on change le dernier dossier s'il a le même nom que le projet
                                Path = localPath.Substring(0, i + 1) & newProjName & lastCar
                            End If
                        End If
                    End If

                End If
            End Set
        End Property

        Private _DefaultPath As String
        Private _ConnectionChange As Boolean
        Private _connexion As Connection.LocalConnection

        ''' <summary>
        ''' Only the flags, the default path and the connection's resources are reset; _Path keeps
        ''' its value.
        ''' </summary>
        Public Sub Dispose()
            _ConnexionTest = False
            If Not (_connexion Is Nothing) Then
                _connexion.Dispose()
            End If
            _ConnectionChange = False
            _DefaultPath = Nothing
        End Sub

        ''' <summary>
        ''' Returns Nothing unless LocalTest succeeds on the current Path.
        ''' </summary>
        Friend Function GetConnection() As Connection.BrilavikConnection
            LocalTest()
            If _ConnexionTest = True Then
                Return _connexion
            End If
            Return Nothing
        End Function
        ''' <summary>
        ''' Each early exit leaves _ConnexionTest False. The checks run in this order: empty path,
        ''' forbidden characters, a parent folder, invalid folder-name characters, then a rooted
        ''' path. Invalid folder-name characters only warn and rebuild Path; they do not stop the
        ''' test.
        ''' </summary>
        Private Sub LocalTest()
            If String.IsNullOrEmpty(Path) Then
                _ConnexionTest = False
                Exit Sub
            End If
            'verification des caracteres speciaux sur le site local
            Dim cars() As String = New String() {"?", Chr(34), "<", ">", "|", "#"}
            For Each car As String In cars
                If Path.Contains(car) Then
                    Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0258, Modules.ModMsgBox.MsgBoxType.Info, My.Resources.Text.MsgBox._0259)
                    _ConnexionTest = False
                    Exit Sub
                End If
            Next
            'modification du local path
            Dim parentFolder As String = Tools.Path.GetParentDirectory(Path)
            If String.IsNullOrEmpty(parentFolder) Then
                _ConnexionTest = False
                Exit Sub
            End If
            Dim folderName As String = Path.Substring(parentFolder.Length + 1)
            Dim listChar As String() = Tools.Path.InvalideChar(folderName, True, "")
            If parentFolder.Contains("/") Then
                If parentFolder.EndsWith(":") Then parentFolder = parentFolder.Remove(parentFolder.Length - 1)
            End If
            If Not listChar Is Nothing Then
                Dim strMsg As String = String.Empty
                For Each car As String In listChar
                    strMsg &= "  " & car
                Next

                Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0099, strMsg), Modules.ModMsgBox.MsgBoxType.Critique, "")
                ' Rebuilding through the Path setter resets the test flag and sets
                ' ConnectionChange before the rooted check.
                Path = Tools.Path.CombinePath(parentFolder, folderName, "/"c)
            End If
            If System.IO.Path.IsPathRooted(Path) = False Then
                _ConnexionTest = False
                Exit Sub
            End If

            ' Built from the possibly rewritten Path; the result of its Test becomes the success
            ' flag.
            _connexion = New Connection.LocalConnection(Config.ConnectionUsage.Work, Path)
            _ConnexionTest = _connexion.Test
        End Sub
        ''' <summary>
        ''' Parcourir un dossier pour récupérer le PathSite
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub BrowseFolder(Optional ByVal projectName As String = "")
            Dim FoFmBrowser As New Forms.FrmSimpleFolderDialog(Forms.FrmSimpleFolderDialog.EnuTypeFirstButton.zenleTro, True)
            If FoFmBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim Path As String
                Path = FoFmBrowser.SelectedFolderPath
                Path = Path.Replace("\", "/")
                If Path IsNot Nothing Then
                    ' Example: "C:\web" with project "Shop " becomes "C:/web", then "C:/web/",
                    ' then "C:/web/Shop". The name is not appended when the path already ends with
                    ' it.
                    If Not String.IsNullOrEmpty(projectName) Then
                        Dim name As String = projectName.Trim
                        If Path.EndsWith("/") = False Then Path &= "/"
                        If Path.EndsWith(name) = False Then Path &= name
                    End If
                    ' Me is needed because the local variable shadows the property; the setter
                    ' clears the test flag, so GetConnection still retests.
                    Me.Path = Path
                    _connexion = New Connection.LocalConnection(Config.ConnectionUsage.Work, Path)
                End If
            End If
            FoFmBrowser.Dispose()
        End Sub

        ''' <summary>
        ''' Goes through the Path setter, so a typed path also resets the test flag and marks a
        ''' change.
        ''' </summary>
        Public Sub ChangeTxtPath(ByVal st As String)
            Path = st
        End Sub

    End Class
End Namespace
