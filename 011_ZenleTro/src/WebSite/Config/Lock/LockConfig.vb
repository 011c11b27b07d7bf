' Tracks locked paths of the project structure and answers whether a path is locked itself,
' through a locked parent, or through locked children. LockConfig maps paths to LockContent
' entries. Its Import waits until the ConfigLock on the work connection is free or held by the
' current user before copying it to the local root. LockConfigConn deserializes and saves a
' LockConfig at the local ConfigLock structure path. LockContent describes one lock: path, login,
' date and which relation caused it.
Namespace WebSite.Config.Lock
    <Serializable()> _
    Friend NotInheritable Class LockConfig


        ''' <summary>
        ''' Permet d'obtenir la liste des fichiers lock avec leur chemin complet
        ''' </summary>
        Private Property FilesCollection() As Dictionary(Of String, LockContent)
            Get
                ' Created on first access, so the field may be Nothing until then.
                If Me._FilesCollection Is Nothing Then
                    Me._FilesCollection = New Dictionary(Of String, LockContent)
                End If
                Return Me._FilesCollection
            End Get
            Set(ByVal value As Dictionary(Of String, LockContent))
                Me._FilesCollection = value
            End Set
        End Property
        Private _FilesCollection As Dictionary(Of String, LockContent)

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Import le fichier de config IdxConfigLock
        ''' </summary>
        Friend Function Import(nbTry As Integer, workConnection As Connection.BrilavikConnection, localConnectionPath As String) As Boolean

            ' Polls up to nbTry times, one second apart. It returns True at once if the current
            ' user holds the ConfigLock, and stops waiting when nobody holds it. Example: nbTry 3
            ' with another user holding the lock throughout shows the info message after about
            ' three seconds and returns False; nbTry 0 shows it without polling.
            Dim compteur = 0
            While compteur < nbTry
                Dim lockconfigcontent = workConnection.IsLockConfig(Tools.Enu.StructureType.ConfigLock)
                If lockconfigcontent.LockerLogin = Tools.Common.GlobalConfiguration.CurrentUser.Login Then
                    Return True
                ElseIf String.IsNullOrEmpty(lockconfigcontent.LockerLogin) Then ' personne ne lock donc on sort de la boucle
                    Exit While
                End If

                compteur += 1
                Threading.Thread.Sleep(1000)

            End While
            ' compteur reaches nbTry only when every attempt found another user's lock.
            If compteur = nbTry Then
                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0069, Modules.ModMsgBox.MsgBoxType.Info, "")
                Return False
            End If

            ' Copies the ConfigLock file from the work connection into the local root; that result
            ' is the return value.
            Import = workConnection.MoveConfigFile(Tools.Enu.StructureType.ConfigLock, Tools.Common.GlobalConfiguration.LocalRootPath, Connection.BrilavikConnection.ActionDirection.FromWorkConnection)
        End Function

        ''' <summary>
        ''' Retourne si au moins un élément de la structure est lock
        ''' </summary>
        Friend Function SomethingIsLock() As Boolean
            ' Any stored entry counts as a lock, regardless of its IsLock flag.
            If Me.FilesCollection.Count = 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Vérifie si un fichier est lock ou non
        ''' </summary>
        ''' <param name="alone">à true si le chemin n'est pas racine mais que je veux juste le fichier</param>
        Friend Function IsLock(path As String, Optional alone As Boolean = False) As LockContent
            ' Checks run in order: exact key (self), then ancestors, then, for directories,
            ' descendants. The exact lookup uses path as given, so it must be spelled as it was
            ' locked.
            If Me.FilesCollection.Count = 0 Then Return New LockContent(path)

            Dim lockedContent As New LockContent(path)

            If Me.FilesCollection.ContainsKey(path) Then
                ' Returns the stored object itself, so setting LockedByWho changes the entry held
                ' in the collection.
                lockedContent = Me.FilesCollection.Item(path)
                lockedContent.LockedByWho = LockContent.WhoLock.MySelf
                Return lockedContent
            ElseIf alone Then
                Return New LockContent(path)
            End If

            'Je parcours la liste des locks, si la clef est null et que mon path contient cette clef.
            'ca veut dire qu'un parent est lock
            Dim simplifiedPath As String = Tools.Path.SlashConverter(path, "/"c)
            ' Each round strips the last "/" segment and looks up that ancestor in "/" form, so
            ' "a/b/c" checks "a/b" and then "a"; once no slash is left the loop ends.
            While Not String.IsNullOrEmpty(simplifiedPath)
                If simplifiedPath.Contains("/") Then
                    simplifiedPath = simplifiedPath.Remove(simplifiedPath.LastIndexOf("/"))
                Else
                    simplifiedPath = ""
                    Exit While
                End If
                If Me.FilesCollection.ContainsKey(simplifiedPath) Then
                    lockedContent = Me.FilesCollection.Item(simplifiedPath)
                    lockedContent.IsLock = True
                    lockedContent.LockedByWho = LockContent.WhoLock.MyParent
                    Return lockedContent
                End If
            End While

            ' Only directories are checked for locked descendants; other paths fall back to an
            ' unlocked result.
            If Not Tools.Path.IsDirectory(path) Then Return New LockContent(path)

            '########## PARCOURS Jusqu'aux elements en entier ############

            For Each iLock In Me.FilesCollection
                ' Any key containing path as a substring counts as a locked child, and LockedDate
                ' is set to Date.MinValue. A child locked by another user returns at once with
                ' LockerLogin Nothing. If every matching child is the current user's, the result
                ' carries that login. With no match, the unlocked result built above is returned.
                If iLock.Key.Contains(path) Then
                    lockedContent.IsLock = True
                    lockedContent.LockedDate = Date.MinValue
                    lockedContent.LockedByWho = LockContent.WhoLock.MyChildren
                    If iLock.Value.LockerLogin = Tools.Common.GlobalConfiguration.CurrentUser.Login Then
                        lockedContent.LockerLogin = iLock.Value.LockerLogin
                    Else
                        lockedContent.LockerLogin = Nothing
                        Return lockedContent
                    End If
                End If
            Next

            Return lockedContent
        End Function


        ''' <summary>
        '''  Lock un élément
        ''' </summary>
        Friend Sub Lock(path As String)
            ' Dictionary.Add throws if path is already locked; the entry records the current
            ' user's login and the current time.
            Me.FilesCollection.Add(path, New LockContent(path, Tools.Common.GlobalConfiguration.CurrentUser.Login, Now))
        End Sub

        ''' <summary>
        ''' Lock un ensemble d'éléments
        ''' </summary>
        Friend Sub Lock(ByVal tableauPath() As String)
            For Each iPath In tableauPath
                Me.Lock(iPath)
            Next
        End Sub

        ''' <summary>
        ''' Unlock un élément
        ''' </summary>
        Friend Sub Unlock(path As String)
            ' Removing a path that is not locked does nothing.
            Me.FilesCollection.Remove(path)
        End Sub

        ''' <summary>
        ''' Unlock un ensemble d'éléments
        ''' </summary>
        Friend Sub Unlock(ByVal tableauPath() As String)
            For Each iPath In tableauPath
                Unlock(iPath)
            Next
        End Sub

    End Class

    <Serializable()>
    Friend NotInheritable Class LockContent

        Friend Property IsLock As Boolean
            Get
                Return _isLock
            End Get
            Set(value As Boolean)
                _isLock = value
            End Set
        End Property
        Private _isLock As Boolean
        Friend Property LockerLogin As String
        Friend Property LockedDate As DateTime
        Friend Property LockedPath As String

        Public Enum WhoLock
            MySelf
            MyParent
            MyChildren
            NoBody
            TheProject
        End Enum

        ''' <summary>
        ''' Defaults to NoBody; the three-argument constructor leaves it there.
        ''' </summary>
        Friend Property LockedByWho As WhoLock = WhoLock.NoBody

        ''' <summary>
        ''' Builds an entry that is unlocked unless isLocked is passed, with an empty login.
        ''' </summary>
        Public Sub New(path As String, Optional isLocked As Boolean = False, Optional lockedWho As WhoLock = WhoLock.NoBody)
            Me.LockedPath = path
            Me.IsLock = isLocked
            Me.LockedByWho = lockedWho
            Me.LockerLogin = ""
        End Sub
        Public Sub New(path As String, login As String, lockDate As Date)
            Me.IsLock = True
            Me.LockedDate = lockDate
            Me.LockedPath = path
            Me.LockerLogin = login
        End Sub

        Public Sub New(path As String, login As String, lockDate As Date, whoLocked As WhoLock)
            Me.LockedByWho = whoLocked
            Me.IsLock = True
            Me.LockedDate = lockDate
            Me.LockedPath = path
            Me.LockerLogin = login
        End Sub

        ''' <summary>
        ''' True only for an active lock whose login equals the current user's login.
        ''' </summary>
        Friend Function LockedByCurrentUser() As Boolean
            If Not Me.IsLock Then Return False
            If Me.LockerLogin = Tools.Common.GlobalConfiguration.CurrentUser.Login Then Return True
            Return False
        End Function

    End Class

    ''' <summary>
    ''' Ties a LockConfig to its local file path, derived from the local root through the ConfigLock
    ''' structure type.
    ''' </summary>
    Friend NotInheritable Class LockConfigConn
        Private _LockConfig As LockConfig

        Private _LocalPathLockConfig As String

        Friend WriteOnly Property LockConfig As LockConfig
            Set(value As LockConfig)
                Me._LockConfig = value
            End Set
        End Property

        ' pour l'ajout de config
        Public Sub New(localRootPath As String)
            Me._LocalPathLockConfig = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigLock, localRootPath, "")
        End Sub

        Public Sub New(localRootPath As String, ByVal lock As LockConfig)
            Me._LocalPathLockConfig = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigLock, localRootPath, "")
            Me._LockConfig = lock
        End Sub

        ''' <summary>
        ''' When deserialization gives Nothing, a user error is shown and Nothing is returned,
        ''' replacing any LockConfig held before.
        ''' </summary>
        Friend Function Open() As LockConfig
            _LockConfig = DirectCast(Serialization _
                                     .DeserializeFile(_LocalPathLockConfig, _
                                                      Serialization.EnuFileType.ConfigLock, _
                                                      Nothing), LockConfig)

            If _LockConfig Is Nothing Then
                OError.ShowUserError("01 5 4 02", "", "", "")
            End If
            Return Me._LockConfig
        End Function

#Region "Save"

        Friend Function Save() As Boolean
            ' Saves whatever LockConfig was last opened or assigned and returns the serializer's
            ' Boolean result.
            Return Serialization.SerializeFile(Me._LockConfig, Me._LocalPathLockConfig)
        End Function

#End Region

    End Class
End Namespace
