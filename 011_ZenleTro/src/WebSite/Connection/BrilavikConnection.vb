' Defines the abstract storage connection the site code works through. File and folder operations,
' FilesMap listings, moves between connections, configuration locks and sitemap retrieval are all
' MustOverride, so each concrete connection supplies them. The base keeps only shared state: the
' connection kind, its usage, an activation flag and a parameter dictionary created on first read.
' The single-path MoveElement wraps its arguments into a one-element list and forwards to the list
' overload, so a derived type implements moving once.
Imports zenleTro.WebSite.SiteMap
Imports zenleTro.WebSite.Config.Lock
Imports zenleTro.WebSite.UIAction

Namespace WebSite.Connection
    <Serializable>
    Friend MustInherit Class BrilavikConnection : Implements IDisposable

#Region "DECLARATIONS"

        ''' <summary>
        ''' Direction argument taken by both MoveElement overloads and MoveConfigFile; each
        ''' implementation decides what the values do.
        ''' </summary>
        Public Enum ActionDirection
            ToDistantConnection
            FromWorkConnection
            IntoDistantConnection
        End Enum

        Private _Activated As Boolean
        Private _TypeConnection As Config.BrilavikConnectionType
        Private _ConnectionUsage As Config.ConnectionUsage
        ''' <summary>
        ''' Kept Nothing until ListParam is first read, and set back to Nothing by Dispose.
        ''' </summary>
        Private _ListParam As Dictionary(Of String, String)

#End Region

        '========================================================================================================
        'Gestion des fichiers
        '========================================================================================================

#Region "FILE"

        'Test
        Friend MustOverride Function Test() As Boolean

        Friend MustOverride Function FileNameExist(ByVal filePath As String, Optional ByVal exactName As Boolean = False) As OESuccess
        ''' <summary>
        ''' Cleaning substitutes each returned entry for the data file's name and extension inside
        ''' its path, so entries are used as bare file names, not full paths.
        ''' </summary>
        Friend MustOverride Function GetListAssociateFile(ByVal datPath As String, Optional ByVal filtreExtension As String = "") As String()
        ''' <summary>
        ''' Cleaning treats a result of OESuccess.Yes as meaning the file belongs to a data file,
        ''' and skips it during reference cleaning.
        ''' </summary>
        Friend MustOverride Function IsAssociatFile(ByVal path As String) As OESuccess

        'Action general sur les objets (FILE, FOLDER)
        Friend MustOverride Function Duplicate(ByVal sourcePath As String, ByVal destinationPath As String) As OESuccess
        ''' <summary>
        ''' Returns an InfoFile describing the created element, the same type Rename returns for the
        ''' renamed one.
        ''' </summary>
        Friend MustOverride Function Create(ByVal elementPath As String) As InfoFile
        'Supprime le folder ou file
        Friend MustOverride Function Delete(ByVal elementPath As String) As OESuccess
        Friend MustOverride Function Rename(ByVal oldElementPath As String, ByVal newElementPath As String) As InfoFile
        Friend MustOverride Function Exist(ByVal elementPath As String) As OESuccess


        'Information
        Friend MustOverride Function GetPropertiesInfos(ByVal elementPath As String, ByRef updateDate As Date, ByRef totalLenght As Long, ByRef lightLenght As Long, ByRef pageCount As Short, ByRef folderCount As Short) As List(Of String)

#End Region

        '========================================================================================================
        'Gestion des dossiers
        '========================================================================================================

#Region "FOLDER"

        'MOVE (WorkingConnection --> ClientConnection)
        Friend MustOverride Function MoveElement(ByVal elementList As List(Of InfoFile), ByVal direction As ActionDirection, ByVal withShowing As Boolean, ByVal withSynchro As Boolean, ByVal withCheck As Boolean, ByVal withRecusive As Boolean) As List(Of String)
        Friend MustOverride Function MoveConfigFile(ByVal typeConfig As Tools.Enu.StructureType, ByVal localRoot As String, ByVal direction As ActionDirection) As Boolean
        ''' <summary>
        ''' Wraps the relativePath and absolutePath pair in a one-element list and passes every flag
        ''' unchanged to the list overload. That InfoFile constructor derives IsDirectory from
        ''' relativePath.
        ''' </summary>
        Friend Overridable Function MoveElement(ByVal relativePath As String, ByVal absolutePath As String, ByVal direction As ActionDirection, ByVal withShowing As Boolean, ByVal withSynchro As Boolean, ByVal withCheck As Boolean, ByVal withRecusive As Boolean) As List(Of String)
            Dim eList As New List(Of InfoFile)
            eList.Add(New InfoFile(relativePath, absolutePath))
            Return MoveElement(eList, direction, withShowing, withSynchro, withCheck, withRecusive)
        End Function

        'SYNCHRO (ClientConnection)
        Friend MustOverride Function SynchroServerToLocal(ByRef listElementToGet As List(Of InfoFile), ByVal folderPath As String, ByVal locConnection As LocalConnection, ByVal withRecusive As Boolean) As List(Of String)
        Friend MustOverride Function GetListFolder(ByVal folderPath As String) As String()
        Friend MustOverride Function GetListFile(ByVal folderPath As String, Optional ByVal searchPattern As String = "") As String()
        ''' <summary>
        ''' Cleaning requests a recursive listing with withBrilavikFolder True and treats a Nothing
        ''' result as a failure.
        ''' </summary>
        Friend MustOverride Function GetListElement(ByVal folderParentPath As String, Optional ByVal searchPattern As String = "", Optional ByVal isRecursive As Boolean = False, Optional ByVal withBrilavikFolder As Boolean = False) As FilesMap
        Friend MustOverride Function ReadFile(ByVal filePath As String) As List(Of String)
        Friend MustOverride Function WriteFile(ByVal filePath As String, ByVal content As String) As OESuccess
        Friend MustOverride Function GetFileDateTime(ByVal path As String) As Date

        Friend MustOverride Function GetFileLenght(ByVal path As String) As Long

#End Region

        '========================================================================================================
        'Gestion des derverouillages
        '========================================================================================================

#Region "DEVERR"

        'Verrouillage
        Friend MustOverride Function LockConfig(ByVal typeConfig As Tools.Enu.StructureType) As OESuccess
        Friend MustOverride Function UnLockConfig(ByVal typeConfig As Tools.Enu.StructureType) As OESuccess
        Friend MustOverride Function IsLockConfig(ByVal typeConfig As Tools.Enu.StructureType) As LockContent

#End Region

        '========================================================================================================
        'Gestion des sitemap
        '========================================================================================================

#Region "SITEMAP"

        'Auto sitemap
        Friend MustOverride Function GetSiteMap() As FilesMap
        Friend MustOverride Function RefreshSiteMap() As FilesMap

        ''' <summary>
        ''' Returns Nothing for any path unless a derived type overrides it.
        ''' </summary>
        Friend Overridable Function GetSetMapFileInfo(ByVal filePath As String) As FilesMap
            Return Nothing
        End Function

#End Region

        '========================================================================================================
        'Gestion générale
        '========================================================================================================

#Region "GENERAL"

        ''' <summary>
        ''' Resets usage to Work and type to None whatever was set at construction. Because
        ''' _ListParam is dropped, a later ListParam read builds a fresh empty dictionary instead of
        ''' failing.
        ''' </summary>
        Friend Overridable Sub Dispose() Implements IDisposable.Dispose
            _TypeConnection = Config.BrilavikConnectionType.None
            _ConnectionUsage = Config.ConnectionUsage.Work

            _ListParam = Nothing

            _Activated = False
        End Sub

        ''' <summary>
        ''' Sets only the usage; TypeConnection keeps its default until a derived constructor
        ''' assigns it, as LANConnection does.
        ''' </summary>
        Public Sub New(ByVal connectionUsage As Config.ConnectionUsage)
            _ConnectionUsage = connectionUsage
        End Sub

        ''' <summary>
        ''' Returns String.Empty for a missing key instead of throwing, so a missing key looks the
        ''' same as one stored with an empty value. Reading through ListParam creates the dictionary
        ''' if needed.
        ''' </summary>
        Friend Function GetListParam(ByVal key As String) As String
            If ListParam.ContainsKey(key) = False Then
                Return String.Empty
            End If
            Return ListParam.Item(key)
        End Function

        ''' <summary>
        ''' The getter creates the dictionary on first read, so it never returns Nothing. The setter
        ''' may store Nothing, and the next read then replaces it with an empty dictionary.
        ''' </summary>
        Friend Property ListParam() As Dictionary(Of String, String)
            Get
                If _ListParam Is Nothing Then
                    _ListParam = New Dictionary(Of String, String)
                End If
                Return _ListParam
            End Get
            Set(value As Dictionary(Of String, String))
                _ListParam = value
            End Set
        End Property


        Friend Property TypeConnection As Config.BrilavikConnectionType
            Get
                Return _TypeConnection
            End Get
            Set(value As Config.BrilavikConnectionType)
                _TypeConnection = value
            End Set
        End Property

        Friend Property ConnectionUsage As Config.ConnectionUsage
            Get
                Return _ConnectionUsage
            End Get
            Set(value As Config.ConnectionUsage)
                _ConnectionUsage = value
            End Set
        End Property

        ''' <summary>
        ''' The base class only stores this flag and clears it in Dispose; nothing here reads it.
        ''' </summary>
        Friend Property Activated As Boolean
            Get
                Return _Activated
            End Get
            Set(value As Boolean)
                _Activated = value
            End Set
        End Property

#End Region

    End Class

End Namespace
