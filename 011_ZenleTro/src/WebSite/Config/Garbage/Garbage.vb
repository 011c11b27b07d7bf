Imports System.IO
Imports zenleTro.WebSite.SiteMap
Namespace WebSite.Config.Garbage
''' <summary>
''' Element of the garbage
''' </summary>
<Serializable()> Friend NotInheritable Class GarbageElement

    Private _IdentifiantName As String
    Friend Property IdentifiantName() As String
        Get
            Return _IdentifiantName
        End Get
        Set(ByVal value As String)
            _IdentifiantName = value
        End Set
    End Property

    Private _OldPath As String
    Friend Property OldPath() As String
        Get
            Return _OldPath
        End Get
        Set(ByVal value As String)
            _OldPath = value
        End Set
    End Property

    Private _DeleteUserLogin As String
    Friend Property DeleteUserLogin() As String
        Get
            Return _DeleteUserLogin
        End Get
        Set(ByVal value As String)
            _DeleteUserLogin = value
        End Set
    End Property

    Private _DateDelete As DateTime
    Friend Property DateDelete() As DateTime
        Get
            Return _DateDelete
        End Get
        Set(ByVal value As DateTime)
            ' Year 1 is the unset DateTime default, so it is replaced with the current time.
            If value.Year = 1 Then value = DateTime.Now
            _DateDelete = value
        End Set
    End Property

    Private _Size As String
    Friend ReadOnly Property Size() As String
        Get
            Return _Size
        End Get
    End Property

    ''' <summary>
    ''' Comprend le nom de l'identifiant + l'extention du fichier
    ''' </summary>
    Friend ReadOnly Property FullName() As String
        Get
            ' This is the identifier followed by whatever Tools.Path.GetFileExtention returns for
            ' OldPath.
            Return _IdentifiantName & Tools.Path.GetFileExtention(OldPath)
        End Get
    End Property

    Public Sub New(ByVal path As String, ByVal elementSize As String)
        ' A fresh GUID per element. Synchro looks for this identifier among the names in the bin
        ' folder to decide whether the element still exists.
        _IdentifiantName = Tools.Various.CreateGUID
        _OldPath = path
        ' A current user must be set before an element is created.
        _DeleteUserLogin = Tools.Common.GlobalConfiguration.CurrentUser.Login
        _DateDelete = Now
        _Size = elementSize
    End Sub

End Class


''' <summary>
''' Represent the configuration of the garbage. It contains all information
''' </summary>
Friend NotInheritable Class GarbageConfigConn

    Private _GarbageConfig As Garbage
    ''' <summary>
    ''' This is write-only. The held instance is read only through Save and replaced by Open.
    ''' </summary>
    Friend WriteOnly Property GarbageConfig As Garbage
        Set(value As Garbage)
            _GarbageConfig = value
        End Set
    End Property

    Private _LocalPathGarbageConfig As String
    Public Sub New(ByVal localRootPath As String)
        _LocalPathGarbageConfig = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigGarbage, localRootPath, "")
    End Sub

    Public Sub New(ByVal localRootPath As String, ByVal garbageConfig As Garbage)
        _GarbageConfig = garbageConfig
        _LocalPathGarbageConfig = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigGarbage, localRootPath, "")
    End Sub

    Friend Function Open() As Garbage
        ' Open replaces any instance given to the constructor or property with the deserialized
        ' file.
        _GarbageConfig = DirectCast(Serialization.DeserializeFile(_LocalPathGarbageConfig, Serialization.EnuFileType.ConfigGarbage, Nothing), Garbage)
        Return _GarbageConfig
    End Function

    Friend Function Save() As Boolean
        Return Serialization.SerializeFile(_GarbageConfig, _LocalPathGarbageConfig)
    End Function

End Class


''' <summary>
''' Could contains the list of all element present on the garbage. Files and/or Folder.
''' </summary>
<Serializable()> Friend NotInheritable Class Garbage


#Region "Properties"
    ''' <summary>
    ''' Collection of the elements present on the garbage
    ''' </summary>
    Private _FilesCollection As List(Of GarbageElement)
    ''' <summary>
    ''' Created on first read, so this getter never returns Nothing and callers can add without
    ''' checking.
    ''' </summary>
    Friend Property FilesCollection() As List(Of GarbageElement)
        Get
            If _FilesCollection Is Nothing Then _FilesCollection = New List(Of GarbageElement)
            Return _FilesCollection
        End Get
        Set(ByVal value As List(Of GarbageElement))
            _FilesCollection = value
        End Set
    End Property
#End Region

#Region "Friend"
    ''' <summary>
    ''' Synchronize the garbage with the structure. Must verify if element present on information normally not deleted
    ''' </summary>
    Friend Function Synchro() As Boolean
        ' Synchronisation sur la corbeille
        Dim pathGarbage As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Garbage, "", "")

        ' La corbeille n'existe pas, on la crée
        If Not Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(pathGarbage) Then
            Tools.Common.GlobalConfiguration.WorkingSystem.FolderCreate(pathGarbage, "")
            ' La liste de la collection doit être supprimée
            RemoveAll()
            Return True
        End If

        ' Récupérer tous les éléments de la corbeille
        Dim result As FilesMap = Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.GetListElement(pathGarbage, "", False, False)
        ' If the listing fails, an error is shown and the list is left unchanged.
        If result Is Nothing Then
            OError.ShowUserError("01 5 2 03", "", "", "")
            Return False
        End If

        ' Identifiers are collected first and removed after the loop, because removing from a List
        ' during For Each throws.
        Dim removeId As New List(Of String)
        For Each garbageItem In FilesCollection
            ' Renvoie true si trouvée dans result
            Dim find As Boolean = False

            ' A folder must match the identifier exactly. A file only needs to contain it, which
            ' allows an extension after the identifier.
            If Tools.Path.IsDirectory(garbageItem.OldPath) Then
                For Each curFolder In result.CollFolder
                    If curFolder.FileName = garbageItem.IdentifiantName Then
                        find = True
                        Exit For
                    End If
                Next
            Else
                For Each curFile In result.CollFile
                    If curFile.FileName.Contains(garbageItem.IdentifiantName) Then
                        find = True
                        Exit For
                    End If
                Next
            End If

            ' Supprimer l'identifiant name
            If Not find Then
                removeId.Add(garbageItem.IdentifiantName)
            End If
        Next

        ' Remove
        For Each garbageName In removeId
            Remove(garbageName)
        Next

        Return True
    End Function

    ''' <summary>
    ''' Add an element on the garbage list
    ''' </summary>
    ''' <returns>IDName of the element added</returns>
    Friend Function Add(ByVal path As String, ByVal size As String) As String
        ' Duplicate paths are not checked. The returned identifier is what Synchro later matches
        ' against the bin folder contents.
        Dim gElement As New GarbageElement(path, size)
        FilesCollection.Add(gElement)
        Return gElement.IdentifiantName
    End Function

    ''' <summary>
    ''' Remove element in the list
    ''' </summary>
    ''' <param name="garbageIdentifiantName">Identifiant Name of the element must be removed</param>
    Friend Sub Remove(ByVal garbageIdentifiantName As String)
        ' An unknown identifier leaves the list unchanged.
        Dim index As Integer = GetIndex(garbageIdentifiantName)
        If index <> -1 Then FilesCollection.RemoveAt(index)
    End Sub

    ''' <summary>
    ''' Remove all element in the corbeille
    ''' </summary>
    Friend Sub RemoveAll()
        FilesCollection.Clear()
    End Sub

    ''' <summary>
    ''' Get the element
    ''' </summary>
    ''' <param name="identifiantName">Identifiant Name of the element</param>
    Friend Function GetElementByID(ByVal identifiantName As String) As GarbageElement
        Dim index As Integer = GetIndex(identifiantName)
        If index = -1 Then Return Nothing
        Return FilesCollection(index)
    End Function

    ''' <summary>
    ''' Get the element
    ''' </summary>
    ''' <param name="oldPath">Old path of the element</param>
    Friend Function GetElementByOldPath(ByVal oldPath As String) As GarbageElement
        For Each item In FilesCollection
            ' Only the first element with this path is returned, since Add allows several.
            If oldPath = item.OldPath Then Return item
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' This is a linear search. It returns the position of the first element with this identifier,
    ''' or -1 when there is none.
    ''' </summary>
    Private Function GetIndex(ByVal garbageIdentifiantName As String) As Integer
        Dim i As Integer = -1
        Dim find As Boolean = False
        For Each item In FilesCollection
            i += 1
            If garbageIdentifiantName = item.IdentifiantName Then
                find = True
                Exit For
            End If
        Next
        If Not find Then Return -1
        Return i
    End Function
#End Region

End Class
End Namespace
