' Reads and writes a Garbage object as a serialized file at the ConfigGarbage location under a
' local root path. Either constructor resolves that path once. Open deserializes the file, keeps
' the result and returns it. Save serializes whichever Garbage was last opened or assigned through
' the constructor or the write-only property.
Imports ZenleTro.Tools
Imports ZenleTro.Tools.Enu

Namespace WebSite.Config.Garbage
Friend NotInheritable Class GarbageConfigConn

#Region "CHAMP"

    Private _GarbageConfig As Garbage
    Private _LocalPathGarbageConfig As String

#End Region

#Region "PROPERTIES"

    Friend WriteOnly Property GarbageConfig() As Garbage
        Set(ByVal value As Garbage)
            _GarbageConfig = value
        End Set
    End Property

#End Region

#Region "CONSTRUCTEUR"

    Public Sub New(ByVal LocalRootPath As String)
        _LocalPathGarbageConfig = Path.GetStructurePath(Enu.StructureType.ConfigGarbage, LocalRootPath, "")
    End Sub

    Public Sub New(ByVal LocalRootPath As String, ByVal Garbage_Config As Garbage)
        _GarbageConfig = Garbage_Config
        _LocalPathGarbageConfig = Path.GetStructurePath(Enu.StructureType.ConfigGarbage, LocalRootPath, "")
    End Sub

#End Region

#Region "METHODES PUBLIC"

    Friend Function Open() As Garbage
        ' DirectCast throws if the file deserializes to a type other than Garbage, while a Nothing
        ' result passes through.
        _GarbageConfig = DirectCast(Serialization.DeserializeFile(_LocalPathGarbageConfig, Serialization.EnuFileType.ConfigGarbage), Garbage)
        Return _GarbageConfig
    End Function

    Friend Function Save() As Boolean
        Return Serialization.SerializeFile(_GarbageConfig, _LocalPathGarbageConfig)
    End Function
#End Region

End Class
End Namespace
