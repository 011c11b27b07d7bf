Namespace WebElement.StylesManager

    ''' <summary>
    ''' Classe hérité de l'interface SkinInterface
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable>
    Public Class StylesSkinModel
        Inherits StylesSkinBase

        ''' <summary>
        ''' Application module, unchanged
        ''' Site module, change only in site
        ''' Any module, change by all module selected
        ''' </summary>
        Public Enum MType As Short
            ''' <summary>
            ''' _ModelType is a serialized field, so existing members must keep their numbers.
            ''' </summary>
            Application = 0
            Site = 1
            None = 2
            ''' <summary>
            ''' The default styles model stored in a generic element's DLL (ElementGeneric.GStylesModel).
            ''' </summary>
            Model = 3
        End Enum

        ''' <summary>
        ''' Skin Name
        ''' </summary>
        ''' <remarks></remarks>
        Private _Name As String

        ''' <summary>
        ''' Nom complet
        ''' </summary>
        ''' <remarks></remarks>
        Private _FullName As String

        ''' <summary>
        ''' Image de la préview HUGE
        ''' </summary>
        ''' <remarks></remarks>
        Private _SkinLargeImage As Bitmap

        ''' <summary>
        ''' Type de module
        ''' </summary>
        Private _ModelType As MType


        ''' <summary>
        ''' Version du style
        ''' </summary>
        ''' <remarks></remarks>
        Private _Version As Integer

        ''' <summary>
        ''' Description du skin
        ''' </summary>
        Private _Description As String

        ''' <summary>
        ''' Indique si ce style doit etre intégré dans le common
        ''' </summary>
        Private _SharedCommon As Boolean

        ''' <summary>
        ''' Image de la préview
        ''' </summary>
        ''' <remarks></remarks>
        <NonSerialized>
        Private _SkinSmallImage As Bitmap

        ''' <summary>
        ''' Chemin du fichier
        ''' </summary>
        ''' <remarks></remarks>
        <NonSerialized>
        Private _FilePath As String

        ''' <summary>
        ''' Cette objet n'est pas un véritable style, il est temporaire et ne doit pas etre sauvegardé
        ''' </summary>
        ''' <remarks></remarks>
        <NonSerialized>
        Private _IsTemporary As Boolean


        ''' <summary>
        ''' Instancie un model complet de style
        ''' </summary>
        ''' <param name="elementName"></param>
        ''' <param name="modelType"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal elementName As String, ByVal modelType As MType)
            ' The base constructor builds every default zone and stores the name before ModelType
            ' is set. An "All" name is rewritten only when ElementUniqueName is first read, not
            ' here.
            MyBase.New(elementName)
            Me.ModelType = modelType
        End Sub

        ''' <summary>
        ''' Nom unique du style
        ''' </summary>
        ''' <returns></returns>
        Public Property UniqueName As String
            Get
                Return Me._Name
            End Get
            Set(value As String)
                Me._Name = value
            End Set
        End Property

        ''' <summary>
        ''' Shared Common
        ''' </summary>
        ''' <returns></returns>
        Public Property SharedCommon As Boolean
            Get
                Return Me._SharedCommon
            End Get
            Set(ByVal value As Boolean)
                Me._SharedCommon = value
            End Set
        End Property

        ''' <summary>
        ''' Version du style
        ''' </summary>
        ''' <returns></returns>
        Public Property Version As Integer
            Get
                Return Me._Version
            End Get
            Set(ByVal value As Integer)
                Me._Version = value
            End Set
        End Property

        ''' <summary>
        ''' The backing field is not serialized, so this reads False after deserialization. The same
        ''' holds for FilePath, which reads Nothing, and for the cached small image.
        ''' </summary>
        Public Property IsTemporary As Boolean
            Get
                Return Me._IsTemporary
            End Get
            Set(ByVal value As Boolean)
                Me._IsTemporary = value
            End Set
        End Property


        ''' <summary>
        ''' Retourne le nom affichable
        ''' </summary>
        ''' <returns></returns>
        Public Property FullName As String
            Get
                ' A skin named "Default" always shows the localized resource text, whatever
                ' FullName was set to. The comparison is ordinal and case-sensitive.
                If String.Equals(Me._Name, "Default") Then
                    Return My.Resources.Text.Other._0052
                Else
                    Return Me._FullName
                End If
            End Get
            Set(ByVal value As String)
                Me._FullName = value
            End Set
        End Property

        ''' <summary>
        ''' Description du style
        ''' </summary>
        ''' <returns></returns>
        Public Property Description As String
            Get
                Return Me._Description
            End Get
            Set(ByVal value As String)
                Me._Description = value
            End Set
        End Property


        ''' <summary>
        ''' Petite image de la skin
        ''' </summary>
        ''' <returns></returns>
        Public ReadOnly Property SmallImage As Bitmap
            Get
                ' Built on first read from a clone of the large image, so the large bitmap itself
                ' is not resized. The result is fitted to 48 by 48 and cached. It is Nothing when
                ' there is no large image.
                If Me._SkinSmallImage Is Nothing And Not Me._SkinLargeImage Is Nothing Then
                    Dim BI = New OBitmap(Me._SkinLargeImage.Clone)
                    BI.ProportionalThumbnail(48, 48, False)
                    Me._SkinSmallImage = BI.Bitmap
                End If
                Return Me._SkinSmallImage
            End Get
        End Property

        ''' <summary>
        ''' Image du skin
        ''' </summary>
        ''' <returns></returns>
        Public Property LargeImage As Bitmap
            Get
                Return Me._SkinLargeImage
            End Get
            Set(ByVal value As Bitmap)
                ' The previous bitmap is disposed, so a bitmap read from this property earlier
                ' must not be used after a new value is set.
                If Me._SkinLargeImage IsNot Nothing Then
                    Me._SkinLargeImage.Dispose()
                End If
                If value IsNot Nothing Then
                    ' The stored bitmap is the result of Serialization.Clone, not the caller's
                    ' instance. Nothing simply clears the image.
                    value = Serialization.Clone(Of Bitmap)(value)
                End If
                Me._SkinLargeImage = value
            End Set
        End Property

        ''' <summary>
        ''' Nom du fichier
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property FilePath As String
            Get
                Return Me._FilePath
            End Get
            Set(ByVal value As String)
                Me._FilePath = value
            End Set
        End Property

        ''' <summary>
        ''' Retourne ou définit le type du skin. Application, module ou spécifique
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ModelType As MType
            Get
                Return Me._ModelType
            End Get
            Set(ByVal value As MType)
                Me._ModelType = value
            End Set
        End Property

        ''' <summary>
        ''' Stock sur le disque les objets qui le necessite
        ''' </summary>
        ''' <remarks></remarks>
        Friend Sub StoreFile()
            ' Every style of every zone is visited so that each background image link stores its
            ' file.
            For Each zone In Me.Zones
                Dim ls = zone.Value.GetAllStyles
                For Each s In ls
                    s.Background.ImageLink.StoreFile()
                Next
            Next
        End Sub

#Region "Output"

        Public Overloads Function ToCss(ByVal page As Page, Optional ByVal withStylesLinks As Boolean = True) As String
            ' A throwaway PageEdit element with empty strings wraps the page, so the element-based
            ' output of the base class is reused.
            Dim element = New Elements.ElementBase(Elements.ElementBase.EnuElementType.PageEdit, "", page, "", "")
            Return ToCss(element, withStylesLinks)
        End Function

        Public Overloads Sub ToMediaCss(ByVal page As Page, ByRef buffer As Dictionary(Of String, String))
            Dim element = New Elements.ElementBase(Elements.ElementBase.EnuElementType.PageEdit, "", page, "", "")
            ToMediaCss(element, buffer)
        End Sub

        ''' <summary>
        ''' Return all STYLES CSS
        ''' </summary>
        ''' <param name="page"></param>
        ''' <returns></returns>
        Friend Overloads Function ToCssStylesLinks(ByVal page As Page) As String
            Dim element = New Elements.ElementBase(Elements.ElementBase.EnuElementType.PageEdit, "", page, "", "")
            ' MyBase is explicit here. The other overloads reach the base version through the
            ' ElementBase argument type.
            Return MyBase.ToCssStylesLinks(element)
        End Function


        Public Overloads Function ToJsCss(ByVal page As Page, ByVal mediaKey As String) As List(Of StylesJsCssBlock)
            Dim element = New Elements.ElementBase(Elements.ElementBase.EnuElementType.PageEdit, "", page, "", "")
            Return ToJsCss(element, mediaKey)
        End Function

        ''' <summary>
        ''' Lists and combo boxes show the display name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.FullName
        End Function

#End Region


    End Class

End Namespace
