' Keeps an element's user-facing texts (caption, description, group, author, help and author
' links, about text) as LocalizableString values. Each LocalizableString property is created on
' first read, so it never returns Nothing. Each Current* property reads the value for the current
' UI culture's two-letter language code. The Current* setters differ: Caption, Description and
' Group are rebuilt from the text; HelpUrl, AuthorUrl and About are rebuilt and then set with no
' language; Author is updated in place for the current language.
Namespace WebElement.Elements

    <Serializable()>
    Public Class ElementUserInfos

        Private _Caption As DataType.LocalizableString
        Private _Description As DataType.LocalizableString
        Private _Group As DataType.LocalizableString
        Private _Author As DataType.LocalizableString
        Private _HelpUrl As DataType.LocalizableString
        Private _AuthorUrl As DataType.LocalizableString
        Private _About As DataType.LocalizableString

        Public Property Caption() As DataType.LocalizableString
            Get
                If _Caption Is Nothing Then
                    _Caption = New DataType.LocalizableString
                End If
                Return _Caption
            End Get
            Set(value As DataType.LocalizableString)
                _Caption = value
            End Set
        End Property
        Public Property CurrentCaption As String
            Get
                ' The two-letter code comes from the thread's UI culture, so for fr-CA this asks
                ' Caption for "fr".
                Return Caption.GetValue(System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName)
            End Get
            Set
                ' Replaces the whole caption and drops any values stored for other languages.
                ' Reading Author on the next line creates it if needed; when it is empty, a fixed
                ' author name is stored with no language given.
                Caption = New DataType.LocalizableString(Value)
                If Author.IsEmpty Then
                    Author.SetValue("Acme Software", Nothing)

                End If
            End Set
        End Property

        Public Property Description() As DataType.LocalizableString
            Get
                If _Description Is Nothing Then
                    _Description = New DataType.LocalizableString
                End If
                Return _Description
            End Get
            Set(value As DataType.LocalizableString)
                _Description = value
            End Set
        End Property
        Public Property CurrentDescription As String
            Get
                Return Description.GetValue(System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName)
            End Get
            Set
                Description = New DataType.LocalizableString(Value)
            End Set
        End Property

        Public Property Group() As DataType.LocalizableString
            Get
                If _Group Is Nothing Then
                    ' Unlike the other texts, the group starts with the text "NBGroupOther" rather
                    ' than empty.
                    _Group = New DataType.LocalizableString("NBGroupOther")
                End If
                Return _Group
            End Get
            Set(value As DataType.LocalizableString)
                _Group = value
            End Set
        End Property

        Public Property CurrentGroup As String
            Get
                Return Group.GetValue(System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName)
            End Get
            Set
                Group = New DataType.LocalizableString(Value)
            End Set
        End Property

        Public Property Author As DataType.LocalizableString
            Get
                If _Author Is Nothing Then
                    _Author = New DataType.LocalizableString
                End If
                Return _Author
            End Get
            Set(value As DataType.LocalizableString)
                _Author = value
            End Set
        End Property

        Public Property CurrentAuthor As String

            Get
                Return Author.GetValue(System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName)
            End Get
            Set
                ' Updates the existing Author for the current language only, so values kept for
                ' other languages survive, unlike the other Current* setters.
                Author.SetValue(Value, System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName)
            End Set
        End Property

        Public Property HelpUrl As DataType.LocalizableString
            Get
                If _HelpUrl Is Nothing Then
                    _HelpUrl = New DataType.LocalizableString
                End If
                Return _HelpUrl
            End Get
            Set(value As DataType.LocalizableString)
                _HelpUrl = value
            End Set
        End Property
        Public Property CurrentHelpUrl As String
            Get
                Return HelpUrl.GetValue(System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName)
            End Get
            Set
                ' A fresh LocalizableString is built first, so any per-language values set earlier
                ' are discarded before the single value is stored with no language. AuthorUrl and
                ' About follow the same steps.
                HelpUrl = New DataType.LocalizableString()
                HelpUrl.SetValue(Value, Nothing)
            End Set
        End Property

        Public Property AuthorUrl As DataType.LocalizableString
            Get
                If _AuthorUrl Is Nothing Then
                    _AuthorUrl = New DataType.LocalizableString
                End If
                Return _AuthorUrl
            End Get
            Set(value As DataType.LocalizableString)
                _AuthorUrl = value
            End Set
        End Property
        Public Property CurrentAuthorUrl As String
            Get
                Return AuthorUrl.GetValue(System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName)
            End Get
            Set
                AuthorUrl = New DataType.LocalizableString()
                AuthorUrl.SetValue(Value, Nothing)
            End Set
        End Property

        Public Property About As DataType.LocalizableString
            Get
                If _About Is Nothing Then
                    _About = New DataType.LocalizableString
                End If
                Return _About
            End Get
            Set(value As DataType.LocalizableString)
                _About = value
            End Set
        End Property
        Public Property CurrentAbout As String
            Get
                Return About.GetValue(System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName)
            End Get
            Set
                About = New DataType.LocalizableString()
                About.SetValue(Value, Nothing)
            End Set
        End Property

        Public Overrides Function ToString() As String
            ' Returns fixed text instead of the type name wherever this object is shown through
            ' ToString.
            Return "(UserInfos)"

        End Function

    End Class

End Namespace
