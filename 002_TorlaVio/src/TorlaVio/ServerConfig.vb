Namespace TorlaVio

    Class ServerConfig
        Friend Shared Port As Integer = 0
        Friend Shared RootDir As String = Nothing
        Friend Shared TempDir As String = Nothing
        Friend Shared ReadOnly Property URL As String
            Get
                Return "http://localhost:" & Port
            End Get
        End Property
        Friend Shared WebSer As New WebServ
        Friend Shared Skin As String = "Sharp"
        Friend Shared Culture As String = "en"
        Friend Shared Console As FrmConsole
    End Class

End Namespace
