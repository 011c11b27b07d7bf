Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Web.Mail
Imports ZenleTro.Tools.Enu
Imports ZenleTro.WebSite.Config
Imports ZenleTro.WebSite.SiteMap
Imports ZenleTro.WebConnection.DistantFiles
Imports ZenleTro.WebConnection.DistantFiles.Config
Imports System.Collections.Generic

Namespace WebSite.Connection
''' <summary>
''' Classe de base pour les différents type de connection
''' </summary>
<Serializable()> _
Friend MustInherit Class BrilavikConnection
    Implements System.IDisposable

#Region " Méthodes abstraites "

    ''' <summary>
    ''' Operations every connection type must override. Several return OESuccess rather than
    ''' Boolean, so callers test for a specific member, not for True.
    ''' </summary>
    Friend MustOverride Function Test() As Boolean
    Friend MustOverride Function FileNameExist(ByVal FilePath As String, Optional ByVal ExactName As Boolean = False) As OESuccess

    Friend MustOverride Function GetListAssociateFile(ByVal DatPath As String, _
                                                      Optional ByVal FiltreExtension As String = "") As String()
    Friend MustOverride Function IsAssociatFile(ByVal Path As String) As OESuccess
    Friend MustOverride Function Duplicate(ByVal sourcePath As String, _
                                           ByVal DestinationPath As String) As OESuccess
    Friend MustOverride Function Create(ByVal ElementPath As String) As InfoFile
    Friend MustOverride Function Delete(ByVal elementPath As String) As OESuccess
    Friend MustOverride Function Rename(ByVal OldElementPath As String, _
                                        ByVal NewElementPath As String) As InfoFile
    Friend MustOverride Function Exist(ByVal ElementPath As String) As OESuccess
    Friend MustOverride Function GetPropertiesInfos(ByVal ElementPath As String, _
                                                    ByRef UpdateDate As Date, _
                                                    ByRef TotalLenght As Long, _
                                                    ByRef LightLenght As Long, _
                                                    ByRef PageCount As Short, _
                                                    ByRef FolderCount As Short) As List(Of String)

    Friend MustOverride Function MoveElement(ByVal ElementList As List(Of InfoFile), _
                                             ByVal Direction As ActionDirection, _
                                             ByVal WithShowing As Boolean, _
                                             ByVal WithSynchro As Boolean, _
                                             ByVal WithCheck As Boolean, _
                                             ByVal WithRecusive As Boolean) As List(Of String)

    Friend MustOverride Function MoveConfigFile(ByVal TypeConfig As StructureType, _
                                                ByVal LocalRoot As String, _
                                                ByVal Direction As ActionDirection) As Boolean

    Friend MustOverride Function SynchroServerToLocal(ByRef listElementToGet As List(Of InfoFile), _
                                                      ByVal FolderPath As String, _
                                                      ByVal LocConnection As LocalConnection, _
                                                      ByVal WithRecusive As Boolean) As List(Of String)

    Friend MustOverride Function GetListFolder(ByVal FolderPath As String) As String()
    Friend MustOverride Function GetListFile(ByVal FolderPath As String, _
                                             Optional ByVal searchPattern As String = "") As String()

    Friend MustOverride Function GetListElement(ByVal FolderParentPath As String, _
                                                Optional ByVal SearchPattern As String = "", _
                                                Optional ByVal IsRecursive As Boolean = False, _
                                                Optional ByVal WithBrilavikFolder As Boolean = False) As FilesMap
    Friend MustOverride Function ReadFile(FilePath As String) As List(Of String)
    Friend MustOverride Function WriteFile(FilePath As String, Content As String) As OESuccess
    Friend MustOverride Function GetFileDateTime(ByVal path As String) As Date
    Friend MustOverride Function GetFileLenght(ByVal path As String) As Long
    Friend MustOverride Function LockConfig(ByVal TypeConfig As StructureType) As OESuccess
    Friend MustOverride Function UnLockConfig(ByVal TypeConfig As StructureType) As OESuccess
    Friend MustOverride Function IsLockConfig(ByVal TypeConfig As StructureType) As Lock.LockContent
    Friend MustOverride Function GetSiteMap() As FilesMap
    Friend MustOverride Function RefreshSiteMap() As FilesMap

#End Region


#Region " Enum "

    Public Enum ActionDirection
        ToDistantConnection
        FromWorkConnection
        IntoDistantConnection
    End Enum

#End Region

#Region " Private "

    Private _Activated As Boolean
    ''' <summary>
    ''' Type de connection (Lan,Ftp,ssh,...)
    ''' </summary>
    Private _TypeConnection As BrilavikConnectionType

    ''' <summary>
    ''' Status de la connection
    ''' </summary>
    Private _ConnectionUsage As ConnectionUsage

    ''' <summary>
    ''' Host parameters keyed by name, such as "PhpVersion", filled by FTPConnection.GetParam.
    ''' </summary>
    Private _ListParam As Dictionary(Of String, String)
#End Region

#Region " Binding "

    ''' <summary>
    ''' Never returns Nothing: a missing dictionary is created on read, so setting Nothing leaves an
    ''' empty one at the next read.
    ''' </summary>
    Friend Property ListParam() As Dictionary(Of String, String)
        Get
            If _ListParam Is Nothing Then _ListParam = New Dictionary(Of String, String)
            Return _ListParam
        End Get
        Set(ByVal Value As Dictionary(Of String, String))
            _ListParam = Value
        End Set
    End Property

    Friend Property TypeConnection() As BrilavikConnectionType
        Get
            Return _TypeConnection
        End Get
        Set(ByVal Value As BrilavikConnectionType)
            _TypeConnection = Value
        End Set
    End Property

    Friend Property ConnectionUsage() As ConnectionUsage
        Get
            Return _ConnectionUsage
        End Get
        Set(ByVal Value As ConnectionUsage)
            _ConnectionUsage = Value
        End Set
    End Property

    ''' <summary>
    ''' Derived classes decide when a connection counts as active. FTPConnection recomputes it
    ''' whenever one of its required settings changes.
    ''' </summary>
    Friend Property Activated() As Boolean
        Get
            Return _Activated
        End Get
        Set(ByVal Value As Boolean)
            _Activated = Value
        End Set
    End Property

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Constructeur par défaut
    ''' </summary>
    Public Sub New(ByVal ConnectionUsage As ConnectionUsage)
        ' Only the usage is set here. Activated starts False, and TypeConnection keeps its default
        ' until the derived constructor sets it.
        _ConnectionUsage = ConnectionUsage
    End Sub

#End Region

#Region " Dispose "

    ''' <summary>
    ''' Libère les éléments managés par cet objet.
    ''' </summary>
    Friend Overridable Sub Dispose() Implements IDisposable.Dispose
        ' Resets fields only; nothing unmanaged is held. Nothing assigned to the enum and Boolean
        ' fields gives their zero values. There is no finalizer, so this runs only when called.
        _TypeConnection = Nothing
        _ConnectionUsage = Nothing
        _ListParam = Nothing
        _Activated = Nothing
    End Sub

#End Region

#Region " Shared "

    Friend Overridable Function MoveElement(ByVal RelativePath As String, _
                                            ByVal AbsolutePath As String, _
                                            ByVal Direction As ActionDirection, _
                                            ByVal WithShowing As Boolean, _
                                            ByVal WithSynchro As Boolean, _
                                            ByVal WithCheck As Boolean, _
                                            ByVal WithRecusive As Boolean) As List(Of String)
        ' Wraps a single path pair in a one-item list and forwards to the list overload, so a
        ' derived class need only implement that one. FTPConnection overrides both and returns
        ' Nothing.
        Dim ListElement As New List(Of InfoFile)
        ListElement.Add(New InfoFile(RelativePath, AbsolutePath))
        Return MoveElement(ListElement, Direction, WithShowing, WithSynchro, WithCheck, WithRecusive)
    End Function

    ''' <summary>
    ''' Default for connection types that do not provide this lookup; returns Nothing.
    ''' </summary>
    Friend Overridable Function GetSetMapFileInfo(ByVal FilePath As String) As FilesMap
        Return Nothing
    End Function

#End Region

End Class

End Namespace
