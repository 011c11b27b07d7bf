' Describes a serializable skin model: a named, versioned set of style zones with display text,
' preview images, a file path and a catalogue model type. The ToCss and ToJsCss overloads that
' take a Page wrap it in a PageEdit ElementBase and hand it to the overloads that take an element.
' StoreFile walks every zone and each of its style states to store the background image file. The
' fields marked NonSerialized are not kept when the object is serialized, so after loading they
' must be set again or rebuilt, as the small image is from the large one.
Imports ZenleTro.WebElement.Elements
Imports HtmlAgilityPack

Namespace WebElement.StylesManager

    <Serializable()> _
    Public Class StylesSkinModel
        Inherits StylesSkinBase

        ''' <summary>
        ''' ElementName goes to the base constructor, and the model type is set immediately so it is
        ''' never left unset.
        ''' </summary>
        Public Sub New(ByVal ElementName As String, ByVal ModelType As MType)
            MyBase.New(ElementName)
            Me.ModelType = ModelType
        End Sub

        Private _Name As String
        ''' <summary>
        ''' UniqueName reads and writes _Name, which the FullName getter also checks.
        ''' </summary>
        Public Property UniqueName() As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                _Name = value
            End Set
        End Property

        Private _Version As Integer
        Public Property Version() As Integer
            Get
                Return _Version
            End Get
            Set(ByVal value As Integer)
                _Version = value
            End Set
        End Property

        ''' <summary>
        ''' Not serialized, so a deserialized model always reads False here until it is set again.
        ''' </summary>
        <NonSerialized()> _
        Private _IsTemporary As Boolean
        Public Property IsTemporary() As Boolean
            Get
                Return _IsTemporary
            End Get
            Set(ByVal value As Boolean)
                _IsTemporary = value
            End Set
        End Property

        Private _FullName As String
        Public Property FullName() As String
            Get
                ' String.Equals compares ordinally and case-sensitively, so only a name of exactly
                ' "Default" returns the resource text. For that model, the value set through
                ' FullName is never returned.
                If String.Equals(_Name, "Default") Then
                    Return My.Resources.Text.Other._0052
                Else
                    Return _FullName
                End If
            End Get
            Set(ByVal value As String)
                _FullName = value
            End Set
        End Property

        Private _Description As String
        Public Property Description() As String
            Get
                Return _Description
            End Get
            Set(ByVal value As String)
                _Description = value
            End Set
        End Property

        'Image du Skin pour affichage
        <NonSerialized()> _
        Private _SkinSmallImage As Bitmap
        ''' <summary>
        ''' The NonSerialized attribute above applies only to _SkinSmallImage, so this large image
        ''' is serialized, and the thumbnail can be rebuilt from it after loading.
        ''' </summary>
        Private _SkinLargeImage As Bitmap
        Public ReadOnly Property SmallImage() As Bitmap
            Get
                ' The thumbnail is built on the first read and cached. It stays Nothing while no
                ' large image has been set.
                If _SkinSmallImage Is Nothing And Not _SkinLargeImage Is Nothing Then
                    ' A clone is passed so that the thumbnail is made from a copy and not from the
                    ' stored large image.
                    Dim Ob As New OBitmap(_SkinLargeImage.Clone)
                    Ob.ProportionalThumbnail(48, 48, False)
                    _SkinSmallImage = Ob.Bitmap()
                End If
                Return _SkinSmallImage
            End Get
        End Property
        Public Property LargeImage() As Bitmap
            Get
                Return _SkinLargeImage
            End Get
            Set(ByVal value As Bitmap)
                _SkinLargeImage = value
            End Set
        End Property

        ''' <summary>
        ''' Not serialized, so a deserialized model has Nothing here until the path is assigned
        ''' again.
        ''' </summary>
        <NonSerialized()>
        Private _FilePath As String
        Friend Property FilePath() As String
            Get
                Return _FilePath
            End Get
            Set(ByVal value As String)
                _FilePath = value
            End Set
        End Property

        'Type de modèle (utilisé par le Catalogue)
        Private _ModelType As MType
        Friend Property ModelType() As MType
            Get
                Return _ModelType
            End Get
            Set(ByVal value As MType)
                _ModelType = value
            End Set
        End Property

        ''' <summary>
        ''' Each zone's Styles dictionary is keyed by state, and every state's background image link
        ''' is stored in turn.
        ''' </summary>
        Friend Overloads Sub StoreFile()
            For Each CurrentEnum As KeyValuePair(Of String, StylesZone) In StylesZones
                For Each CurrentStyle As KeyValuePair(Of StylesZone.EnuStyleState, Styles) In CurrentEnum.Value.Styles
                    'Sauvegarde des fichiers du skin
                    CurrentStyle.Value.Background.ImageLink.StoreFile()
                Next
            Next
        End Sub

        'Représentation CSS pour une page
        Public Overloads Function ToCss(ByVal Page As Page) As String
            ' The page is wrapped in an editing-page element with empty strings for the other
            ' arguments, so the element-based overload produces the CSS.
            Dim Element As New ElementBase(ZenleTro.WebElement.Elements.ElementBase.EnuElementType.PageEdit, "", Page, "", "")
            Return ToCss(Element)
        End Function

        'Keys de résultat des éléments de la page
        Public Overloads Function ToJsCss(ByVal Page As Page) As List(Of StylesJsCssBlock)
            Dim Element As New ElementBase(ZenleTro.WebElement.Elements.ElementBase.EnuElementType.PageEdit, "", Page, "", "")
            Return ToJsCss(Element)
        End Function

        'Type de modèle (utilisé par le Catalogue)
        Public Enum MType As Short
            Application
            Site
            None
        End Enum

        Public Overrides Function ToString() As String
            ' Lists and combo boxes therefore show FullName, which is the resource text for the
            ' "Default" model.
            Return FullName
        End Function

    End Class

End Namespace
