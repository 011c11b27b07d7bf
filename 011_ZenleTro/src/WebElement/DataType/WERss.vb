' Defines the data kept for an RSS feed: a list of articles, each article with date, title,
' description, link, GUID and a media enclosure. The three nested types own each other in a chain,
' list to articles to media, and each Dispose call passes down that chain. Apart from
' MediaRss.Type, the reference-typed properties are created on first read, so their getters do not
' return Nothing.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.WebElement.Common.Attributes.EditListOf

Namespace WebElement.DataType
    Public Class WERss

#Region "Rss Declaration"

        <Serializable()> Public Class RssListArticle
            Implements IDisposable
            Private _List As List(Of RSSArticle)
            <Browsable(False)>
            <ContainsListOfObject()>
            Public Property List As List(Of RSSArticle)
                Get
                    ' Created on first read so Dispose and callers can iterate the list without a
                    ' null check.
                    If _List Is Nothing Then _List = New List(Of RSSArticle)
                    Return _List
                End Get
                Set(value As List(Of RSSArticle))
                    _List = value
                End Set
            End Property

            Public Sub Dispose() Implements IDisposable.Dispose
                ' Each article is disposed before the list is emptied and released; reading List
                ' after this creates a new empty list.
                For Each item In List
                    item.Dispose()
                Next
                Me.List.Clear()
                Me.List = Nothing
            End Sub
        End Class

        <Serializable()> Public Class RSSArticle
            Implements IDisposable
            Implements Interfaces.IEditListOfRowReadOnly
            ''' <summary>
            ''' This field backs both IsExist and RowReadOnly, so marking an article as existing
            ''' also makes its row read-only through IEditListOfRowReadOnly, and the reverse.
            ''' </summary>
            Private _IsExist As Boolean
            <Browsable(False)>
            Public Property IsExist As Boolean
                Get
                    Return _IsExist
                End Get
                Set(value As Boolean)
                    _IsExist = value
                End Set
            End Property
            Private _Title As LocalizableString
            Private _Pubdate As Date
            ''' <summary>
            ''' Get Date
            ''' </summary>
            <ShowColumn(ShowColumn.EnuRepositoryType.RepositoryItemText, 90, 20)>
            Public Property Pubdate As Date
                Get
                    Return _Pubdate
                End Get
                Set(value As Date)
                    _Pubdate = value
                End Set
            End Property
            ''' <summary>
            ''' Entry title
            ''' </summary>
            <ShowColumn(ShowColumn.EnuRepositoryType.RepositoryItemMemo)>
            <TypeConverter(GetType(Editors.Converter.TConvLocalizableString))>
            Public Property Title As LocalizableString
                Get
                    If _Title Is Nothing Then _Title = New LocalizableString
                    Return _Title
                End Get
                Set(value As LocalizableString)
                    _Title = value
                End Set
            End Property

            Private _Description As LocalizableString
            ''' <summary>
            ''' Get or Set short description
            ''' </summary>
            <Common.Attributes.MemoEditor()>
            <TypeConverter(GetType(Editors.Converter.TConvLocalizableString))>
            Public Property Description As LocalizableString
                Get
                    If _Description Is Nothing Then _Description = New LocalizableString
                    Return _Description
                End Get
                Set(value As LocalizableString)
                    _Description = value
                End Set
            End Property

            Private _Link As WebElement.LinksManager.Link

            ''' <summary>
            ''' Get or set link
            ''' </summary>
            <Editor(GetType(Editors.UITypeLinkPage), GetType(UITypeEditor))>
            <TypeConverter(GetType(Editors.Converter.TConvLinkFile))>
            <ShowColumn(ShowColumn.EnuRepositoryType.RepositoryItemText, 150, 20)>
            Public Property Link As WebElement.LinksManager.Link
                Get
                    If _Link Is Nothing Then _Link = New LinksManager.Link
                    Return _Link
                End Get
                Set(value As WebElement.LinksManager.Link)
                    _Link = value
                End Set
            End Property

            Private _Guid As String
            <Browsable(False)>
            Public Property Guid As String
                Get
                    ' A GUID is created only when the field is Nothing, so an empty string set by
                    ' a caller is kept; after Dispose sets it to Nothing, the next read makes a
                    ' new one.
                    If _Guid Is Nothing Then _Guid = zenleTro.Tools.Various.CreateGUID()
                    Return _Guid
                End Get
                Set(value As String)
                    _Guid = value
                End Set
            End Property

            Private _Media As MediaRss
            <Browsable(False)>
            Public Property Media As MediaRss
                Get
                    If _Media Is Nothing Then _Media = New MediaRss
                    Return _Media
                End Get
                Set(value As MediaRss)
                    _Media = value
                End Set
            End Property


            <Browsable(False)>
            Public Property RowReadOnly As Boolean Implements Interfaces.IEditListOfRowReadOnly.RowReadOnly
                Get
                    Return _IsExist
                End Get
                Set(value As Boolean)
                    _IsExist = value
                End Set
            End Property

            Public Sub Dispose() Implements IDisposable.Dispose
                ' Each member is reached through its getter, which creates a missing object first,
                ' so Dispose always has an object to call; Title and Media are cleared afterwards
                ' while Description and Link are kept.
                Me.Title.Dispose()
                Me.Title = Nothing
                ' Assigning Nothing to a Date sets it to its default value, Date.MinValue.
                Me.Pubdate = Nothing
                Me.Description.Dispose()
                Me.Link.Dispose()
                Me.Guid = Nothing
                Me.Media.Dispose()
                Me.Media = Nothing
            End Sub
        End Class

        <Serializable()> Public Class MediaRss
            Implements IDisposable

            Private _Url As WebElement.LinksManager.Link
            Public Property Url As WebElement.LinksManager.Link
                Get
                    If _Url Is Nothing Then _Url = New LinksManager.Link
                    Return _Url
                End Get
                Set(value As WebElement.LinksManager.Link)
                    _Url = value
                End Set
            End Property

            ''' <summary>
            ''' Stored as a Short, so it holds values from -32768 to 32767.
            ''' </summary>
            Private _Lenght As Short
            Public Property Lenght As Short
                Get
                    Return _Lenght
                End Get
                Set(value As Short)
                    _Lenght = value
                End Set
            End Property

            Private _Type As String
            Public Property Type As String
                Get
                    Return _Type
                End Get
                Set(value As String)
                    _Type = value
                End Set
            End Property

            Public Sub Dispose() Implements IDisposable.Dispose
                Me.Url.Dispose()
                ' Nothing assigned to a Short sets it to 0; Url is disposed but kept, so a later
                ' read returns that same disposed Link.
                Me._Lenght = Nothing
                Me._Type = Nothing
            End Sub
        End Class

#End Region

    End Class

End Namespace
