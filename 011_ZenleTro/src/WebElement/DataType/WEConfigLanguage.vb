' Ties a page language, identified by its true language code, to its visibility and three links: a
' flag link, an image link and an automatic flag image. PageLanguage resolves the code against the
' active language list on every read, and ImageAuto depends on that lookup to build its default
' flag image. The link properties create a Link when none was set, so they never return Nothing.
Imports zenleTro.WebSite.Config

Namespace WebElement.DataType
    <Serializable()> Public Class WEConfigLanguage

        ''' <summary>
        ''' True language code
        ''' </summary>
        Private _TrueCode As String

        Public ReadOnly Property PageLanguage As Language
            Get
                ' Searches the active languages on every read and returns the first whose TrueCode
                ' equals this one exactly; with no match, or when TrueCode is Nothing, the result
                ' is Nothing.
                For Each lang In zenleTro.Tools.Various.GetListLanguage().ListOfActiveLanguage
                    If lang.TrueCode.Equals(Me.TrueCode) Then
                        Return lang
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' True language code 
        ''' </summary>
        Public Property TrueCode As String
            Get
                Return _TrueCode
            End Get
            Set(value As String)
                _TrueCode = value
            End Set
        End Property

        ''' <summary>
        ''' Create with the true language code
        ''' </summary>
        Sub New(ByVal trueCode As String)
            Me._TrueCode = trueCode
            ' This constructor makes the language visible by default; the other one takes
            ' visibility as an argument.
            Me._Visible = True
        End Sub

        ''' <summary>
        ''' Create with the true language code and links
        ''' </summary>
        Sub New(ByVal trueCode As String, visible As Boolean, FlagLink As zenleTro.WebElement.LinksManager.Link, ImageLink As zenleTro.WebElement.LinksManager.Link, Imageauto As zenleTro.WebElement.LinksManager.Link)
            Me._TrueCode = trueCode
            Me._Visible = visible
            ' Links passed as Nothing are stored as they are; the property getters replace them
            ' with new Link objects on first read.
            Me._FlagLink = FlagLink
            Me._Image = ImageLink
            Me._ImageAuto = Imageauto
        End Sub

        ''' <summary>
        ''' Visible on page
        ''' </summary>
        Private _Visible As Boolean

        ''' <summary>
        ''' Visible
        ''' </summary>
        Public Property Visible As Boolean
            Get
                Return _Visible
            End Get
            Set(value As Boolean)
                _Visible = value
            End Set
        End Property


        ''' <summary>
        ''' Get or set flag Link
        ''' </summary>
        Private _FlagLink As WebElement.LinksManager.Link

        ''' <summary>
        ''' Get or set flag Link
        ''' </summary>
        Public Property FlagLink As WebElement.LinksManager.Link
            Get
                If _FlagLink Is Nothing Then _FlagLink = New WebElement.LinksManager.Link()
                Return _FlagLink
            End Get
            Set(value As WebElement.LinksManager.Link)
                _FlagLink = value
            End Set
        End Property


        Private _Image As WebElement.LinksManager.Link

        ''' <summary>
        ''' Get or set image link
        ''' </summary>
        Public Property Image As WebElement.LinksManager.Link
            Get
                If _Image Is Nothing Then _Image = New WebElement.LinksManager.Link
                Return _Image
            End Get
            Set(value As WebElement.LinksManager.Link)
                _Image = value
            End Set
        End Property


        Private _ImageAuto As WebElement.LinksManager.Link

        ''' <summary>
        ''' Get or set automatic flag image link
        ''' </summary>
        Public Property ImageAuto As WebElement.LinksManager.Link
            Get
                If _ImageAuto Is Nothing Then
                    _ImageAuto = New LinksManager.Link
                    ' Built only on a read while no image is set: for a language whose Code is fr
                    ' the path is WEFiles/Image/Flag_fr.png. TrueCode must match an active
                    ' language by then, because PageLanguage is read twice here, each time
                    ' searching the list again, and its members are used directly.
                    Dim strPath = "WEFiles/Image/Flag_" & Me.PageLanguage.Code & ".png"
                    _ImageAuto.CreateAutoRessourceByBitmap(WebElement.LinksManager.Link.EnuLinkType.ElementImage, Me.PageLanguage.FlagImageSrc, strPath, "DEFAULT")
                End If
                Return _ImageAuto
            End Get
            Set(value As WebElement.LinksManager.Link)
                _ImageAuto = value
            End Set
        End Property

    End Class

End Namespace
