' Tracks which site paths are locked and answers whether a path is blocked by its own lock, a
' parent folder's lock or a lock on something below it. LockConfig keeps a dictionary from path to
' LockContent: Lock and Unlock edit it, and IsLock queries it. Import waits for the shared lock
' file to be free, then pulls it from the work connection. LockContent describes one lock and, in
' query results, says through WhoLock where the lock came from. LockConfigConn reads and writes a
' LockConfig at the ConfigLock structure path under a local root.
Namespace WebSite.Config.Lock

<Serializable()> Friend NotInheritable Class LockConfig

    ''' <summary>
    ''' Keyed by the exact path string given to Lock; IsLock looks up the same strings, so two
    ''' spellings of one path are separate keys.
    ''' </summary>
    Private _FilesCollection As Dictionary(Of String, LockContent)
    Private Property FilesCollection() As Dictionary(Of String, LockContent)
        Get
            If _FilesCollection Is Nothing Then
                _FilesCollection = New Dictionary(Of String, LockContent)
            End If
            Return _FilesCollection
        End Get
        Set(ByVal Value As Dictionary(Of String, LockContent))
            _FilesCollection = Value
        End Set
    End Property


    Sub New()
    End Sub

    ''' <summary>
    ''' If the login on the lock is the current user's, returns True without copying. An empty login
    ''' ends the wait, and the file is then moved from the work connection. Take NbTry 5 with
    ''' another user holding the lock: five checks, one-second sleep after each, Cpt reaches 5, the
    ''' message is shown and False returned. With NbTry 0 the loop is skipped and the message
    ''' appears at once.
    ''' </summary>
    Friend Function Import(ByVal NbTry As Integer, ByVal WorkConnection As Connection.BrilavikConnection, ByVal LocalConnectionPath As String) As Boolean

        Dim Cpt As Integer = 0
        While Cpt < NbTry

            Dim Lock As LockContent = WorkConnection.IsLockConfig(Tools.Enu.StructureType.ConfigLock)
            If Lock.LockerLogin = Tools.Common.GlobalConfiguration.CurrentUser.Login Then
                Return True
            ElseIf String.IsNullOrEmpty(Lock.LockerLogin) Then
                Exit While
            End If

            Cpt += 1
            Threading.Thread.Sleep(1000)
        End While

        If Cpt = NbTry Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0069, Modules.ModMsgBox.MsgBoxType.Info, "")
            Return False
        End If

        Return WorkConnection.MoveConfigFile(Tools.Enu.StructureType.ConfigLock, Tools.Common.GlobalConfiguration.LocalRootPath, ZenleTro.WebSite.Connection.BrilavikConnection.ActionDirection.FromWorkConnection)

    End Function

    Friend Function SomethingIsLock() As Boolean

        ' True once at least one path is locked.
        Return If(FilesCollection.Count = 0, False, True)

    End Function

    ''' <summary>
    ''' Checks in order: the path's own lock, then its parent folders (skipped when Alone), then
    ''' locks below it when the path is a directory.
    ''' </summary>
    Friend Function IsLock(ByVal path As String, Optional ByVal Alone As Boolean = False) As LockContent

        If FilesCollection.Count = 0 Then Return New LockContent(path, False, LockContent.WhoLock.NoBody)

        Dim OnlyMe As LockContent
        Dim honorary As New LockContent(path, False, LockContent.WhoLock.NoBody)

        ' An exact match returns the stored LockContent object itself, and its LockedByWho is set
        ' to MySelf in the dictionary.
        If FilesCollection.ContainsKey(path) Then
            honorary = FilesCollection.Item(path)
            honorary.LockedByWho = LockContent.WhoLock.MySelf
            Return honorary
        End If

        If Alone Then Return New LockContent(path, False, LockContent.WhoLock.NoBody)

        ' Each pass cuts the last "/" segment. "site/a/b.htm" checks "site/a" and then "site". A
        ' path without "/" has no parent checked. Parent keys are only found when written with
        ' "/".
        Dim Myparent As String = Tools.Path.SlashConverter(path, "/"c)
        While Not String.IsNullOrEmpty(Myparent)
            If Myparent.Contains("/") Then
                Myparent = Myparent.Remove(Myparent.LastIndexOf("/"))
            Else
                Myparent = ""
                Exit While
            End If
            If FilesCollection.ContainsKey(Myparent) Then
                honorary = FilesCollection(Myparent)
                honorary.IsLock = True
                honorary.LockedByWho = LockContent.WhoLock.MyParent
                Return honorary
            End If
        End While

        If Not Tools.Path.IsDirectory(path) Then Return New LockContent(path, False, LockContent.WhoLock.NoBody)

        Dim enumeration As Dictionary(Of String, LockContent).Enumerator = FilesCollection.GetEnumerator
        Try

            While enumeration.MoveNext
                Dim current As KeyValuePair(Of String, LockContent) = enumeration.Current

                ' Any key that contains path as a substring counts as a child.
                If current.Key.Contains(path) = False Then Continue While

                honorary.IsLock = True
                honorary.LockedDate = Nothing
                honorary.LockedByWho = LockContent.WhoLock.MyChildren
                ' If every matching child is the current user's, the result carries that login.
                ' The first child held by someone else sets LockerLogin to Nothing, and Exit Try
                ' leaves the loop while Finally still disposes the enumerator. With no match, the
                ' result stays unlocked with NoBody.
                If current.Value.LockerLogin = Tools.Common.GlobalConfiguration.CurrentUser.Login Then
                    honorary.LockerLogin = current.Value.LockerLogin
                Else
                    honorary.LockerLogin = Nothing
                    OnlyMe = honorary
                    Exit Try
                End If

                Continue While
            End While
        Finally

            enumeration.Dispose()
        End Try
        Return honorary

    End Function

    Friend Sub Lock(ByVal Path As String)

        ' Records the current user and the current time. Dictionary.Add throws ArgumentException
        ' if the path is already a key.
        FilesCollection.Add(Path, New LockContent(Path, Tools.Common.GlobalConfiguration.CurrentUser.Login, Now))

    End Sub

    Friend Sub Lock(ByVal TableauPath As String())

        For Each path As String In TableauPath
            Lock(path)
        Next

    End Sub

    Friend Sub Unlock(ByVal Path As String)

        ' Removing a path that isn't locked does nothing.
        FilesCollection.Remove(Path)

    End Sub
    Friend Sub Unlock(ByVal TableauPath As String())

        For Each path As String In TableauPath
            Unlock(path)
        Next

    End Sub

End Class

<Serializable()> Friend NotInheritable Class LockContent

    Private _isLock As Boolean
    Friend Property IsLock() As Boolean
        Get
            Return _isLock
        End Get
        Set(ByVal Value As Boolean)
            _isLock = Value
        End Set
    End Property

    Private _LockerLogin As String
    Friend Property LockerLogin() As String
        Get
            Return _LockerLogin
        End Get
        Set(ByVal Value As String)
            _LockerLogin = Value
        End Set
    End Property

    Private _LockedDate As Date
    Friend Property LockedDate() As Date
        Get
            Return _LockedDate
        End Get
        Set(ByVal Value As Date)
            _LockedDate = Value
        End Set
    End Property

    Private _LockedPath As String
    Friend Property LockedPath() As String
        Get
            Return _LockedPath
        End Get
        Set(ByVal Value As String)
            _LockedPath = Value
        End Set
    End Property

    Private _LockedByWho As WhoLock = WhoLock.NoBody
    Friend Property LockedByWho() As WhoLock
        Get
            Return _LockedByWho
        End Get
        Set(ByVal Value As WhoLock)
            _LockedByWho = Value
        End Set
    End Property

    <Serializable()> Public Enum WhoLock
        MySelf
        MyParent
        MyChildren
        NoBody
        TheProject
    End Enum

    Sub New(ByVal Path As String, Optional ByVal Islock As Boolean = False, Optional ByVal LockedWho As WhoLock = WhoLock.NoBody)
        _LockedPath = Path
        _isLock = Islock
        _LockedByWho = LockedWho
        ' An empty string rather than Nothing, so String.IsNullOrEmpty treats an unlocked result
        ' as free.
        _LockerLogin = ""
    End Sub

    Sub New(ByVal Path As String, ByVal Login As String, ByVal LockedDate As Date)
        ' Lock records are always marked locked; this overload leaves LockedByWho at its NoBody
        ' initial value.
        _isLock = True
        _LockedDate = LockedDate
        _LockedPath = Path
        _LockerLogin = Login
    End Sub

    Sub New(ByVal Path As String, ByVal Login As String, ByVal LockedDate As Date, ByVal WhoLocked As WhoLock)
        _LockedByWho = WhoLocked
        _isLock = True
        _LockedDate = LockedDate
        _LockedPath = Path
        _LockerLogin = Login
    End Sub

    Friend Function LockedByCurrentUser() As Boolean

        ' Needs both a lock and a matching login; an unlocked entry never counts, whatever its
        ' login.
        If IsLock = False Then Return False
        If LockerLogin = Tools.Common.GlobalConfiguration.CurrentUser.Login Then
            Return True
        Else
            Return False
        End If

    End Function

End Class

''' <summary>
''' Save writes whatever LockConfig was given through the constructor, the property or the last
''' Open.
''' </summary>
Friend NotInheritable Class LockConfigConn

    Private _LockConfig As LockConfig
    Friend WriteOnly Property LockConfig() As LockConfig
        Set(ByVal Value As LockConfig)
            _LockConfig = Value
        End Set
    End Property

    Private _LocalPathLockConfig As String

    Sub New(ByVal LocalRootPath As String)
        _LocalPathLockConfig = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigLock, LocalRootPath, "")
    End Sub

    Sub New(ByVal LocalRootPath As String, ByVal [Lock] As LockConfig)
        _LocalPathLockConfig = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigLock, LocalRootPath, "")
        _LockConfig = [Lock]
    End Sub

    Friend Function Open() As LockConfig

        ' The result replaces the held config, so a later Save writes it back. When nothing is
        ' read, a user error is shown and Nothing is returned.
        _LockConfig = Serialization.DeserializeFile(_LocalPathLockConfig, Serialization.EnuFileType.ConfigLock)
        If _LockConfig Is Nothing Then OError.ShowUserError("01 5 4 02", "", "", "")
        Return _LockConfig

    End Function

    Friend Function Save() As Boolean

        Return Serialization.SerializeFile(_LockConfig, _LocalPathLockConfig)

    End Function

End Class

End Namespace
