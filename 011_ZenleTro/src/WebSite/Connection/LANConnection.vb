' Concrete BrilavikConnection of the Lan type. The constructor passes the usage to the base and
' sets TypeConnection to Lan, and ConnectionPath holds a folder path that is not serialized. Each
' file, folder, lock and sitemap override returns Nothing, which Visual Basic converts to the
' default of the declared return type. ReadFile instead returns a new empty list.
Imports zenleTro.WebSite.SiteMap
Imports zenleTro.WebSite.Config.Lock
Imports zenleTro.WebSite.UIAction

Namespace WebSite.Connection
    <Serializable>
    Friend NotInheritable Class LANConnection : Inherits BrilavikConnection

        ''' <summary>
        ''' NonSerialized keeps the path out of serialized copies, and field initializers do not run
        ''' on deserialization, so a deserialized instance reads Nothing here until the path is set.
        ''' </summary>
        <NonSerialized()>
        Private _ConnectionPath As String = "C:\Users\jdoe\Documents\Projet zenleTro\"
        Friend Property ConnectionPath As String
            Get
                Return _ConnectionPath
            End Get
            Set(value As String)
                _ConnectionPath = value
            End Set
        End Property


        ''' <summary>
        ''' The base constructor stores the usage. The type is then fixed to Lan so callers can tell
        ''' this connection apart from other BrilavikConnection kinds.
        ''' </summary>
        Public Sub New(ByVal connectionUsage As Config.ConnectionUsage)
            MyBase.New(connectionUsage)
            TypeConnection = Config.BrilavikConnectionType.Lan
        End Sub


        ''' <summary>
        ''' Adds nothing to the base reset, so ConnectionPath keeps its value after Dispose.
        ''' </summary>
        Friend Overrides Sub Dispose()
            MyBase.Dispose()

        End Sub

        ''' <summary>
        ''' Nothing converted to Boolean gives False.
        ''' </summary>
        Friend Overrides Function Test() As Boolean
            Return Nothing
        End Function

        Public Overrides Function Equals(ByVal conn As Object) As Boolean
            Return True
        End Function

        '========================================================================================================
        'Gestion des fichiers
        '========================================================================================================


#Region "FILE"

        Friend Overrides Function FileNameExist(ByVal filePath As String, Optional ByVal exactName As Boolean = False) As OESuccess
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns Nothing for any data file path and filter.
        ''' </summary>
        Friend Overrides Function GetListAssociateFile(ByVal datPath As String, Optional ByVal filtreExtension As String = "") As String()
            Return Nothing

        End Function

        Friend Overrides Function IsAssociatFile(ByVal path As String) As OESuccess
            Return Nothing

        End Function

        'Action general sur les objets (FILE, FOLDER)
        Friend Overrides Function Duplicate(ByVal sourcePath As String, ByVal destinationPath As String) As OESuccess
            Return Nothing
        End Function

        Friend Overrides Function Create(ByVal elementPath As String) As InfoFile
            Return Nothing
        End Function


        ''' <summary>
        ''' Returns the default OESuccess value without touching any path.
        ''' </summary>
        Friend Overrides Function Delete(ByVal elementPath As String) As OESuccess
            Return Nothing
        End Function

        Friend Overrides Function Rename(ByVal oldElementPath As String, ByVal newElementPath As String) As InfoFile
            Return Nothing
        End Function

        Friend Overrides Function Exist(ByVal elementPath As String) As OESuccess
            Return Nothing
        End Function


        'Information
        Friend Overrides Function GetPropertiesInfos(ByVal elementPath As String, ByRef updateDate As Date, ByRef totalLenght As Long, ByRef lightLenght As Long, ByRef pageCount As Short, ByRef folderCount As Short) As List(Of String)
            Return Nothing
        End Function

#End Region
        '========================================================================================================
        'Gestion des dossiers
        '========================================================================================================

#Region "FOLDER"


        'MOVE (WorkingConnection --> ClientConnection)
        Friend Overrides Function MoveElement(ByVal elementList As List(Of InfoFile), ByVal direction As ActionDirection, ByVal withShowing As Boolean, ByVal withSynchro As Boolean, ByVal withCheck As Boolean, ByVal withRecusive As Boolean) As List(Of String)
            Return Nothing
        End Function


        ''' <summary>
        ''' Nothing converted to Boolean gives False.
        ''' </summary>
        Friend Overrides Function MoveConfigFile(ByVal typeConfig As Tools.Enu.StructureType, ByVal localRoot As String, ByVal direction As ActionDirection) As Boolean
            Return Nothing
        End Function

        'SYNCHRO (ClientConnection)
        Friend Overrides Function SynchroServerToLocal(ByRef listElementToGet As List(Of InfoFile), ByVal folderPath As String, ByVal locConnection As LocalConnection, ByVal withRecusive As Boolean) As List(Of String)
            Return Nothing
        End Function


        Friend Overrides Function GetListFolder(ByVal folderPath As String) As String()
            Return Nothing
        End Function



        'Renvoi la liste des dossiers/fichiers du folder
        '--> searchPattern : selection du format d'element à renvoyer (selon System.IO), par defaut tous (Example : "*.ez"), 
        Friend Overrides Function GetListFile(ByVal folderPath As String, Optional ByVal searchPattern As String = "") As String()
            Return Nothing
        End Function


        ''' <summary>
        ''' Returns Nothing, which CleanRessources reports as a user error before it returns -1.
        ''' </summary>
        Friend Overrides Function GetListElement(ByVal folderParentPath As String, Optional ByVal searchPattern As String = "", Optional ByVal isRecursive As Boolean = False, Optional ByVal withBrilavikFolder As Boolean = False) As FilesMap
            Return Nothing
        End Function


        ''' <summary>
        ''' Returns a new empty list instead of Nothing, so callers can iterate the result directly.
        ''' </summary>
        Friend Overrides Function ReadFile(ByVal filePath As String) As List(Of String)
            Return New List(Of String)
        End Function


        Friend Overrides Function WriteFile(ByVal filePath As String, ByVal content As String) As OESuccess
            Return Nothing
        End Function

        ''' <summary>
        ''' Nothing converted to Date gives Date.MinValue.
        ''' </summary>
        Friend Overrides Function GetFileDateTime(ByVal path As String) As Date
            Return Nothing
        End Function

        ''' <summary>
        ''' Nothing converted to Long gives 0.
        ''' </summary>
        Friend Overrides Function GetFileLenght(ByVal path As String) As Long
            Return Nothing
        End Function


#End Region
        '========================================================================================================
        'Gestion des derverouillages
        '========================================================================================================

#Region "DEVERR"

        Friend Overrides Function LockConfig(ByVal typeConfig As Tools.Enu.StructureType) As OESuccess
            Return Nothing
        End Function

        Friend Overrides Function UnLockConfig(ByVal typeConfig As Tools.Enu.StructureType) As OESuccess
            Return Nothing
        End Function


        Friend Overrides Function IsLockConfig(ByVal typeConfig As Tools.Enu.StructureType) As LockContent
            Return Nothing
        End Function

#End Region
        '========================================================================================================
        'Gestion des sitemap
        '========================================================================================================

#Region "SITEMAP"

        ''' <summary>
        ''' Both GetSiteMap and RefreshSiteMap return Nothing, so no sitemap tree is built.
        ''' </summary>
        Friend Overrides Function GetSiteMap() As FilesMap
            Return Nothing
        End Function


        Friend Overrides Function RefreshSiteMap() As FilesMap
            Return Nothing
        End Function


        ''' <summary>
        ''' Gives the same Nothing result as the base implementation.
        ''' </summary>
        Friend Overrides Function GetSetMapFileInfo(ByVal filePath As String) As FilesMap
            Return Nothing
        End Function

#End Region
    End Class
End Namespace
