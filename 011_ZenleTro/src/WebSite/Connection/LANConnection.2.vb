' Implements the LAN variant of BrilavikConnection as a set of overrides that each return a fixed
' value, with no file or network access. The constructor only records the connection type. The
' ConnectionPath property stores a path that none of the shown methods reads. Reference-typed
' results come back as Nothing, except for ReadFile's empty list, so callers must test for Nothing
' before using them. Value-typed results come back as their defaults, so Test and MoveConfigFile
' report False and the size and date queries report zero values.
Imports System.IO
Imports ZenleTro.Tools
Imports System.Collections.Generic
Imports ZenleTro.WebSite.SiteMap
Imports ZenleTro.WebSite.Config
Imports ZenleTro.WebConnection.DistantFiles

Namespace WebSite.Connection

''' <summary>
''' LAN connection type. Every operation returns a fixed value and touches no files.
''' </summary>
<Serializable()> _
Friend NotInheritable Class LANConnection
    Inherits BrilavikConnection

#Region " Private "

    ''' <summary>
    ''' NonSerialized: the path is not carried through serialization and has to be set again on a
    ''' deserialized instance.
    ''' </summary>
    <NonSerialized()> Private _ConnectionPath As String = "C:\Users\jdupont\Documents\Projet ZenleTro\"

#End Region

#Region " Binding "

    ''' <summary>
    ''' This is plain storage for _ConnectionPath with no validation. No method in this class reads
    ''' it, so setting it changes none of the other results.
    ''' </summary>
    Friend Property ConnectionPath() As String
        Get
            Return _ConnectionPath
        End Get
        Set(ByVal Value As String)
            _ConnectionPath = Value
        End Set
    End Property

#End Region

#Region " Constructor "

    Public Sub New(ByVal ConnectionUsage As ConnectionUsage)
        ' The usage goes to the base class unchanged, and this class keeps no copy of it.
        MyBase.New(ConnectionUsage)
        ' Only the type is set; Activated stays False.
        TypeConnection = BrilavikConnectionType.Lan
    End Sub

#End Region

#Region " Dispose "

    Friend Overrides Sub Dispose()
        ' This class has nothing of its own to release, so disposal is left entirely to the base
        ' class.
        MyBase.Dispose()
    End Sub

#End Region

#Region " Methods "

    ' <summary>
    ' Test de la connection
    ' </summary>
    Friend Overrides Function Test() As Boolean
        ' Nothing as a Boolean is False.
        Return Nothing
    End Function

#End Region

#Region " Shared "

    ''' <summary>
    ''' True for any argument, including Nothing and objects of other types, so all LANConnection
    ''' instances compare equal.
    ''' </summary>
    Public Overrides Function Equals(ByVal conn As Object) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' FilePath and ExactName are ignored, so every path gets the same answer.
    ''' </summary>
    Friend Overrides Function FileNameExist(ByVal FilePath As String, Optional ByVal ExactName As Boolean = False) As OESuccess
        ' Nothing here is the zero value of OESuccess, which need not be the OESuccess.No that
        ' FTPConnection returns.
        Return Nothing
    End Function

    ''' <summary>
    ''' This returns Nothing rather than an empty array, so a For Each over the result throws unless
    ''' the caller checks first. FiltreExtension has no effect.
    ''' </summary>
    Friend Overrides Function GetListAssociateFile(ByVal DatPath As String, _
                                                   Optional ByVal FiltreExtension As String = "") As String()
        Return Nothing
    End Function

    Friend Overrides Function IsAssociatFile(ByVal Path As String) As OESuccess
        Return Nothing
    End Function

    ''' <summary>
    ''' No copy is made, and neither path argument is examined.
    ''' </summary>
    Friend Overrides Function Duplicate(ByVal sourcePath As String, _
                                        ByVal DestinationPath As String) As OESuccess
        Return Nothing
    End Function

    ''' <summary>
    ''' No element is created at ElementPath, and no InfoFile describes it.
    ''' </summary>
    Friend Overrides Function Create(ByVal ElementPath As String) As InfoFile
        Return Nothing
    End Function

    Friend Overrides Function Delete(ByVal elementPath As String) As OESuccess
        Return Nothing
    End Function

    ''' <summary>
    ''' No element is renamed, and the caller gets no InfoFile for the new path.
    ''' </summary>
    Friend Overrides Function Rename(ByVal OldElementPath As String, _
                                     ByVal NewElementPath As String) As InfoFile
        Return Nothing
    End Function

    Friend Overrides Function Exist(ByVal ElementPath As String) As OESuccess
        Return Nothing
    End Function

    ''' <summary>
    ''' The ByRef outputs are never assigned, so UpdateDate, both lengths and both counts keep
    ''' whatever values the caller passed in.
    ''' </summary>
    Friend Overrides Function GetPropertiesInfos(ByVal ElementPath As String, _
                                                 ByRef UpdateDate As Date, _
                                                 ByRef TotalLenght As Long, _
                                                 ByRef LightLenght As Long, _
                                                 ByRef PageCount As Short, _
                                                 ByRef FolderCount As Short) As List(Of String)
        Return Nothing
    End Function

    ''' <summary>
    ''' No element in ElementList is moved, and none of the With flags is consulted. The returned
    ''' list is Nothing, not empty.
    ''' </summary>
    Friend Overrides Function MoveElement(ByVal ElementList As List(Of InfoFile), _
                                          ByVal Direction As ActionDirection, _
                                          ByVal WithShowing As Boolean, _
                                          ByVal WithSynchro As Boolean, _
                                          ByVal WithCheck As Boolean, _
                                          ByVal WithRecusive As Boolean) As List(Of String)
        Return Nothing
    End Function

    ''' <summary>
    ''' This reports False for every config type, root and direction.
    ''' </summary>
    Friend Overrides Function MoveConfigFile(ByVal TypeConfig As StructureType, _
                                             ByVal LocalRoot As String, _
                                             ByVal Direction As ActionDirection) As Boolean
        Return Nothing
    End Function

    ''' <summary>
    ''' listElementToGet is ByRef but never reassigned, so the caller's list reference is unchanged.
    ''' LocConnection is not used.
    ''' </summary>
    Friend Overrides Function SynchroServerToLocal(ByRef listElementToGet As List(Of InfoFile), _
                                                   ByVal FolderPath As String, _
                                                   ByVal LocConnection As LocalConnection, _
                                                   ByVal WithRecusive As Boolean) As List(Of String)
        Return Nothing
    End Function

    Friend Overrides Function GetListFolder(ByVal FolderPath As String) As String()
        Return Nothing
    End Function

    Friend Overrides Function GetListFile(ByVal FolderPath As String, Optional ByVal searchPattern As String = "") As String()
        Return Nothing
    End Function

    ''' <summary>
    ''' No FilesMap is built, so a caller walking the result must handle Nothing. The recursion and
    ''' pattern options are ignored.
    ''' </summary>
    Friend Overrides Function GetListElement(ByVal FolderParentPath As String, Optional ByVal SearchPattern As String = "", Optional ByVal IsRecursive As Boolean = False, Optional ByVal WithBrilavikFolder As Boolean = False) As FilesMap
        Return Nothing
    End Function

    Friend Overrides Function ReadFile(ByVal FilePath As String) As List(Of String)
        ' Returns an empty list rather than Nothing, so callers can iterate the result.
        Dim Result As New List(Of String)
        Return Result
    End Function

    ''' <summary>
    ''' Content is discarded, and nothing is written to FilePath.
    ''' </summary>
    Friend Overrides Function WriteFile(ByVal FilePath As String, ByVal Content As String) As OESuccess
        Return Nothing
    End Function

    Friend Overrides Function GetFileDateTime(ByVal path As String) As Date
        ' This literal is 1/1/0001 midnight, the Date default.
        Return #12:00:00 AM#
    End Function

    Friend Overrides Function GetFileLenght(ByVal path As String) As Long
        ' Nothing as a Long is 0.
        Return Nothing
    End Function

    ''' <summary>
    ''' Locking records nothing, so IsLockConfig below cannot reflect a lock taken here.
    ''' </summary>
    Friend Overrides Function LockConfig(ByVal TypeConfig As StructureType) As OESuccess
        Return Nothing
    End Function

    Friend Overrides Function UnLockConfig(ByVal TypeConfig As StructureType) As OESuccess
        Return Nothing
    End Function

    Friend Overrides Function IsLockConfig(ByVal TypeConfig As StructureType) As Lock.LockContent
        Return Nothing
    End Function

    ''' <summary>
    ''' There is no site map for this connection type, so both GetSiteMap and RefreshSiteMap return
    ''' Nothing.
    ''' </summary>
    Friend Overrides Function GetSiteMap() As FilesMap
        Return Nothing
    End Function

    Friend Overrides Function RefreshSiteMap() As FilesMap
        Return Nothing
    End Function

#End Region

    ''' <summary>
    ''' Like the other map queries, this returns Nothing for any FilePath.
    ''' </summary>
    Friend Overrides Function GetSetMapFileInfo(ByVal FilePath As String) As FilesMap
        Return Nothing
    End Function

End Class

End Namespace
