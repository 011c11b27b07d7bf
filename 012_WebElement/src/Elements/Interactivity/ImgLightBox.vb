' Holds the serializable settings of an image lightbox element: the page element it targets, the
' image shown when zoomed and its pixel size, a localizable title and overview, and a target link.
' Each object-valued getter creates its value on first read and keeps it, so a getter returns
' Nothing only if Nothing was assigned. The attributes on each property choose its property-grid
' editor, converter, category and localized caption. The two zoom size properties are hidden from
' the grid and change only when ZoomLink is assigned.
#Region "Imports"
Imports System.ComponentModel
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebElement.Editors
Imports zenleTro.WebElement.Editors.Converter
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.Common.Attributes
Imports WebElement.Ressource.localizable
Imports zenleTro.Tools

#End Region

Namespace Elements.Interactivity
	<Serializable()> _
	Public Class ImgLightBox

		Private _IDElement As SelectIDElement
		Private _ZoomLink As Link
		Private _Title As LocalizableString
		Private _Overview As LocalizableString
		Private _URL As Link

		''' <summary>
		''' The selection editor is configured with the "WEImage" type name and the allowed filter
		''' mode. The backing field is created empty on first read.
		''' </summary>
		<LocalizableCatAtt(LocalizableCatAtt.EnumWECategory.settings), _
		   ConfigSelectIDElement("WEImage", ConfigSelectIDElement.TypeFilterAuthorized.allowed, True), _
		   Editor(GetType(UITypeSelectIDElement), GetType(System.Drawing.Design.UITypeEditor)), _
		   TypeConverter(GetType(TConvElementID)), _
		   LocalizableNameAtt("_N128"), _
		   LocalizableDescAtt("_D128")> _
		Public Property IDElement As SelectIDElement
			Get
				If _IDElement Is Nothing Then
					_IDElement = New SelectIDElement
				End If
				Return _IDElement
			End Get
			Set(ByVal value As SelectIDElement)
				_IDElement = value
			End Set
		End Property

		<LocalizableDescAtt("_D129"), _
		 LocalizableNameAtt("_N129"), _
		 TypeConverter(GetType(TConvLinkFile)), _
		 Editor(GetType(UITypeLinkFile), GetType(System.Drawing.Design.UITypeEditor)), _
		 LocalizableCatAtt(LocalizableCatAtt.EnumWECategory.settings), _
		 ConfigBiblio(True, False, False, False, False), _
		 EditListOf.ShowColumn(EditListOf.ShowColumn.EnuRepositoryType.RepositoryItemPicture, 80, 80) > _
		   Property ZoomLink As Link
			Set(ByVal value As Link)
				' ImageSize is read before the link is stored, so the assigned value must not be
				' Nothing. Copying Height and Width here keeps ZoomHeight and ZoomWidth in step
				' with the stored image.
				ZoomHeight = value.ImageSize.Height
				ZoomWidth = value.ImageSize.Width
				_ZoomLink = value
			End Set
			Get
				' When no zoom image was assigned, a default link is built from the embedded
				' ImageDefault resource with the WEFiles/Image/ImageDefault.png path, then stored.
				' This path bypasses the setter, so ZoomWidth and ZoomHeight stay 0 until a link
				' is assigned.
				If _ZoomLink Is Nothing Then
					_ZoomLink = New Link
					_ZoomLink.CreateLinkByResX(Link.EnuLinkType.ElementImage, My.Resources.Resources.ImageDefault, "WEFiles/Image/ImageDefault.png")
				End If

				Return _ZoomLink
			End Get
		End Property
		<LocalizableCatAtt(LocalizableCatAtt.EnumWECategory.settings),
		 TypeConverterAttribute(GetType(TConvLocalizableString)),
		 LocalizableDescAtt("_D130"),
		 LocalizableNameAtt("_N130"),
		 EditListOf.ShowColumn()>
		Public Property Title As LocalizableString
			Get
				If _Title Is Nothing Then
					_Title = New LocalizableString
				End If
				Return _Title
			End Get
			Set(ByVal value As LocalizableString)
				_Title = value
			End Set
		End Property


		<TypeConverter(GetType(TConvLocalizableString)), _
		 LocalizableNameAtt("_N131"), _
		 LocalizableCatAtt(LocalizableCatAtt.EnumWECategory.settings), _
		 LocalizableDescAtt("_D131")> _
		   Public Property Overview As LocalizableString
			Get
				If _Overview Is Nothing Then
					_Overview = New LocalizableString
				End If
				Return _Overview
			End Get
			Set(ByVal value As LocalizableString)
				_Overview = value
			End Set
		End Property

		<TypeConverter(GetType(TConvLinkFile)), _
			 Editor(GetType(UITypeLinkPage), GetType(System.Drawing.Design.UITypeEditor)), _
			 LocalizableDescAtt("_D132"), _
		  LocalizableNameAtt("_N132"), _
		   LocalizableCatAtt(LocalizableCatAtt.EnumWECategory.settings)> _
		  Public Property URL As Link
			Get
				If _URL Is Nothing Then
					_URL = New Link
				End If
				Return _URL
			End Get
			Set(ByVal value As Link)
				_URL = value
			End Set
		End Property

		''' <summary>
		''' Set only through the ZoomLink setter and hidden from the property grid, so the size
		''' cannot be edited apart from the image.
		''' </summary>
		<Browsable(False)> _
		Public Property ZoomWidth As Integer
		<Browsable(False)> _
		Public Property ZoomHeight As Integer


	End Class


End Namespace
