' Defines the serializable data of an RSS feed. RssListArticle holds the items, and each
' RSSArticle is one item with a localizable title and description, a publication date, a link and
' an identifier. MetaRSS holds the channel-level title, description and link text. Every getter
' creates a missing value on first read and keeps it, so a property of a fresh object never
' returns Nothing. The attributes on RSSArticle place its properties in the Edition category and
' show the visible ones as columns in the list editor.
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
Public Class RssListArticle
		Private _List As List(Of RSSArticle)
		''' <summary>
		''' Hidden from the property grid and marked as holding a list of objects, so the articles
		''' are edited through the list editor. An empty list is created on first read.
		''' </summary>
		<Browsable(False), _
		EditListOf.ContainsListOfObject()> _
		Public Property List As List(Of RSSArticle)
			Get
				If _List Is Nothing Then
					_List = New List(Of RSSArticle)
				End If
				Return _List
			End Get
			Set(ByVal value As List(Of RSSArticle))
				_List = value
			End Set
		End Property
	End Class
	<Serializable()> _
Public Class RSSArticle
		Private _Title As LocalizableString
		Private _Pubdate As DateTime
		Private _Description As LocalizableString
		Private _Link As Link
		Private _Guid As String

		<TypeConverterAttribute(GetType(TConvLocalizableString)), _
		LocalizableNameAtt("_N202"), _
		LocalizableCatAtt(LocalizableCatAtt.EnumWECategory.Edition),
		EditListOf.ShowColumn(),
		LocalizableDescAtt("_D202")> _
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
		<LocalizableDescAtt("_D203"), _
		LocalizableNameAtt("_N203"),
		EditListOf.ShowColumn(),
		LocalizableCatAtt(LocalizableCatAtt.EnumWECategory.Edition)> _
		Public Property pubdate As DateTime
			Get
				' For a DateTime, Nothing means its default value, DateTime.MinValue. An unset
				' date is therefore replaced by the current local time on first read and then
				' kept. An explicit assignment of MinValue is likewise replaced on the next read.
				If _Pubdate = Nothing Then
					_Pubdate = Now
				End If
				Return _Pubdate
			End Get
			Set(ByVal value As DateTime)
				_Pubdate = value
			End Set
		End Property
		<TypeConverter(GetType(TConvLocalizableString)), _
		LocalizableNameAtt("_N204"),
		EditListOf.ShowColumn(),
		LocalizableCatAtt(LocalizableCatAtt.EnumWECategory.Edition),
		LocalizableDescAtt("_D204")> _
		Public Property description As LocalizableString
			Get
				If _Description Is Nothing Then
					_Description = New LocalizableString
				End If
				Return _Description
			End Get
			Set(ByVal value As LocalizableString)
				_Description = value
			End Set
		End Property
		<LocalizableNameAtt("_N205"), _
		EditListOf.ShowColumn(),
		LocalizableCatAtt(LocalizableCatAtt.EnumWECategory.Edition), _
		TypeConverter(GetType(TConvLinkFile)), _
		LocalizableDescAtt("_D205"), _
		Editor(GetType(UITypeLinkPage), GetType(System.Drawing.Design.UITypeEditor))> _
		Public Property link As Link
			Get
				If _Link Is Nothing Then
					_Link = New Link
				End If
				Return _Link
			End Get
			Set(ByVal value As Link)
				_Link = value
			End Set
		End Property
		<Browsable(False)> _
		Public Property guid As String
			Get
				' The identifier is generated once on first read and stored in the field, so later
				' reads return the same value and it is serialized with the item. It is hidden
				' from the grid so it is not edited by hand.
				If _Guid Is Nothing Then
					_Guid = zenleTro.Tools.Various.CreateGUID
				End If
				Return _Guid
			End Get
			Set(ByVal value As String)
				_Guid = value
			End Set
		End Property
	End Class

	<Serializable()> _
Public Class MetaRSS
		Private _title As LocalizableString
		Private _description As LocalizableString
		''' <summary>
		''' Unlike RSSArticle.link, the channel link is kept as localizable text rather than as a
		''' Link object.
		''' </summary>
		Private _link As LocalizableString

		Public Property Title As LocalizableString
			Get
				If _title Is Nothing Then
					_title = New LocalizableString
				End If
				Return _title
			End Get
			Set(ByVal value As LocalizableString)
				_title = value
			End Set
		End Property
		Public Property Description As LocalizableString
			Get
				If _description Is Nothing Then
					_description = New LocalizableString
				End If
				Return _description
			End Get
			Set(ByVal value As LocalizableString)
				_description = value
			End Set
		End Property
		Public Property Link As LocalizableString
			Get
				If _link Is Nothing Then
					_link = New LocalizableString
				End If
				Return _link
			End Get
			Set(ByVal value As LocalizableString)
				_link = value
			End Set
		End Property
	End Class
End Namespace
