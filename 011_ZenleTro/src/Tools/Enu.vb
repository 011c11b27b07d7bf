' Holds the shared enumerations of the tool, nested in one class so callers write Enu.Name.Member:
' button answers, date comparison results, image resize priority, folder kinds, file map kinds,
' page languages, team work modes, predefined regular expressions and upload modes. Most of them
' give every member an explicit number, so values stay fixed when members are moved or added.
' EnuPriorityImageResize and TeamWorkConfiguration have no numbers and count from zero in
' declaration order.
Namespace Tools
    Public Class Enu

        ''' <summary>Détermine les fonction d'un bouton [Yes,No, Cancel]</summary>
        ''' <remarks></remarks>
        Public Enum FunctionReturn As Short
            ''' <summary>
            ''' Stored as Short with No at 0 and Yes at 1, so CType to Boolean gives False for No
            ''' and True for Yes, and also True for Cancel at 2.
            ''' </summary>
            No = 0
            Yes = 1
            Cancel = 2
        End Enum

        ''' <summary>Détermine le resul d'une comparaison</summary>
        ''' <remarks></remarks>
        Public Enum DateCompare As Integer
            ''' <summary>La date comparé est identique</summary>
            Idem = 0
            ''' <summary>La date comparé est plus récente</summary>
            Newer = 1
            ''' <summary>La date comparé est plus ancienne.</summary>
            Older = 2
        End Enum

        ''' <summary>Détermine les type de priorité pour le RezizeImage</summary>
        Public Enum EnuPriorityImageResize As Short
            ''' <summary>
            ''' Implicit values: None is 0, Vertical 1, Horizontal 2 and Proportionnal 3, so
            ''' inserting a member anywhere but the end renumbers every member after it.
            ''' </summary>
            None
            Vertical
            Horizontal
            Proportionnal
        End Enum

        ''' <summary>Structure des fichiers</summary>
        Friend Enum StructureType As Integer
            '===========================================================================================
            'bureau Windows
            Ordinateur = 0

            Bureau = 1

            Personnel = 2

            MyDocument = 3

            Temp = 4

            MyPictures = 5

            '===========================================================================================
            'Conteneur d'application
            ' 100 - To 150
            Application = 100
            ''' <summary>
            ''' LogAppData is 102 and LogProject 104, while DefaultWebSiteFolder, declared after
            ''' them, is 103. The value comes from the number, not the position, and 101 is left
            ''' unused.
            ''' </summary>
            LogAppData = 102
            LogProject = 104

            DefaultWebSiteFolder = 103
            WebSiteModel = 111
            WebSiteModelDefault = 112
            ' config file path
            ApplicationConfig = 105
            ApplicationConfigFile = 106
            ApplicationOpenRecentProject = 107
            ApplicationLocalConfig = 108
            SiteSync = 109
            AdvFTPConfigFile = 110

            XmlUserToolsBox = 113
            XmlUserDockManager = 114

            CustomDictionary = 115

            ''' <summary>
            ''' The Chromium members at 116 to 118 are the highest in the application range, which
            ''' the comment above bounds at 150.
            ''' </summary>
            Chromium = 116
            ChromiumCache = 117
            ChromiumLogFile = 118


            '===========================================================================================
            ' Conteneur généric pour les projets'
            ' 200 - To 240
            Common = 200

            ' Mode PROD
            BrilavikTmp = 201
            Garbage = 202

            ' Ressource
            WEFiles = 203
            Templates = 204
            Thumbnail = 205
            Upload = 206
            Data = 207
            templatesControls = 208

            'Conteneurs QB (Media/Screen/Content)
            Files = 210
            ''' <summary>
            ''' The Files kinds run from 220 to 225, away from their 210 base, while the WEFiles
            ''' kinds below use the 230s.
            ''' </summary>
            Files_Audio = 220
            Files_Flash = 221
            Files_Image = 222
            Files_Media = 223
            Files_Other = 224
            Files_Video = 225

            ' Fond sub-service
            WEFiles_Client = 230
            WEFiles_Css = 231
            WEFiles_Image = 232
            ''' <summary>
            ''' WEFiles_Image_Skin is 234 and is declared before WEFiles_Server at 233. A new member
            ''' needs an unused number, because a repeated value makes two names compare equal.
            ''' </summary>
            WEFiles_Image_Skin = 234
            WEFiles_Server = 233

            '===========================================================================================
            ' Repertoire propres a un Projet.
            Config = 300
            ConfigLinkMap = 301
            ConfigUser = 302
            ConfigGarbage = 303
            ConfigLock = 304
            ConfigSite = 305
            RobotSiteMap = 306
            SiteMap = 307
            ConfigSiteUploadAllFileList = 308

            XmlUpload = 310

            ''' <summary>
            ''' These open a 400 range that lies outside the ranges the section comments name.
            ''' </summary>
            ProjectLock = 400
            PaletteFile = 401
            ElemFrame = 402
        End Enum

        <Serializable()>
        Public Enum FilesMapType
            Folder = 0
            DataFile = 1
            ''' <summary>
            ''' Declared beside DataFile but numbered 14, one after ParentFolder. Values 15 to 19
            ''' and 22 to 29 are unused, and the 30s hold the temporary and data file variants.
            ''' </summary>
            DefaultDataFile = 14
            RessourceFile = 2
            Image = 3
            Audio = 4
            Video = 5
            Unknows = 6
            RootSite = 7
            Document = 8
            Texte = 9
            Internet = 10
            Other = 11
            All = 12
            ParentFolder = 13

            Zip = 20
            Flash = 21
            Temporary = 30
            DataFileUpdate = 31
            DataFileTemplate = 32
            PhpJs = 33
            Xml = 34
        End Enum

        ''' <summary>
        ''' Html is 0, so a ProgLanguage field that was never set reads as Html.
        ''' </summary>
        Public Enum ProgLanguage As Short
            Html = 0
            Php = 1
            Js = 2
        End Enum

        ''' <summary>
        ''' Independent is 0 and TwoInOne is 1, so a field that was never set reads as Independent.
        ''' </summary>
        Friend Enum TeamWorkConfiguration As Short
            Independent
            TwoInOne
        End Enum

        ''' <summary>
        ''' Détermine les différents type d'expression réguliéres prédéfinies.'
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum TypeRegularExpression
            ''' <summary>Controle la forme générale d'un email.</summary>
            Email = 1
        End Enum

        ''' <summary>Détermine les types d'environement d'execution.</summary>
        Public Enum TypeUpload As Short
            ''' <summary>
            ''' The complete modes take 0 to 3 and the light modes take 10, 12 and 13, with
            ''' LocalfolderCopy at 14. Values 4 to 9 and 11 are unused, and a default TypeUpload is
            ''' CompleteSite.
            ''' </summary>
            CompleteSite = 0
            CompleteSiteWithoutRessource = 1
            CompleteSiteSync = 2
            CompleteSelection = 3
            LightSite = 10
            LightsiteSync = 12
            LightSelection = 13
            LocalfolderCopy = 14
        End Enum

    End Class
End Namespace
