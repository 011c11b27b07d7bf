Imports System.ComponentModel

Namespace WebSite.Config
#Region "Config"

    ''' <summary>
    ''' Liste de configuration des traductions
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Friend NotInheritable Class ListTranslationConfig

        ''' <summary>
        ''' Liste des configurations des traductions
        ''' </summary>
        ''' <remarks></remarks>
        Private _List As List(Of TranslationConfig)

        ''' <summary>
        ''' Obtient ou définit la liste des configurations des traductions
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property List() As List(Of TranslationConfig)
            Get
                ' The list is created on first read, so an instance that was deserialized without
                ' a list, or whose list was set to Nothing, still returns an empty list and never
                ' Nothing.
                If _List Is Nothing Then _List = New List(Of TranslationConfig)
                Return _List
            End Get
            Set(ByVal value As List(Of TranslationConfig))
                ' Nothing is accepted here. The next read of the getter attaches a new empty list,
                ' and references to the old list no longer see changes made through this property.
                _List = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Informations de traduction
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Friend NotInheritable Class TranslationConfig

        ''' <summary>
        ''' Identifiant unique de traduction
        ''' </summary>
        ''' <remarks></remarks>
        Private _ID As String

        ''' <summary>
        ''' Chemin relatif de la traduction
        ''' </summary>
        ''' <remarks></remarks>
        Private _Path As String

        ''' <summary>
        ''' Action de Traduction
        ''' </summary>
        ''' <remarks></remarks>
        Private _Action As EnuTranslationAction

        ''' <summary>
        ''' Indique si c'est un site web ou un projet
        ''' </summary>
        ''' <remarks></remarks>
        Private _Project As Boolean

        ''' <summary>
        ''' Liste des pages à traduire
        ''' </summary>
        ''' <remarks></remarks>
        Private _ListPages As Dictionary(Of String, WebElement.LinksManager.LinksPage)

        ''' <summary>
        ''' Liste des fichiers à traduire
        ''' </summary>
        ''' <remarks></remarks>
        Private _ListFiles As Dictionary(Of String, String)

        ''' <summary>
        ''' Liste des dossiers à traduire 
        ''' </summary>
        ''' <remarks></remarks>
        Private _ListFolder As Dictionary(Of String, WebElement.DataType.LocalizableString)

        ''' <summary>
        ''' Indique si le supportde la traduction sera inclu dans le contenu à traduire
        ''' </summary>
        ''' <remarks></remarks>
        Private _WithTemplate As Boolean

        ''' <summary>
        ''' Mode de traduction
        ''' </summary>
        ''' <remarks></remarks>
        Private _Mode As EnuTranslationMode

        ''' <summary>
        ''' Langage source
        ''' </summary>
        ''' <remarks></remarks>
        Private _LanguageSource As Language

        ''' <summary>
        ''' Langage cible
        ''' </summary>
        ''' <remarks></remarks>
        Private _LanguageTarget As Language

        ''' <summary>
        ''' Type de source du contenu à traduire
        ''' </summary>
        ''' <remarks></remarks>
        Private _Source As String

        ''' <summary>
        ''' Type de réception du contenue à traduire
        ''' </summary>
        ''' <remarks></remarks>
        Private _Target As String

        ''' <summary>
        ''' Compétence du traducteur (Domaine)
        ''' </summary>
        ''' <remarks></remarks>
        Private _Competence As String

        ''' <summary>
        ''' Code translation pour le site web
        ''' </summary>
        ''' <remarks></remarks>
        Private _CompetenceCode As String

        ''' <summary>
        ''' Date de création
        ''' </summary>
        ''' <remarks></remarks>
        Private _DatCreate As DateTime

        ''' <summary>
        ''' Date de mise en page
        ''' </summary>
        ''' <remarks></remarks>
        Private _PreviewDat As DateTime

        ''' <summary>
        ''' État de la traduction
        ''' </summary>
        ''' <remarks></remarks>
        Private _State As EnuTranslationState

        ''' <summary>
        ''' Méthode de traduction
        ''' </summary>
        ''' <remarks></remarks>
        Private _Method As EnuTranslationMethod

        ''' <summary>
        ''' Devis de la traduction
        ''' </summary>
        ''' <remarks></remarks>
        Private _Quote As Decimal

        ''' <summary>
        ''' Compte de mots
        ''' </summary>
        ''' <remarks></remarks>
        Private _WordCount As Long

        ''' <summary>
        ''' Devise
        ''' </summary>
        ''' <remarks></remarks>
        Private _Currency As String

        ''' <summary>
        ''' Obtient ou défini l'identifiant unique de traduction
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ID() As String
            Get
                ' ID, Path and DatCreate have no setters. The constructor is the only place in
                ' this class that assigns them, so an instance keeps the GUID it was created with.
                Return _ID
            End Get
        End Property

        ''' <summary>
        ''' Obtient le chemin relatif
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Path() As String
            Get
                ' Path is relative to the local root and joined with "/". It is an empty string
                ' when the constructor could not create the job folder, so check it before
                ' building file paths from it.
                Return _Path
            End Get
        End Property

        ''' <summary>
        ''' Obtient ou défini l'actio de traduction
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Action() As EnuTranslationAction
            Get
                ' The enumerations of this class are saved with each job. Changing a member's name
                ' or numeric value can make older config files read back as a different value.
                Return _Action
            End Get
            Set(ByVal value As EnuTranslationAction)
                _Action = value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou défini l'indicateur de projet
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Project() As Boolean
            Get
                Return _Project
            End Get
            Set(ByVal value As Boolean)
                _Project = value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou défini la liste des pages à traduire
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ListPages() As Dictionary(Of String, WebElement.LinksManager.LinksPage)
            Get
                ' All three lists are created lazily. The getter never returns Nothing, and
                ' reading the property is enough to attach an empty dictionary to the instance.
                If _ListPages Is Nothing Then _ListPages = New Dictionary(Of String, WebElement.LinksManager.LinksPage)
                Return _ListPages
            End Get
            Set(ByVal value As Dictionary(Of String, WebElement.LinksManager.LinksPage))
                _ListPages = value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou défini la liste des fichiers à traduire
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ListFiles() As Dictionary(Of String, String)
            Get
                If _ListFiles Is Nothing Then _ListFiles = New Dictionary(Of String, String)
                Return _ListFiles
            End Get
            Set(ByVal value As Dictionary(Of String, String))
                _ListFiles = value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou défini la liste des dossiers à traduire
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ListFolder() As Dictionary(Of String, WebElement.DataType.LocalizableString)
            Get
                If _ListFolder Is Nothing Then _ListFolder = New Dictionary(Of String, WebElement.DataType.LocalizableString)
                Return _ListFolder
            End Get
            Set(ByVal value As Dictionary(Of String, WebElement.DataType.LocalizableString))
                _ListFolder = value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou défini l'indicateur de votre template
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WithTemplate() As Boolean
            Get
                Return _WithTemplate
            End Get
            Set(ByVal value As Boolean)
                _WithTemplate = value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou défini le mode de traduction
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Mode() As EnuTranslationMode
            Get
                Return _Mode
            End Get
            Set(ByVal value As EnuTranslationMode)
                _Mode = value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou défini le langage source
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LanguageSource() As Language
            Get
                Return _LanguageSource
            End Get
            Set(ByVal value As Language)
                _LanguageSource = value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou défini le langage cible
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LanguageTarget() As Language
            Get
                Return _LanguageTarget
            End Get
            Set(ByVal value As Language)
                _LanguageTarget = value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou défini la source de l'envoi du contenu à traduire
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Source() As String
            Get
                Return _Source
            End Get
            Set(ByVal value As String)
                _Source = value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou défini la cible de l'envoi du contenu à traduire
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Target() As String
            Get
                Return _Target
            End Get
            Set(ByVal value As String)
                _Target = value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou défini le compétence du traducteur
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Competence() As String
            Get
                Return _Competence
            End Get
            Set(ByVal value As String)
                _Competence = value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou défini le code translation pour le site web
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CompetenceCode() As String
            Get
                Return _CompetenceCode
            End Get
            Set(ByVal value As String)
                _CompetenceCode = value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou défini la date de création
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DatCreate() As DateTime
            Get
                ' Local time from Now, taken when the object was built. It is not updated when the
                ' job is saved.
                Return _DatCreate
            End Get
        End Property

        ''' <summary>
        ''' Obtient ou défini la date de mise en page
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PreviewDat() As DateTime
            Get
                Return _PreviewDat
            End Get
            Set(ByVal value As DateTime)
                _PreviewDat = value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou défini l'état de la traduction
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property State() As EnuTranslationState
            Get
                ' A new job starts at Empty. Nothing in this class moves it forward, so every
                ' state change is made by the caller.
                Return _State
            End Get
            Set(ByVal value As EnuTranslationState)
                _State = value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou défini la méthode de traduction
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Method() As EnuTranslationMethod
            Get
                Return _Method
            End Get
            Set(ByVal value As EnuTranslationMethod)
                _Method = value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou défini le devis de la traduction
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Quote() As Decimal
            Get
                ' Quote carries no currency of its own. It has to be read together with Currency,
                ' which is a free string.
                Return _Quote
            End Get
            Set(ByVal value As Decimal)
                _Quote = value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou défini le compte de mots
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WordCount() As Long
            Get
                Return _WordCount
            End Get
            Set(ByVal value As Long)
                _WordCount = value
            End Set
        End Property

        ''' <summary>
        ''' Obtient ou défini le devise
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Currency() As String
            Get
                Return _Currency
            End Get
            Set(ByVal value As String)
                _Currency = value
            End Set
        End Property

        ''' <summary>
        ''' Constructeur par défaut. Crée un identifiant de traduction
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()


            ' Créer un identifiant unique de traduction
            _ID = Tools.Various.CreateGUID

            ' Définir l'état par défaut
            _State = EnuTranslationState.Empty

            ' Définir les chemin
            Dim StrPathStructure As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Translation,
                                          Tools.Common.GlobalConfiguration.LocalRootPath, "")

            ' Définir le chemin relatif
            _Path = Tools.Path.CombinePath(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Translation, "", ""), ID, "/"c)

            ' Chemin complet vers le fichier de configuration
            Dim strPath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, _Path, "/"c)

            ' Vérifier si le dossier des syncronisation existe sinon le créer
            If OEIO.Directory.Exists(StrPathStructure, True, True) <> OESuccess.Yes Then
                ' Every new TranslationConfig touches the disk. It makes sure the translation
                ' structure folder exists, then creates a folder named after the new ID. A failure
                ' at either step leaves Path empty instead of throwing.
                If OEIO.Directory.CreateDirectory(StrPathStructure, True, True) Is Nothing Then _Path = ""
            End If

            ' strPath was built before any failure above, so this second create still runs when
            ' the structure folder could not be made. Any result from Exists other than
            ' OESuccess.Yes leads to a create attempt.
            If OEIO.Directory.Exists(strPath, True, True) <> OESuccess.Yes Then
                If OEIO.Directory.CreateDirectory(strPath, True, True) Is Nothing Then _Path = ""
            End If

            ' Définir la date de création
            _DatCreate = Now

        End Sub

#Region "Enumeration"


        ''' <summary>
        ''' Action de Traduction
        ''' </summary>
        ''' <remarks></remarks>
        Enum EnuTranslationAction As Short

            ''' <summary>
            ''' Traduction
            ''' </summary>
            ''' <remarks></remarks>
            Translate = 0

            ''' <summary>
            ''' Relecture
            ''' </summary>
            ''' <remarks></remarks>
            ProofReading = 1

        End Enum

        ''' <summary>
        ''' Mode de traduction
        ''' </summary>
        ''' <remarks></remarks>
        Enum EnuTranslationMode As Short

            ''' <summary>
            ''' Traduction complet
            ''' </summary>
            ''' <remarks></remarks>
            Complet = 0

            ''' <summary>
            ''' Mode light (mot à mot)
            ''' </summary>
            ''' <remarks></remarks>
            Light = 1

        End Enum

        ''' <summary>
        ''' Etat de la traduction
        ''' </summary>
        ''' <remarks></remarks>
        Enum EnuTranslationState As Short

            ''' <summary>
            ''' Aucune traduction
            ''' </summary>
            ''' <remarks></remarks>
            Empty = 0

            ''' <summary>
            ''' Traduction créée
            ''' </summary>
            ''' <remarks></remarks>
            Create = 1

            ''' <summary>
            ''' Envoyer pour la traduction
            ''' </summary>
            ''' <remarks></remarks>
            Send = 2

            ''' <summary>
            ''' En cours de traduction
            ''' </summary>
            ''' <remarks></remarks>
            Translate = 3

            ''' <summary>
            ''' Importer pour la page à être traduite
            ''' </summary>
            ''' <remarks></remarks>
            Import = 4

            ''' <summary>
            ''' Acheter / Payer
            ''' </summary>
            ''' <remarks></remarks>
            purshase = 5

        End Enum

        ''' <summary>
        ''' Méthode de traduction
        ''' </summary>
        ''' <remarks></remarks>
        Enum EnuTranslationMethod As Short

            ''' <summary>
            ''' Méthode manuelle
            ''' </summary>
            ''' <remarks></remarks>
            Manual = 0


            ''' <summary>
            ''' Méthode zenleTro
            ''' </summary>
            ''' <remarks></remarks>
            zenleTro = 1

        End Enum

#End Region

    End Class

    ''' <summary>
    ''' Gère les Info de configuration des projets traduits
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class TranslationConfigConn

        ''' <summary>
        ''' Liste des informations des traductions
        ''' </summary>
        ''' <remarks></remarks>
        Private _ListTranslation As ListTranslationConfig

        ''' <summary>
        ''' Chemin absolue vers le fichier de configuration des projets traduits
        ''' </summary>
        ''' <remarks></remarks>
        Private _LocalPathFileConfig As String

        ''' <summary>
        ''' Reading this property creates an empty list when none is held, so it never returns
        ''' Nothing. Save writes the field, not this property.
        ''' </summary>
        Friend Property ListTranslation() As ListTranslationConfig
            Get
                If _ListTranslation Is Nothing Then _ListTranslation = New ListTranslationConfig
                Return _ListTranslation
            End Get
            Set(ByVal value As ListTranslationConfig)
                _ListTranslation = value
            End Set
        End Property

        ''' <summary>
        ''' Only the config file path is fixed here. Nothing is read until Open is called.
        ''' </summary>
        Public Sub New(ByVal localRootPath As String)
            _LocalPathFileConfig = Tools.Path.GetStructurePath(Tools.Enu.StructureType.TranslationConfig, localRootPath, "")
        End Sub

        ''' <summary>
        ''' The given list becomes the one Save writes. Open replaces it only when the config file
        ''' exists.
        ''' </summary>
        Public Sub New(ByVal localRootPath As String, ByVal ListTranslation As ListTranslationConfig)
            _LocalPathFileConfig = Tools.Path.GetStructurePath(Tools.Enu.StructureType.TranslationConfig, localRootPath, "")
            _ListTranslation = ListTranslation
        End Sub

        ''' <summary>
        ''' When no file is found, the current list is kept and returned. That is either the list
        ''' given to the constructor or a new empty one.
        ''' </summary>
        Friend Function Open(ByVal localRootPath As String) As ListTranslationConfig

            ' Existence is tested on a path built from the localRootPath argument, while the file
            ' read is the _LocalPathFileConfig fixed in the constructor. Both come from the same
            ' structure type, so they point to the same file only when the same root is passed.
            If OEIO.File.Exists(Tools.Path.GetStructurePath(Tools.Enu.StructureType.TranslationConfig, localRootPath, ""), True, True) Then

                ' Désérialiser la configuration de gestion de projets traduits
                _ListTranslation = Serialization.DeserializeFile(_LocalPathFileConfig, Serialization.EnuFileType.Translation, Nothing)

            End If

            ' Returned through the property, so a deserialization that yields Nothing still gives
            ' the caller an empty list.
            Return ListTranslation

        End Function

        ''' <summary>
        ''' Writes _ListTranslation directly. If neither the constructor, Open nor the property has
        ''' set it, Nothing is passed to SerializeFile.
        ''' </summary>
        Friend Function Save() As Boolean

            Return Serialization.SerializeFile(_ListTranslation, _LocalPathFileConfig)

        End Function


    End Class

    ''' <summary>
    ''' Fichier de serialization pour les traductions
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Friend NotInheritable Class TranslationSaveConfig

        ''' <summary>
        ''' Liste des pages traduite (Temporary)
        ''' </summary>
        ''' <remarks></remarks>
        Private _ListPage As Dictionary(Of String, Dictionary(Of String, WebElement.DataType.LocalizableString))

        ''' <summary>
        ''' Obtient ou définit la liste des pages à traduire
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ListPage() As Dictionary(Of String, Dictionary(Of String, WebElement.DataType.LocalizableString))
            Get
                ' Only the outer dictionary is created here. Inner dictionaries are whatever
                ' callers add, and an entry may hold Nothing.
                If _ListPage Is Nothing Then _ListPage = New Dictionary(Of String, Dictionary(Of String, WebElement.DataType.LocalizableString))
                Return _ListPage
            End Get
            Set(ByVal value As Dictionary(Of String, Dictionary(Of String, WebElement.DataType.LocalizableString)))
                _ListPage = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Gère la fichier de serialization pour les traductions
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class TranslationSaveConfigConn

        ''' <summary>
        ''' Informations de la traduction
        ''' </summary>
        ''' <remarks></remarks>
        Private _TranslationSave As TranslationSaveConfig

        ''' <summary>
        ''' Chemin relative des pages de traduction
        ''' </summary>
        ''' <remarks></remarks>
        Private _LocalPathFileConfig As String

        ''' <summary>
        ''' Obtient ou définie les informations de la traduction sauvegardée
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property TranslationSave() As TranslationSaveConfig
            Get
                ' Created on first read, so Save always has an object to write.
                If _TranslationSave Is Nothing Then _TranslationSave = New TranslationSaveConfig
                Return _TranslationSave
            End Get
            Set(ByVal value As TranslationSaveConfig)
                _TranslationSave = value
            End Set
        End Property

        ''' <summary>
        ''' Créer un conneceur de sauvegarde
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal localRootPath As String)
            ' Only the file path is computed; the file is not read here.
            _LocalPathFileConfig = Tools.Path.GetStructurePath(Tools.Enu.StructureType.TranslationSaveConfig, localRootPath, "")
        End Sub

        ''' <summary>
        ''' Créer un conneceur de sauvegarde et assigne une informations
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal localRootPath As String, ByVal TranslationSave As TranslationSaveConfig)
            ' The given object becomes the one Save writes, until the property is set again.
            _LocalPathFileConfig = Tools.Path.GetStructurePath(Tools.Enu.StructureType.TranslationSaveConfig, localRootPath, "")
            _TranslationSave = TranslationSave
        End Sub

        ''' <summary>
        ''' Ouvre le fichier de sauvegarde et retourne la desérialization
        ''' </summary>
        ''' <remarks></remarks>
        Friend Function Open() As TranslationSaveConfig

            ' Unlike TranslationConfigConn.Open, the result is returned but not kept in
            ' TranslationSave.
            If OEIO.File.Exists(_LocalPathFileConfig, True, True) Then _
                Return Serialization.DeserializeFile(_LocalPathFileConfig, Serialization.EnuFileType.SaveTranslation, Nothing)
            ' A missing file gives Nothing, not an empty TranslationSaveConfig, so callers must
            ' test the result.
            Return Nothing

        End Function

        ''' <summary>
        ''' Goes through the property, so an empty TranslationSaveConfig is written when nothing was
        ''' loaded or assigned.
        ''' </summary>
        Friend Function Save() As Boolean
            Return Serialization.SerializeFile(TranslationSave, _LocalPathFileConfig)
        End Function

    End Class

#End Region
End Namespace
