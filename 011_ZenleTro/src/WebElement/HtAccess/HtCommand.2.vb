' Common base for the commands written into an access configuration file. Each command carries a
' kind, a display title, a deletion mark, a pending-change flag and a short identifier. Subclasses
' supply the rendered directive line and a readable text, and raise IsUpdate from their own
' setters. Dispose resets all of this shared state to defaults.
Namespace WebElement.HtAccess

    <Serializable()> Friend MustInherit Class HtCommand
        Implements IDisposable

        Private _Type As EnuType

        Private _Title As String

        Private _Delete As Boolean

        Private _IsUpdate As Boolean

        Private _ID As String

        ''' <summary>
        ''' Id number
        ''' </summary>  
        ''' <remarks></remarks>
        Friend Property ID() As String
            Get
                ' The ID is generated lazily on first read as the first eight characters of the
                ' CreateGUID value, then kept. Because Dispose clears the field, the next read
                ' after Dispose generates a new identifier.
                If String.IsNullOrEmpty(_ID) Then _ID = ZenleTro.Tools.Various.CreateGUID.Substring(0, 8)
                Return _ID
            End Get
            Set(ByVal value As String)
                _ID = value
            End Set
        End Property

        ''' <summary>
        ''' Type
        ''' </summary>  
        ''' <remarks></remarks>
        Friend Property Type() As EnuType
            Get
                Return _Type
            End Get
            Set(ByVal value As EnuType)
                _Type = value
            End Set
        End Property

        ''' <summary>
        ''' Titre
        ''' </summary>  
        ''' <remarks></remarks>
        Friend Property Title() As String
            Get
                Return _Title
            End Get
            Set(ByVal value As String)
                _Title = value
            End Set
        End Property

        ''' <summary>
        ''' Delete
        ''' </summary>  
        ''' <remarks></remarks>
        Friend Property Delete() As Boolean
            Get
                Return _Delete
            End Get
            Set(ByVal value As Boolean)
                _Delete = value
            End Set
        End Property

        ''' <summary>
        ''' IsUpdate
        ''' </summary>  
        ''' <remarks></remarks>
        Friend Property IsUpdate() As Boolean
            Get
                ' Subclass setters and constructors set this flag. Within this class, only Dispose
                ' sets it back to False.
                Return _IsUpdate
            End Get
            Set(ByVal value As Boolean)
                _IsUpdate = value
            End Set
        End Property

        ''' <summary>
        ''' Retourne le rendu
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend MustOverride Function Render() As String

        ''' <summary>
        ''' ToString
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public MustOverride Overrides Function ToString() As String

        '--------------------------------------------------------------------------------------------------
        ' Dispose
        '--------------------------------------------------------------------------------------------------
        Friend Overridable Sub Dispose() Implements IDisposable.Dispose

            _Title = Nothing
            ' ErrorDocument is the kind a reset command falls back to. Title and ID are dropped
            ' along with the flags.
            _Type = EnuType.ErrorDocument
            _Delete = False
            _IsUpdate = False
            _ID = Nothing

        End Sub

    End Class

End Namespace
