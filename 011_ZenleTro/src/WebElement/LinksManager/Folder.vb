' Pairs a folder path with a serial string taken from CreateGUID. The one-argument constructor and
' NewSerial generate a fresh serial, while the two-argument constructor restores a known one
' without generating. Changing FolderPath never changes the serial.
Imports ZenleTro.Tools

Namespace WebElement.LinksManager

    <Serializable()> Friend NotInheritable Class Folder

        Private _FolderPath As String

        Private _Serial As String

        Friend Property FolderPath() As String
            Get
                Return _FolderPath
            End Get
            Set(ByVal value As String)
                _FolderPath = value
            End Set
        End Property

        Friend ReadOnly Property Serial() As String
            Get
                Return _Serial
            End Get
        End Property

        Public Sub New(ByVal FolderPath As String)
            _FolderPath = FolderPath
            NewSerial()
        End Sub

        ''' <summary>
        ''' The serial is kept exactly as given, including Nothing.
        ''' </summary>
        Public Sub New(ByVal FolderPath As String, ByVal Serial As String)
            _FolderPath = FolderPath
            _Serial = Serial
        End Sub

        Public Sub NewSerial()
            _Serial = Various.CreateGUID
        End Sub

    End Class

End Namespace
