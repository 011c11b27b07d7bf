' Holds the application's process-wide state as shared fields on one class: runtime flags,
' configuration objects, upload settings, web service caches and UI helpers that other code reads
' and writes directly. The class also has a lazily created skins service proxy and a builder for
' HTML-encoded editor messages. A second class caches objects keyed by file path, each stored with
' its last update time and file type. Fields start at their declared defaults and keep their
' values until something reassigns them.
Imports zenleTro.AppConfig
Imports zenleTro.Tools.Various
Imports Microsoft.Win32
Imports zenleTro.WebElement.LinksManager

Namespace Tools

	Friend NotInheritable Class Common

		'RUNTIME
		Friend Shared IsRuntime As Boolean
		''' <summary>
		''' IsBeta is a compile-time constant, so any branch on it is fixed when the program is
		''' built and cannot change at runtime.
		''' </summary>
		Friend Const IsBeta As Boolean = False
		Friend Shared UILock As Boolean

		'COMMON
		Friend Shared ModeProd As Boolean = False
		Friend Shared MainThreadId As Integer
		Friend Const ADMIN = "ADMIN"
		Friend Const Templates = "Templates"
		Friend Const Garbage = "Garbage"
		Friend Const AssociatVarPage = "(var)"
		Friend Const SystemConfigExtention = ".ope"

		'DEV
		Friend Shared WebUserToken As String

		Friend Shared DefaultFileName As String() = {"default", "index"}
		Friend Const ImageMaxSize As Integer = 1280
		Friend Shared WebAppDomain As New Uri("https://app.sitebuilder.example")
		Friend Shared ChromeAsFocus As Boolean

		'LINKS
		Friend Shared LastLinksMap As LinksMap

		'CONFIGURATION
		Friend Shared GlobalConfiguration As WebSite.Config.GlobalConfig
		Friend Shared ExpertSiteConfig As WebSite.Config.SiteConfig.SiteConfigExpert
		Friend Shared AsyncDeleteRessourceAuto As List(Of String)
		Friend Shared AsyncDeleteRessourceFolderAuto As List(Of String)
		Friend Shared AutoOpenProject As String
		Friend Shared ApplicationConfig As AppConfig.ApplicationConfig
		Friend Shared HookWinMessage As HookWinMessage

		'WINDOWS
		Friend Shared WinRegion As Globalization.RegionInfo

		'BDD
		Friend Shared SystemConfigConn As New WebSite.Config.SystemConfigConn

		'UPLOAD
		Friend Const Bd_data As String = "Data"
		Friend Const Upload_SaveFolderName As String = "Backup"
		Friend Shared Upload_CurrentType As Enu.TypeUpload
		Friend Shared Upload_CleanDistantFolder As Boolean
		Friend Shared Upload_TempDirectoryPath As String
		' Set by FrmUpload: the upload also keeps a copy of the project files online (Backup folder).
		Friend Shared Upload_Save As Boolean
		Friend Shared Upload_TempDirectoryBackupPath As String

		'RECENT
		Friend Shared OpenRecentProjet As RecentProjectConn

		'PROJECT
		Friend Shared CurrentSkinsImages As New List(Of SkinsImages)

		'TOOLS BOX
		Friend Shared ToolsBoxDragData As String

		'PAGE INFO
		' Editor
		Friend Shared SaveAllPage As Modules.ModMsgBoxRich.MsgBoxRichCheckResult
		Friend Shared CustomDictionary As DevExpress.XtraSpellChecker.SpellCheckerCustomDictionary
		Friend Shared PageInfoEditorTexts As Dictionary(Of String, String)

		'WEBSERVICE
		Friend Shared WebDataSkinsCache As Dictionary(Of Integer, WebServiceSkins.DataSkin)
		Friend Shared WebSkinsRefsCache As Dictionary(Of String, List(Of WebServiceSkins.SkinRef))
		Friend Shared WebSkinsRefsCountCache As New Dictionary(Of String, Integer)
		Friend Shared WebSkinsTagsCache As Dictionary(Of Integer, WebServiceSkins.DataTag)
		Friend Shared WebSkinsMaxResultCache As Integer

		Private Shared _ProxySydaLinSkins As WebServiceSkins.Skins
		''' <summary>
		''' The getter creates the proxy on first read and then reuses it, so it never returns
		''' Nothing; assigning Nothing through the setter makes the next read build a fresh proxy.
		''' </summary>
		Friend Shared Property ProxySydaLinSkins As WebServiceSkins.Skins
			Get
				If _ProxySydaLinSkins Is Nothing Then
					_ProxySydaLinSkins = New WebServiceSkins.Skins
				End If
				Return _ProxySydaLinSkins
			End Get
			Set(value As WebServiceSkins.Skins)
				_ProxySydaLinSkins = value
			End Set
		End Property

		'PIPETTES
		Friend Shared CurPipette As Cursor

		'MISC
		Friend Shared AutoUpdateElementsGeneric As String
		Friend Shared DecimalSeparator As String = "."
		Friend Shared NewVersionAvailable As Boolean
		''' <summary>
		''' Declared nullable so that Nothing can mean no port has been set, which is different from
		''' port 0.
		''' </summary>
		Friend Shared WebServerPort As Integer? = Nothing
		Friend Shared MemoryElements As New WebElement.Common.MemoryElements
		Friend Shared ElementsInfoCache As New Dictionary(Of String, WebElement.Elements.ElementInfo)
		''' <summary>
		''' A 1x1 bitmap under the key "_empty", created once and shared by every use of this field.
		''' </summary>
		Friend Shared EmptyItemImage As New DevExpress.Utils.ImageInfo("_empty", New Bitmap(1, 1))

		''' <summary>
		''' Builds a new dictionary on each call, mapping fixed message keys to localized WebElement
		''' resource texts. Each text is HTML-encoded so that characters such as &lt; or &amp; show
		''' literally when inserted into page markup. PageInfoEditorTexts can hold the result.
		''' </summary>
		Friend Shared Function GetPageInfoEditorTexts() As Dictionary(Of String, String)
			Return New Dictionary(Of String, String) From {{"ExecutionOnlyOnline", Web.HttpUtility.HtmlEncode(My.Resources.Text.WebElement._0021)}, _
																 {"NoResponse", Web.HttpUtility.HtmlEncode(My.Resources.Text.WebElement._0022)}, _
																 {"NoPHP", Web.HttpUtility.HtmlEncode(My.Resources.Text.WebElement._0023)}, _
																 {"NoMailFunction", Web.HttpUtility.HtmlEncode(My.Resources.Text.WebElement._0024)}, _
																 {"NoMailSend", Web.HttpUtility.HtmlEncode(My.Resources.Text.WebElement._0025)}, _
																 {"FormNotConfigure", Web.HttpUtility.HtmlEncode(My.Resources.Text.WebElement._0026)}, _
																 {"NoUploadRight", Web.HttpUtility.HtmlEncode(My.Resources.Text.WebElement._0027)}, _
																 {"ErrorSize", Web.HttpUtility.HtmlEncode(My.Resources.Text.WebElement._0028)}, _
																 {"ErrorExtension", Web.HttpUtility.HtmlEncode(My.Resources.Text.WebElement._0029)}}
		End Function


	End Class

	Friend NotInheritable Class SerializationCache

		''' <summary>
		''' Uses the dictionary's default ordinal comparer, so paths that differ only in letter case
		''' or slash style are stored as separate entries.
		''' </summary>
		Private Shared _DictionaryCache As New Dictionary(Of String, CacheItem)

		Friend Class CacheItem
			Public Sub New(ByVal obj As Object, ByVal lastUpdate As DateTime, ByVal typeFile As Serialization.EnuFileType)
				_Obj = obj
				_LastUpdate = lastUpdate
				_TypeFile = typeFile
			End Sub
			Friend Property Obj As Object
			Friend Property LastUpdate As DateTime
			Friend Property TypeFile As Serialization.EnuFileType
		End Class

		''' <summary>
		''' Returns Nothing when the path has no entry, so callers must check the result before
		''' reading Obj.
		''' </summary>
		Friend Shared Function Find(ByVal filePath As String) As CacheItem
			Dim i As CacheItem = Nothing
			_DictionaryCache.TryGetValue(filePath, i)
			Return i
		End Function

		''' <summary>
		''' An existing entry is changed in place, so CacheItem references already returned by Find
		''' see the new object. TypeFile is overwritten only when typeFile is passed; a new entry
		''' created without it stores -1.
		''' </summary>
		Friend Shared Sub Update(ByVal filePath As String, ByVal obj As Object, ByVal lastUpdate As DateTime, Optional typeFile As Serialization.EnuFileType = -1)
			Dim i As CacheItem = Nothing

			If _DictionaryCache.TryGetValue(filePath, i) Then
				i.Obj = obj
				i.LastUpdate = lastUpdate
				If typeFile <> -1 Then i.TypeFile = typeFile
			Else
				_DictionaryCache.Add(filePath, New CacheItem(obj, lastUpdate, typeFile))
			End If
		End Sub

		''' <summary>
		''' Returns True only if an entry existed; unlike Clear, this does not dispose the cached
		''' object.
		''' </summary>
		Friend Shared Function Remove(ByVal filePath As String) As Boolean
			Return _DictionaryCache.Remove(filePath)
		End Function

		''' <summary>
		''' Disposes every cached object that implements IDisposable and then empties the
		''' dictionary, so objects handed out earlier may be unusable after this call.
		''' </summary>
		Friend Shared Sub Clear()
			For Each kvp In _DictionaryCache.Values
				If kvp IsNot Nothing Then
					Dim objDisp As IDisposable = TryCast(kvp.Obj, IDisposable)
					If objDisp IsNot Nothing Then objDisp.Dispose()
				End If
			Next
			_DictionaryCache.Clear()
		End Sub

	End Class

End Namespace
