' Keeps a short list of recent projects, newest first, and stores it in a serialized file at the
' structure path for ApplicationOpenRecentProject. The constructor works out the path and writes
' an empty file if there is none. The list is then loaded by Open, or on the first read of
' RecentProjectsList. Add and Delete change only the in-memory list, so Save must follow them to
' keep the change on disk. Add and Delete also expect the list to be loaded first.
Imports System.IO
Imports System.Xml.Serialization
Imports ZenleTro.WebSite
Imports ZenleTro.Tools

Namespace AppConfig
#Region " Classes "

  Friend NotInheritable Class RecentProjectConn : Implements IDisposable

#Region " Variables Membres "

    Private _RecentProjects As List(Of RecentProject)
    Private _ConfigPath As String
    Private Const SaveCount As Integer = 5

#End Region

#Region "Propriétés"
    Friend Property RecentProjectsList() As List(Of RecentProject)
      Get

        ' On the first read, a placeholder list is created and then replaced by the file contents,
        ' or by an empty list if the file gives nothing back.
        If _RecentProjects Is Nothing Then
          _RecentProjects = New List(Of RecentProject)
          Open()
        End If

        Return _RecentProjects

      End Get
      Set(ByVal value As List(Of RecentProject))
        _RecentProjects = value

      End Set
    End Property

#End Region

#Region " Constructeur "
    Public Sub New()
      _ConfigPath = ZenleTro.Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.ApplicationOpenRecentProject, "", "")

      'if the FileConfig doesn't exists create it
      If Not System.IO.File.Exists(_ConfigPath) Then
        ' With no file on disk, an empty list is saved so that a later Open finds a readable file.
        _RecentProjects = New List(Of RecentProject)
        Save()
      End If
    End Sub

#End Region

#Region " Fonctions "

    Friend Sub Open()

      _RecentProjects = Serialization.DeserializeFile(_ConfigPath, Serialization.EnuFileType.AppOpenRecentProject)

      ' An unreadable or empty file gives Nothing, which becomes an empty list so callers never
      ' get Nothing.
      If _RecentProjects Is Nothing Then
        _RecentProjects = New List(Of RecentProject)()
      End If

    End Sub

    Friend Sub Save()

      ' A failed write is reported to the user and no exception is raised, so the in-memory list
      ' stays as it was.
      If Not Serialization.SerializeFile(_RecentProjects, _ConfigPath) Then
        OError.ShowUserError("01 5 4 12", "", "", "")
      End If

    End Sub

    Friend Sub Add(ByVal Project As RecentProject, Optional ByVal index As Integer = 0)
      Dim existingProject As RecentProject
      ' Paths are matched with an exact, case-sensitive Equals, so re-adding a known project moves
      ' it instead of duplicating it.
      existingProject = FindRecentProject(Project.AbsoluteFullPath)

      If existingProject IsNot Nothing Then
        _RecentProjects.Remove(existingProject)
      End If

      ' Index must lie between 0 and the count after any removal, or Insert throws.
      _RecentProjects.Insert(index, Project)

      'Remove last item
      If _RecentProjects.Count > SaveCount Then
        ' Only the entry at position 5 is dropped. Example: with 5 entries, adding one at 0 makes
        ' 6, and the one shifted to index 5 goes. A list loaded longer than five shrinks by just
        ' one per Add.
        _RecentProjects.RemoveAt(SaveCount)
      End If

    End Sub


    Friend Sub Delete(ByVal AbsoluteFullPath As String)
      Dim existingProject As RecentProject
      existingProject = FindRecentProject(AbsoluteFullPath)

      If existingProject IsNot Nothing Then
        _RecentProjects.Remove(existingProject)
      End If
    End Sub

    Private Function FindRecentProject(ByVal AbsoluteFullPath As String) As RecentProject
      For i As Integer = 0 To _RecentProjects.Count - 1
        If _RecentProjects(i).AbsoluteFullPath.Equals(AbsoluteFullPath) Then
          Return _RecentProjects(i)
        End If
      Next
      Return Nothing
    End Function

    Private Function FindIndexRecentProject(ByVal AbsoluteFullPath As String) As Integer
      For i As Integer = 0 To _RecentProjects.Count - 1
        If _RecentProjects(i).AbsoluteFullPath.Equals(AbsoluteFullPath) Then
          Return i
        End If
      Next
      ' -1 means no entry has that exact path.
      Return -1

    End Function
#End Region

#Region " IDisposable Membres "

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Sub Dispose(ByVal disposing As Boolean)
      ' No resources are released here. Only the disposed flag is recorded.
      If Not Me.disposedValue Then
        If disposing Then
        End If
      End If
      Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Friend Sub Dispose() Implements IDisposable.Dispose
      ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
      Dispose(True)
      GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

  End Class

#End Region


End Namespace
