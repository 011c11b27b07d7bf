' Keeps a serializable in-memory list of items placed in a trash folder, one GarbageElement per
' item, and reconciles that list with what the work connection actually holds. Add creates an
' element whose GUID becomes the item's name in the trash. Remove, GetElementByID and
' GetElementByOldPath find entries by scanning the list. Synchro lists the trash folder and drops
' each entry whose folder or file is no longer there. GarbageElement records the GUID, the
' original path, the deleting user's login, the deletion time and a size string.
Imports ZenleTro.Tools
Imports ZenleTro.WebSite.SiteMap
Imports ZenleTro.Tools.Common
Imports ZenleTro.OError

Namespace WebSite.Config.Garbage


#Region "GARBAGE"
<Serializable()> _
Friend NotInheritable Class Garbage
    Private _FilesCollection As List(Of GarbageElement)

#Region "METHODES PUBLIC"
    Friend Function Synchro() As Boolean
        Dim ConfigGarbagePath As String = Path.GetStructurePath(Enu.StructureType.Garbage, "", "")
        ' If the trash folder is missing, nothing listed can still exist, so the folder is
        ' created, every entry is dropped and the sync counts as successful.
        If Not GlobalConfiguration.WorkingSystem.WorkConnection.Exist(ConfigGarbagePath) Then
            GlobalConfiguration.WorkingSystem.FolderCreate(ConfigGarbagePath, "")
            RemoveAll()
            Return True
        End If
        Dim fm As FilesMap = GlobalConfiguration.WorkingSystem.WorkConnection.GetListElement(ConfigGarbagePath, "", False, False)
        ' A null listing means the folder could not be read, so the error is shown and the list is
        ' left as it was.
        If fm Is Nothing Then ShowUserError("01 5 2 03", "", "", "") : Return False
        ' Identifiers are collected first and removed after the loop, because removing from
        ' FilesCollection while For Each enumerates it would make List throw
        ' InvalidOperationException.
        Dim CollGarbagetoDetele As New List(Of String)
        For Each element As GarbageElement In FilesCollection
            Dim exist As Boolean = False
            ' Directories are matched by exact folder name, while files use Contains, so a stored
            ' file name that adds text to the GUID, such as the extension FullName appends, still
            ' matches.
            If Path.IsDirectory(element.OldPath) Then
                For Each Folder As FilesMap In fm.CollFolder
                    ' GoTo 1 leaves the inner loop at the first match and jumps straight to the
                    ' existence check.
                    If Folder.FileName = element.IdentifiantName Then exist = True : GoTo 1
                Next
            Else
                For Each File As FilesMap In fm.CollFile
                    If File.FileName.Contains(element.IdentifiantName) Then exist = True : GoTo 1
                Next
            End If
1:
            If Not exist Then CollGarbagetoDetele.Add(element.IdentifiantName)
        Next
        For Each GarbagetoDetele As String In CollGarbagetoDetele
            Remove(GarbagetoDetele)
        Next
        Return True
    End Function

    Friend Function Add(ByVal Path As String, ByVal Size As String) As String
        Dim GarbageElement As New GarbageElement(Path, Size)
        FilesCollection.Add(GarbageElement)
        ' The returned GUID is the name the caller should give the item inside the trash folder.
        Return GarbageElement.IdentifiantName
    End Function

    Friend Sub Remove(ByVal garbageIdentifiantName As String)
        Dim index As Integer = GetIndex(garbageIdentifiantName)
        ' An unknown identifier is ignored silently.
        If index = -1 Then Exit Sub
        FilesCollection.RemoveAt(index)
    End Sub
    Friend Sub RemoveAll()
        FilesCollection.Clear()
    End Sub
    Friend Function GetElementByID(ByVal IdentifiantName As String) As GarbageElement
        Dim Index As Integer = GetIndex(IdentifiantName)
        If index = -1 Then Return Nothing
        Return FilesCollection.Item(index)
    End Function
    ''' <summary>
    ''' Returns the first entry whose original path equals OldPath exactly, or Nothing.
    ''' </summary>
    Friend Function GetElementByOldPath(ByVal OldPath As String) As GarbageElement
        For Each GarbageElement As GarbageElement In FilesCollection
            If Not OldPath = GarbageElement.OldPath Then Continue For
            Return GarbageElement
        Next
        Return Nothing
    End Function
#Region "FONCTIONS PRIVATE"
    ''' <summary>
    ''' Index is advanced before the comparison, so the first element counts as 0; with three
    ''' elements and a match on the third, the loop exits with index 2. With no match the flag stays
    ''' False and -1 is returned, even though index has been advanced.
    ''' </summary>
    Private Function GetIndex(ByVal GarbageIdentifiantName As String) As Integer
        Dim index As Integer = -1
        Dim _Exist As Boolean = False
        For Each Element As GarbageElement In FilesCollection
            index += 1
            If Not GarbageIdentifiantName = Element.IdentifiantName Then Continue For
            _Exist = True : Exit For
        Next
        If Not _Exist Then Return -1
        Return index
    End Function
#End Region

#End Region

#Region "PROPERTIES"

    ''' <summary>
    ''' The list is created lazily, so an instance that was deserialized or assigned Nothing still
    ''' returns an empty list rather than null.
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

End Class


#End Region


#Region "GARBAGE ELEMENT"

<Serializable()> _
Friend NotInheritable Class GarbageElement

#Region "CONSTRUCTOR"
    ''' <summary>
    ''' The login is read from GlobalConfiguration.CurrentUser, so a current user must be set before
    ''' an element is built.
    ''' </summary>
    Public Sub New(ByVal Path As String, ByVal ElementSize As String)
        _IdentifiantName = Various.CreateGUID
        _OldPath = Path
        _DeleteUserLogin = GlobalConfiguration.CurrentUser.Login
        _DateDelete = Now
        _Size = ElementSize
    End Sub
#End Region

#Region "CHAMPS"
    Private _IdentifiantName As String 'Le nom de l’élément dans la corbeille; GUID
    Private _OldPath As String 'le chemin complet que l’élément avait avant d'être mis à la corbeille( fichier ou répertoire)
    Private _DeleteUserLogin As String 'Le login de l’utilisateur qui a effectué la suppression
    Private _DateDelete As Date 'La date de la suppression
    Private _Size As String
#End Region

#Region "PROPERTIES"
    Friend Property IdentifiantName() As String
        Get
            Return _IdentifiantName
        End Get
        Set(ByVal value As String)
            _IdentifiantName = value
        End Set
    End Property
    Friend Property OldPath() As String
        Get
            Return _OldPath
        End Get
        Set(ByVal value As String)
            _OldPath = value
        End Set
    End Property
    Friend Property DeleteUserLogin() As String
        Get
            Return _DeleteUserLogin
        End Get
        Set(ByVal value As String)
            _DeleteUserLogin = value
        End Set
    End Property

    Friend Property DateDelete() As Date
        Get
            Return _DateDelete
        End Get
        Set(ByVal value As Date)
            ' Year 1 is the default Date value, so an unset date is replaced with the current
            ' time.
            If value.Year = 1 Then value = Date.Now
            _DateDelete = value
        End Set
    End Property
    Friend ReadOnly Property Size() As String
        Get
            Return _Size
        End Get
    End Property
    Friend ReadOnly Property FullName() As String
        Get
            ' Gives the GUID followed by the extension that GetFileExtention takes from the
            ' original path, so the trash name keeps the item's file type.
            Return _IdentifiantName & Path.GetFileExtention(OldPath)
        End Get
    End Property

#End Region

End Class


#End Region
End Namespace
