' Records one file action: the file path, what happens to it (add, delete, update, canceled or
' none) and whether the file is a resource or a data file.
Namespace WebElement.LinksManager

    Friend NotInheritable Class LinkAction

#Region "Property"

        Private _FilePath As String
        Private _TypeAction As EnuTypeAction
        Private _TypeFile As EnuTypeLink

#End Region

#Region "New"

        ''' <summary>
        ''' There is no parameterless constructor, so every instance starts with a path and both
        ''' kinds set.
        ''' </summary>
        Sub New(ByVal FilePath As String, ByVal TypeAction As EnuTypeAction, ByVal TypeFile As EnuTypeLink)
            Me.FilePath = FilePath

            Me.TypeAction = TypeAction

            Me.TypeFile = TypeFile
        End Sub

#End Region

        Public Enum EnuTypeAction
            ''' <summary>
            ''' Only none has an explicit value; the members after it count up from 0, so Add is 0,
            ''' Delete 1, Update 2 and Canceled 3.
            ''' </summary>
            none = -1
            Add
            Delete
            Update
            Canceled
        End Enum

        Public Enum EnuTypeLink
            FileRessource
            FileData
        End Enum

#Region "Property"

        Friend Property FilePath() As String
            Get
                Return _FilePath
            End Get
            Set(ByVal value As String)
                _FilePath = value
            End Set
        End Property

        Friend Property TypeAction() As LinkAction.EnuTypeAction
            Get
                Return _TypeAction
            End Get
            Set(ByVal value As LinkAction.EnuTypeAction)
                _TypeAction = value
            End Set
        End Property

        Friend Property TypeFile() As EnuTypeLink
            Get
                Return _TypeFile
            End Get
            Set(ByVal value As EnuTypeLink)
                _TypeFile = value
            End Set
        End Property
#End Region

    End Class

End Namespace
