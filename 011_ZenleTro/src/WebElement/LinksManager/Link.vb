Imports zenleTro.WebElement.DataType
Imports zenleTro.Tools

Namespace WebElement.LinksManager

    <Serializable>
    Friend NotInheritable Class Folder
        ''' <summary>
        ''' The initial value happens to be post-link while the new value is pre-link
        ''' </summary>
        ''' <remarks></remarks>
        Private _FolderPath As String
        ''' <summary>
        ''' Serial number (GUID) which cannot change
        ''' </summary>
        ''' <remarks></remarks>
        Private _Serial As String
        Private _LocalizableNames As zenleTro.WebElement.DataType.LocalizableString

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


        ''' <summary>
        ''' Localized names or foldername, used by MultiList if defined
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property LocalizableNames() As zenleTro.WebElement.DataType.LocalizableString
            Get
                Return _LocalizableNames
            End Get
            Set(ByVal value As zenleTro.WebElement.DataType.LocalizableString)
                _LocalizableNames = value
            End Set
        End Property
        Default Friend ReadOnly Property LocalizableName(culture As String) As String
            Get
                If _LocalizableNames Is Nothing OrElse _LocalizableNames.IsEmpty() Then
                    Return Nothing
                End If

                Return _LocalizableNames.GetTranslation(culture)
            End Get
        End Property


        ''' <summary>
        ''' New Folder
        ''' </summary>
        ''' <param name="folderPath">Path</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal folderPath As String)
            _FolderPath = folderPath
            NewSerial()
        End Sub


        ''' <summary>
        ''' Upadte Folder
        ''' </summary>
        ''' <param name="folderPath">New Path</param>
        ''' <param name="serial">Old Serial for reinstanciation</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal folderPath As String, ByVal serial As String)
            _FolderPath = folderPath
            _Serial = serial
        End Sub


        ''' <summary>
        ''' Get new serial
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub NewSerial()
            _Serial = Various.CreateGUID()
        End Sub
    End Class


    ''' <summary>
    ''' Class to decribe action made on file
    ''' </summary>
    ''' <remarks></remarks>
    Friend NotInheritable Class LinkAction
        Private _FilePath As String
        Private _TypeAction As EnuTypeAction
        Private _TypeFile As EnuTypeLink


        ''' <summary>
        ''' Declare a Link Action
        ''' </summary>
        ''' <param name="filePath">Path file</param>
        ''' <param name="typeAction">Type of Action for file</param>
        ''' <param name="typeFile">Type of this file</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal filePath As String, ByVal typeAction As EnuTypeAction, ByVal typeFile As EnuTypeLink)
            Me.FilePath = filePath
            Me.TypeAction = typeAction
            Me.TypeFile = typeFile
        End Sub


        ''' <summary>
        ''' Path of file
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property FilePath() As String
            Get
                Return _FilePath
            End Get
            Set(ByVal value As String)
                _FilePath = value
            End Set
        End Property


        ''' <summary>
        ''' Action Type for this file
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property TypeAction() As EnuTypeAction
            Get
                Return _TypeAction
            End Get
            Set(ByVal value As EnuTypeAction)
                _TypeAction = value
            End Set
        End Property


        ''' <summary>
        ''' Type File
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property TypeFile() As EnuTypeLink
            Get
                Return _TypeFile
            End Get
            Set(ByVal value As EnuTypeLink)
                _TypeFile = value
            End Set
        End Property


        ''' <summary>
        ''' Types of action for file
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EnuTypeAction
            Add
            Delete
            Update
            Canceled
            none = -1
        End Enum


        ''' <summary>
        ''' Types of file
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EnuTypeLink
            ' Files used by a web page
            FileRessource
            ' Files to download (tdat, lks)
            FileData
        End Enum
    End Class

End Namespace
