Namespace DataItems

    ''' <summary>The analyser's settings of the project (zenleTro.PririRio.Config, under Common\GL).</summary>
    <Serializable()> _
    Friend Class DIProjConfig
        Inherits DataItemBase

        Public Const cID As String = "ProjConfig"

        <NonSerialized()> Private _Config As zenleTro.PririRio.Config

        Public Overrides Function UniqueID() As String
            Return cID
        End Function

        Friend Overrides Function IsPageSpecific() As Boolean
            Return False
        End Function

        Friend ReadOnly Property Config As zenleTro.PririRio.Config
            Get
                Return _Config
            End Get
        End Property

        ''' <summary>Reads the settings; False when they can't be read.</summary>
        Friend Function Process() As Boolean
            Dim proj As OEProject = Manager.LinkedModuleManager.GetOEProject()
            If proj Is Nothing Then Return False
            _Config = proj.OpenConfig()
            Return _Config IsNot Nothing
        End Function

    End Class

End Namespace
