' Holds a fixed description of one image: a link to the resized image, a link to the original
' image, a link to a page, inner and outer height and width, and a localizable title. The
' constructor sets every value once, and read-only properties expose them afterwards, so an
' instance cannot change after it is built.
Imports zenleTro, zenleTro.WebElement
Imports zenleTro.WebElement.Common.Attributes

Namespace Elements.Media

    ''' <summary>
    ''' Serializable means every field is serialized with the object, so the Link and
    ''' LocalizableString types must also be serializable for serialization to succeed.
    ''' </summary>
    <Serializable()> Public Class ImagesInfos

        Private _ImageURL As zenleTro.WebElement.LinksManager.Link
        ''' <summary>
        ''' Returns the link passed to the constructor as imageResizeUrl.
        ''' </summary>
        <EditListOf.IsListOfObject()> Public ReadOnly Property ImgURL() As zenleTro.WebElement.LinksManager.Link
            Get
                Return _ImageURL
            End Get
        End Property

        Private _ImageOriginURL As zenleTro.WebElement.LinksManager.Link
        ''' <summary>
        ''' Unlike most properties here, this one and Title do not carry the IsListOfObject
        ''' attribute.
        ''' </summary>
        Public ReadOnly Property ImageOriginURL() As zenleTro.WebElement.LinksManager.Link
            Get
                Return _ImageOriginURL
            End Get
        End Property

        Private _PageLink As zenleTro.WebElement.LinksManager.Link
        <EditListOf.IsListOfObject()> Public ReadOnly Property PageLink() As zenleTro.WebElement.LinksManager.Link
            Get
                Return _PageLink
            End Get
        End Property

        Private _ImgHeight As Integer
        <EditListOf.IsListOfObject()> Public ReadOnly Property ImgHeight() As Integer
            Get
                Return _ImgHeight
            End Get
        End Property

        Private _ImgOuterHeight As Integer
        <EditListOf.IsListOfObject()> Public ReadOnly Property ImgOuterHeight() As Integer
            Get
                Return _ImgOuterHeight
            End Get
        End Property

        Private _ImgWidth As Integer
        <EditListOf.IsListOfObject()> Public ReadOnly Property ImgWidth() As Integer
            Get
                Return _ImgWidth
            End Get
        End Property

        Private _ImgOuterWidth As Integer
        <EditListOf.IsListOfObject()> Public ReadOnly Property ImgOuterWidth() As Integer
            Get
                Return _ImgOuterWidth
            End Get
        End Property


        Private _Title As zenleTro.WebElement.DataType.LocalizableString
        Public ReadOnly Property Title() As zenleTro.WebElement.DataType.LocalizableString
            Get
                Return _Title
            End Get
        End Property

        ''' <summary>
        ''' No value is checked, so Nothing links and zero or negative sizes are stored as given.
        ''' The four sizes are all Integer, so passing them out of order (height, outer height,
        ''' width, outer width) compiles but stores them in the wrong fields.
        ''' </summary>
        Public Sub New(ByVal imageResizeUrl As zenleTro.WebElement.LinksManager.Link, ByVal imageOrigineUrl As zenleTro.WebElement.LinksManager.Link, ByVal imgPageLink As zenleTro.WebElement.LinksManager.Link, ByVal Img_Height As Integer, ByVal Img_OuterHeight As Integer, ByVal Img_Width As Integer, ByVal Img_OuterWidth As Integer, ByVal imgTitle As zenleTro.WebElement.DataType.LocalizableString)
            _ImageURL = imageResizeUrl
            _ImageOriginURL = imageOrigineUrl
            _PageLink = imgPageLink
            _Title = imgTitle
            _ImgHeight = Img_Height
            _ImgOuterHeight = Img_OuterHeight
            _ImgWidth = Img_Width
            _ImgOuterWidth = Img_OuterWidth
        End Sub

    End Class

End Namespace
