' Declares the base that every .htaccess command shares. Each subclass renders its directive text
' through Render and a short label through ToString. The shared members are an ID, a kind, a
' title, a Delete flag and an IsUpdate flag. Subclasses set IsUpdate when their data changes; the
' Delete flag is only stored here.
Imports zenleTro.Tools

Namespace WebElement.HtAccess

    ''' <summary>
    ''' Kind of .htaccess command; Security commands go to the .htaccess of their own folder,
    ''' the others to the one at the site root.
    ''' </summary>
    Friend Enum EnuType
        Security
        ErrorDocument
        FreeScript
        URLRewriting
        Redirect
    End Enum

    <Serializable>
    Public MustInherit Class HtCommand
        Implements IDisposable

        Friend MustOverride Function Render() As String

        Public MustOverride Overrides Function ToString() As String


        Private _ID As String
        ''' <summary>
        ''' Generated lazily from the first 8 characters of Various.CreateGUID on first read and
        ''' kept afterwards. Setting it to Nothing or "" makes the next read generate a new ID.
        ''' </summary>
        Friend Property ID() As String
            Get
                If String.IsNullOrEmpty(_ID) Then
                    _ID = Various.CreateGUID().Substring(0, 8)
                End If
                Return _ID
            End Get
            Set(ByVal value As String)
                _ID = value
            End Set
        End Property
        Private _Type As EnuType
        Friend Property Type() As EnuType
            Get
                Return _Type
            End Get
            Set(ByVal value As EnuType)
                _Type = value
            End Set
        End Property
        Private _Title As String
        Friend Property Title() As String
            Get
                Return _Title
            End Get
            Set(ByVal value As String)
                _Title = value
            End Set
        End Property
        Private _Delete As Boolean
        Friend Property Delete() As Boolean
            Get
                Return _Delete
            End Get
            Set(ByVal value As Boolean)
                _Delete = value
            End Set
        End Property


        Private _IsUpdate As Boolean
        Friend Property IsUpdate() As Boolean
            Get
                Return _IsUpdate
            End Get
            Set(ByVal value As Boolean)
                _IsUpdate = value
            End Set
        End Property


        ''' <summary>
        ''' Assigning Nothing to the enum and Boolean fields resets them to their defaults, Security
        ''' and False.
        ''' </summary>
        Friend Overridable Sub Dispose() Implements IDisposable.Dispose
            _Title = Nothing
            _Type = Nothing
            _Delete = Nothing
            _IsUpdate = Nothing
            _ID = Nothing
        End Sub


    End Class

End Namespace
