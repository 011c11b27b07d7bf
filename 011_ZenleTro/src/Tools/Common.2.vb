Imports DevExpress.XtraEditors
Imports System.Web

Namespace Tools
    ''' <summary>
    ''' Fonctionalités liés a la conception pour l'Element Web
    ''' </summary>
    Friend NotInheritable Class Common

        Public Const ADMIN As String = "ADMIN"  'Role d'admnistrateur


        Public Const Templates As String = "Templates" 'Repertoire des modeles de projet

        Public Const Garbage As String = "Garbage" 'Repertoire des ressources jetées

        Public Const AssociatVarPage As String = "(var)" 'GabMod prend actuellement ce code pour reconnaitre qu'il traite une page en générant la donnée conditionnel formater.

        ''' <summary>
        ''' The value includes the leading dot, so it is appended straight to a name: "site" &amp;
        ''' SystemConfigExtention gives "site.ope".
        ''' </summary>
        Public Const SystemConfigExtention As String = ".ope"

#Region "Cache"

        ''' <summary>Dernière structure de page chargée</summary>
        Public Shared LastLinksMap As WebElement.LinksManager.LinksMap
        ''' <summary>Configuration de lecture des pages web</summary>
        Public Shared GlobalConfiguration As WebSite.Config.GlobalConfig
        ''' <summary>Syncronisation des traites de Suppresion de ressources à la voler</summary>
        Public Shared AsyncDeleteRessourceAuto As List(Of String)
        ''' <summary>
        ''' Like the list above, this starts as Nothing until something assigns it.
        ''' </summary>
        Public Shared AsyncDeleteREssourceFolderAuto As List(Of String)
#End Region

        ''' <summary>Controle si le programe doit ouvrir un projet à son lancement</summary>
        ''' <remarks>Utiliser avec un raccourci</remarks>
        Public Shared AutoOpenProject As String

#Region "Application Conf Override"
        Public Shared ApplicationConfig As AppConfig.ApplicationConfig
#End Region

#Region "Upload"

        Public Const Upload_SaveFolderName As String = "Backup"
        Public Shared Upload_CurrentType As Enu.TypeUpload
        Friend Shared Upload_TempDirectoryPath As String
        Public Shared Upload_CleanDistantFolder As Boolean

#End Region

        Public Shared OpenRecentProjet As AppConfig.RecentProjectConn
        Public Shared SaveAllPage As Modules.ModMsgBoxRich.MsgBoxRichCheckResult

        Public Shared ToolsBoxDragData As String

        Public Shared CustomDictionary As DevExpress.XtraSpellChecker.SpellCheckerCustomDictionary
        Public Shared ApplicationSkins As List(Of WebElement.StylesManager.StylesSkinModel)

        Public Shared PageInfoEditorTexts As Dictionary(Of String, String)

        Public Shared WebDataSkinsCache As Dictionary(Of Integer, SydaLin.DataSkin)
        ''' <summary>
        ''' This field and WebSkinsRefsCountCache are created with the class. WebDataSkinsCache,
        ''' WebSkinsRefsCache and WebSkinsTagsCache start as Nothing and must be assigned before
        ''' use.
        ''' </summary>
        Public Shared ProxySydaLinSkins As New SydaLin.Skins
        Public Shared WebSkinsRefsCache As Dictionary(Of String, List(Of SydaLin.SkinRef))
        Public Shared WebSkinsRefsCountCache As New Dictionary(Of String, Integer)
        Public Shared WebSkinsTagsCache As Dictionary(Of Integer, SydaLin.DataTag)
        Public Shared WebSkinsMaxResultCache As Integer


        ''' <summary>
        ''' Builds a new dictionary on every call, so changing one result never affects another.
        ''' Each text is HTML-encoded, e.g. "a &lt; b" becomes "a &amp;lt; b", so it can go into
        ''' page markup as plain text. Texts are read in the culture set on WebElement.Culture, or
        ''' the current UI culture when none is set.
        ''' </summary>
        Friend Shared Function GetPageInfoEditorTexts() As Dictionary(Of String, String)
            Dim _Texts As New Dictionary(Of String, String)
            'PageInfoEditor '
            _Texts.Add("ExecutionOnlyOnline", HttpUtility.HtmlEncode(My.Resources.Text.WebElement._0021))
            ' Keys must stay unique, because Dictionary.Add throws ArgumentException on a repeated
            ' key.
            _Texts.Add("NoResponse", HttpUtility.HtmlEncode(My.Resources.Text.WebElement._0022))
            _Texts.Add("NoPHP", HttpUtility.HtmlEncode(My.Resources.Text.WebElement._0023))
            _Texts.Add("NoMailFunction", HttpUtility.HtmlEncode(My.Resources.Text.WebElement._0024))
            _Texts.Add("NoMailSend", HttpUtility.HtmlEncode(My.Resources.Text.WebElement._0025))
            _Texts.Add("FormNotConfigure", HttpUtility.HtmlEncode(My.Resources.Text.WebElement._0026))
            _Texts.Add("NoUploadRight", HttpUtility.HtmlEncode(My.Resources.Text.WebElement._0027))
            _Texts.Add("ErrorSize", HttpUtility.HtmlEncode(My.Resources.Text.WebElement._0028))
            _Texts.Add("ErrorExtension", HttpUtility.HtmlEncode(My.Resources.Text.WebElement._0029))
            Return _Texts
        End Function

        Public Shared DefaultFileName As String() = {"default", "index"}

        Friend Shared ModeProd As Boolean = False

        Public Shared ActiveChromium As Boolean

        Public Shared MemoryElements As New WebElement.Common.MemoryElements

    End Class

End Namespace
