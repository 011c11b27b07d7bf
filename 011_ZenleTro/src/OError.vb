''' <summary>
''' Turns a short error code into a resource text and a severity, then shows that text to the user
''' in a message box. ShowUserError builds an OMessage. The OMessage constructor stores the code and
''' runs ReturnMessage. ReturnMessage uses the first four characters of the code to pick a handler.
''' The handler then matches the whole code to choose the text and the TypError, and any optional
''' arguments are formatted into the text last. ShowUserError maps the severity to a message box
''' style and then passes the same code to OEBug.ShowLast. All state sits in the one OMessage
''' instance, and the constructor fills it in.
''' </summary>
Friend NotInheritable Class OError

    ''' <summary>
    ''' Holds one resolved code: the code as given, the text chosen for it and its severity. All
    ''' three are filled in inside New, so an instance is complete once the constructor returns. The
    ''' properties keep assembly-wide setters, so other code can still overwrite them afterwards.
    ''' </summary>
    Friend NotInheritable Class OMessage

        ''' <summary>
        ''' Severity that ShowUserError reads to choose the box style. The handlers below assign
        ''' only Fatal, Failed, Warning, Information and Log.
        ''' </summary>
        Friend Enum TypError
            ''' <summary>
            ''' Zero, and so the default value of the enum. Typ keeps this value when no branch
            ''' assigns a severity, and ShowUserError then shows the message through its Case Else.
            ''' </summary>
            None = 0
            Fatal = 1
            Failed = 2
            Warning = 3
            Information = 4
            Log = 5
            ''' <summary>
            ''' No handler in OMessage assigns this value or any value below it. If one of them
            ''' reaches ShowUserError, it is shown with the Err style through the Case Else there.
            ''' </summary>
            FtpSuccess = 16
            FtpRetry = 17
            FtpReconnect = 18
            FTPRetryWithoutResume = 19
            FTPUnIdentified = 20
        End Enum

        ''' <summary>
        ''' The full code exactly as passed in, for example "01 2 0 05". Both dispatch levels
        ''' compare against this string character for character, spaces included, so "01 2 0 5" or
        ''' "0120 05" matches nothing.
        ''' </summary>
        Friend Property CodeError As String
        ''' <summary>
        ''' Final text, after the handler has chosen it and the optional arguments have been
        ''' formatted in. Some handlers write the backing field _Message and some write the
        ''' property. For this auto-implemented property both store the same value.
        ''' </summary>
        Friend Property Message As String
        ''' <summary>
        ''' Severity set by the matching handler. It stays None when the handler has no branch for
        ''' the code, or when the branch sets only the text.
        ''' </summary>
        Friend Property Typ As TypError

        ''' <summary>
        ''' All resolution happens inside the constructor, so Message and Typ are ready as soon as
        ''' the object exists. An empty string counts as "not supplied" for each format argument. An
        ''' argument can therefore fill a placeholder with an empty string only when a later
        ''' argument is non-empty.
        ''' </summary>
        Sub New(codeErreur As String, Optional formatArgument0 As String = "", Optional formatArgument1 As String = "", Optional formatArgument2 As String = "")
            ' Must be set before ReturnMessage runs, because the prefix choice and every handler
            ' read CodeError.
            Me.CodeError = codeErreur
            ' The three arguments are used only during this call and are not stored on the
            ' instance. The formatted Message is the only place where their values remain.
            ReturnMessage(formatArgument0, formatArgument1, formatArgument2)
        End Sub

        ''' <summary>
        ''' CodeError needs at least four characters, because Substring(0, 4) throws on a shorter
        ''' string and on Nothing. The caller's arguments are applied only after the handler has
        ''' chosen the text, so placeholders such as {0} in the resource strings are filled in last.
        ''' </summary>
        Private Sub ReturnMessage(arg0 As String, arg1 As String, arg2 As String)
            ' Holds the header resource, formatted with the code and followed by a line break,
            ' until a handler assigns its own text. Handlers without a Case Else leave this header
            ' in place for codes they do not list: BrilavikForms, WebElement, WebSite and
            ' BrilavikFileSystem_Debug_Message.
            Me._Message = String.Format(My.Resources.Text.Other._0002, CodeError) + vbCrLf
            ' The first four characters pick the handler and the full string picks the text.
            ' "01 2 0 05" goes through "01 2" to BrilavikFileSystem_SiteMap_Error, which matches
            ' the whole code and reads Err_012005. Matching is on exact strings, so "01 2 0 5"
            ' would not find the "01 2 0 05" entry.
            Select Case CodeError.Substring(0, 4)
                ' Only codes that begin with exactly "00 0" come here, for example "00 0 0 05" or
                ' "00 0 1 00". The comparison is an exact match on the four characters.
                Case "00 0"  ' Zenletro (voir procedure global_error)
                    Global_Error()
                Case "01 0"  ' Library
                    BrilavikFileSystem_Global_Error()
                Case "01 1" ' ModTreeViewMenu
                    BrilavikFileSystem_TreeViewMenu_Error()
                Case "01 2" ' ModSiteMAP
                    BrilavikFileSystem_SiteMap_Error()
                Case "01 3" ' ModWorkingSystem
                    BrilavikFileSystem_WorkingSystem_Error()
                Case "01 4" ' BrilavikFileSystem BrilavikConnection
                    BrilavikFileSystem_BrilavikConnection_Error()
                Case "01 5" ' BrilavikFileSystem_Configuration_Error
                    BrilavikFileSystem_Configuration_Error()
                Case "01 6" ' BrilavikFileSystem_garbage_Error
                    BrilavikFileSystem_Garbage_Error()
                Case "01 7" ' BrilavikFileSystem_linksMap_Error
                    BrilavikFileSystem_LinksMap_Error()
                Case "02 1" ' Forms
                    BrilavikForms()
                Case "03 1" ' Web Éléments
                    WebElement()
                Case "04 1" ' Web Site
                    WebSite()
                Case "99 0" ' DEBUG_MESSAGE
                    BrilavikFileSystem_Debug_Message()
                ' A prefix with no handler, for example "05 1 0 01", lands here.
                Case Else
                    ' Unlike the Case Else inside the handlers, this branch formats the code
                    ' straight into the Erreur text. The user can therefore see which code was
                    ' unknown, even when the caller gave no arguments.
                    Me._Message = String.Format(My.Resources.Text.BrilavikError.Erreur, CodeError)
                    ' Fatal sends this message to the Critique box in ShowUserError.
                    Me._Typ = TypError.Fatal
            End Select
            ' Only the arguments up to the last non-empty one are passed. Example: arg0 "a", arg1
            ' "" and arg2 "x" calls Format with all three, so {1} becomes an empty string. Arg0
            ' "a" alone calls Format with one argument. If a text uses {1} while only arg0 is
            ' non-empty, String.Format throws a FormatException.
            If arg2 <> "" Then
                Me._Message = String.Format(Me._Message, arg0, arg1, arg2)
            ElseIf arg1 <> "" Then
                ' Two arguments are passed when arg1 is set, even if arg0 is empty, so {0} then
                ' receives an empty string.
                Me._Message = String.Format(Me._Message, arg0, arg1)
            ElseIf arg0 <> "" Then
                ' When all three arguments are empty, no formatting happens at all. Placeholders
                ' in the text stay as written, and escaped braces stay doubled.
                Me._Message = String.Format(Me._Message, arg0)
            End If
        End Sub

        ''' <summary>
        ''' Handles the "04 1" prefix. Its Case Else assigns nothing, so an unlisted code such as
        ''' "04 1 0 03" keeps the header text from ReturnMessage. Typ also stays None, and
        ''' ShowUserError shows that with the Err style.
        ''' </summary>
        Private Sub WebSite()
            Select Case CodeError
                Case "04 1 0 01" ' Fichier non trouvé
                    Me._Message = My.Resources.Text.BrilavikError.Err_041001
                    Typ = TypError.Fatal
                Case "04 1 0 02" ' Classe exports non trouvé.
                    Me._Message = My.Resources.Text.BrilavikError.Err_041002
                    Typ = TypError.Fatal
                Case Else
            End Select
        End Sub
        ''' <summary>
        ''' Handles codes that were routed here by the "00 0" prefix. Its Case Else assigns the
        ''' Erreur text without formatting the code into it, unlike the outer Case Else. Only the
        ''' caller's arguments are applied to that text afterwards.
        ''' </summary>
        Private Sub Global_Error()
            Select Case CodeError
                Case "00 0 0 01" ' Erreur non définie à ce jour
                    ' Each case pairs one exact code with one resource entry and one severity. A
                    ' new code needs a case here and a matching resource entry; without both, it
                    ' ends in Case Else as a Fatal generic message.
                    Me._Message = My.Resources.Text.BrilavikError.Err_000001
                    Me.Typ = TypError.Fatal
                Case "00 0 0 02" ' Impact négatif sur la création de l'Email
                    Me._Message = My.Resources.Text.BrilavikError.Err_000002
                    Me.Typ = TypError.Fatal
                Case "00 0 0 03" ' Document
                    Me._Message = My.Resources.Text.BrilavikError.Err_000003
                    Me.Typ = TypError.Fatal
                Case "00 0 0 04" ' Template
                    Me._Message = My.Resources.Text.BrilavikError.Err_000004
                    Me.Typ = TypError.Fatal
                Case "00 0 0 05" ' Kernel de template inexistant
                    Me._Message = My.Resources.Text.BrilavikError.Err_000005
                    ' This is the only Warning in this handler; the other listed codes are Fatal,
                    ' Failed or Log. ShowUserError therefore shows it with the Err style instead
                    ' of Critique.
                    Me.Typ = TypError.Warning
                Case "00 0 0 06" ' Template vide
                    Me._Message = My.Resources.Text.BrilavikError.Err_000006
                    Me.Typ = TypError.Fatal

                ' Log values are shown by ShowUserError with the Info box, the same as
                ' Information, so they are not silent.
                Case "00 1 0 01" ' Mise à jour effectué correctement
                    Me._Message = My.Resources.Text.BrilavikError.Err_001001
                    Typ = TypError.Log
                Case "00 1 0 02" ' Détection d'une nouvelle version
                    Me._Message = My.Resources.Text.BrilavikError.Err_001002
                    Typ = TypError.Log
                Case "00 1 0 03" ' Pas de mise à jour
                    Me._Message = My.Resources.Text.BrilavikError.Err_001003
                    Typ = TypError.Log
                Case "00 1 0 04" ' Détection d'une nouvelle version mais problème dans la liste de modifications
                    Me._Message = My.Resources.Text.BrilavikError.Err_001004
                    Typ = TypError.Fatal
                Case "00 1 0 05" ' Pas de mise à jour mais problème dans la liste de modifications
                    Me._Message = My.Resources.Text.BrilavikError.Err_001005
                    Typ = TypError.Log

                ' Failed rather than Fatal. ShowUserError shows both with the Critique style, so
                ' the difference only appears to code that reads Typ directly.
                Case "00 0 1 00" ' Le fichier de paramétrage impossible de créer 
                    Me._Message = My.Resources.Text.BrilavikError.Err_000100 ' Problème dans la récupération des informations 
                    Typ = TypError.Failed
                Case Else
                    Me._Message = My.Resources.Text.BrilavikError.Erreur
                    Me._Typ = TypError.Fatal
            End Select
        End Sub
        ''' <summary>
        ''' Sets Fatal before any matching, so every code that reaches this handler is shown with
        ''' the Critique style. Because there is no Case Else, an unlisted code keeps the header
        ''' text from ReturnMessage but is still Fatal.
        ''' </summary>
        Private Sub BrilavikFileSystem_Debug_Message()
            Typ = TypError.Fatal
            Select Case CodeError
                ' This code is one character shorter than the others. Only the exact string "99 0
                ' 0 1" matches here; "99 0 0 01" falls through and keeps the header text.
                Case "99 0 0 1" ' test
                    Me._Message = My.Resources.Text.BrilavikError.Err_99001
                Case "99 0 0 02"
                    ' None of the three cases assigns Typ, so the Fatal set at the top of the
                    ' method applies to each of them.
                    Me._Message = My.Resources.Text.BrilavikError.Err_990002
                Case "99 0 0 03" ' LastError
                    Me._Message = My.Resources.Text.BrilavikError.LastError_990003
            End Select
        End Sub
        ''' <summary>
        ''' Codes under "01 0". An unlisted code gets the unformatted Erreur text and Fatal, as
        ''' in the other BrilavikFileSystem handlers.
        ''' </summary>
        Private Sub BrilavikFileSystem_Global_Error()
            ' Failed and Fatal both reach the Critique box in ShowUserError, so switching one for
            ' the other here changes nothing the user sees on that path. The final two digits jump
            ' from 05 to 10, 20, 40, 50 and 60. A code in a gap, such as "01 0 0 30", gets the
            ' generic Fatal text.
            Select Case CodeError
                Case "01 0 0 01" ' Ex exportation en Séquence
                    Me._Message = My.Resources.Text.BrilavikError.Err_010001
                    Typ = TypError.Failed
                Case "01 0 0 02" ' Ex. Site vitrine
                    Me._Message = My.Resources.Text.BrilavikError.Err_010002
                    Typ = TypError.Failed
                Case "01 0 0 03" ' Ex. Fichier Porjet non trouvé
                    Me._Message = My.Resources.Text.BrilavikError.Err_010003
                    Typ = TypError.Fatal
                Case "01 0 0 04" ' Ex. Fichier Template non trouvé
                    Me._Message = My.Resources.Text.BrilavikError.Err_010004
                    Typ = TypError.Failed
                Case "01 0 0 05" ' Ex. Chargement du projet
                    Me._Message = My.Resources.Text.BrilavikError.Err_010005
                    Typ = TypError.Fatal
                Case "01 0 0 10"
                    Me._Message = My.Resources.Text.BrilavikError.Err_010010
                    Typ = TypError.Fatal
                Case "01 0 0 20"
                    Me._Message = My.Resources.Text.BrilavikError.Err_010020
                    Typ = TypError.Fatal
                Case "01 0 0 40"
                    Me._Message = My.Resources.Text.BrilavikError.Err_010040
                    Typ = TypError.Fatal
                Case "01 0 0 50"
                    Me._Message = My.Resources.Text.BrilavikError.Err_010050
                    Typ = TypError.Failed
                Case "01 0 0 60"
                    Me._Message = My.Resources.Text.BrilavikError.Err_010060
                    Typ = TypError.Failed
                Case Else
                    Me._Message = My.Resources.Text.BrilavikError.Erreur
                    Me._Typ = TypError.Fatal
            End Select
        End Sub
        ''' <summary>
        ''' Handles "01 1". Codes 02 and 03 are Warnings and reach the Err box. Code 01 is Failed
        ''' and reaches the Critique box. Any other code becomes the generic Fatal message.
        ''' </summary>
        Private Sub BrilavikFileSystem_TreeViewMenu_Error()
            Select Case CodeError
                Case "01 1 0 01" ' Ex Lecture des fichiers templates
                    Me._Message = My.Resources.Text.BrilavikError.Err_011001
                    Typ = TypError.Failed
                Case "01 1 0 02" ' Ex Lecture des fichiers exports
                    Me._Message = My.Resources.Text.BrilavikError.Err_011002
                    Typ = TypError.Warning
                Case "01 1 0 03" ' Ex Lecture des fichiers exports
                    Me._Message = My.Resources.Text.BrilavikError.Err_011003
                    Typ = TypError.Warning
                Case Else
                    Me._Message = My.Resources.Text.BrilavikError.Erreur
                    Me._Typ = TypError.Fatal
            End Select
        End Sub
        ''' <summary>
        ''' Handles every "01 2" code. The cases are grouped by the digit after the second space,
        ''' from 0 to 4, and each case sets its own severity. So a display change has to be checked
        ''' case by case, not group by group.
        ''' </summary>
        Private Sub BrilavikFileSystem_SiteMap_Error()
            Select Case CodeError
                ' The only code here that ends in 00, and it is Fatal while most codes in its
                ' group are Warnings.
                Case "01 2 0 00" ' Module non actif.
                    Me._Message = My.Resources.Text.BrilavikError.Err_012000
                    Typ = TypError.Fatal
                Case "01 2 0 01" ' Erreur création répertoire
                    Me._Message = My.Resources.Text.BrilavikError.Err_012001
                    Typ = TypError.Warning
                Case "01 2 0 02" ' Erreur création fichiers
                    Me._Message = My.Resources.Text.BrilavikError.Err_012002
                    Typ = TypError.Warning
                Case "01 2 0 03" ' Erreur création fichier css
                    Me._Message = My.Resources.Text.BrilavikError.Err_012003
                    Typ = TypError.Warning
                Case "01 2 0 04" ' Erreur création fichier javaScript
                    Me._Message = My.Resources.Text.BrilavikError.Err_012004
                    Typ = TypError.Warning
                Case "01 2 0 05" ' Fonction javaScript utilise dans le template
                    Me._Message = My.Resources.Text.BrilavikError.Err_012005
                    Typ = TypError.Warning
                Case "01 2 0 06" ' Fonction plugin utilisée dans le template
                    Me._Message = My.Resources.Text.BrilavikError.Err_012006
                    Typ = TypError.Warning
                Case "01 2 0 07" ' Erreur création fichier javaScript
                    Me._Message = My.Resources.Text.BrilavikError.Err_012007
                    Typ = TypError.Information
                ' Codes 07 and 10 to 13 are Information, which ShowUserError shows with the Info
                ' box even though they pass through the error path.
                Case "01 2 0 10" ' Efface le répertoire de la racine du projet
                    Me._Message = My.Resources.Text.BrilavikError.Err_012010
                    Typ = TypError.Information
                Case "01 2 0 11" ' Copy les fichiers javaScript dans le répertoire du projet
                    Me._Message = My.Resources.Text.BrilavikError.Err_012011
                    Typ = TypError.Information
                Case "01 2 0 12" ' Copy les fichiers javaScript dans le répertoire du projet
                    Me._Message = My.Resources.Text.BrilavikError.Err_012012
                    Typ = TypError.Information
                Case "01 2 0 13" ' Erreur sur l'utilisation des plugins
                    Me._Message = My.Resources.Text.BrilavikError.Err_012013
                    Typ = TypError.Information
                ' Codes 20 to 26 are all Failed.
                Case "01 2 0 20" ' Bug sur le nom de l'exports choisit
                    Me._Message = My.Resources.Text.BrilavikError.Err_012020
                    Typ = TypError.Failed
                Case "01 2 0 21" ' Bug sur l'identifiant de l'exports
                    Me._Message = My.Resources.Text.BrilavikError.Err_012021
                    Typ = TypError.Failed
                Case "01 2 0 22" ' Bug sur la langue de l'exports
                    Me._Message = My.Resources.Text.BrilavikError.Err_012022
                    Typ = TypError.Failed
                Case "01 2 0 23" ' Bug sur la détection du lotTypeExports 
                    Me._Message = My.Resources.Text.BrilavikError.Err_012023
                    Typ = TypError.Failed
                Case "01 2 0 24" ' Bug sur la détection du lotTypeExports 
                    Me._Message = My.Resources.Text.BrilavikError.Err_012024
                    Typ = TypError.Failed
                Case "01 2 0 25" ' Erreur recherche tagKeywordLang
                    Me._Message = My.Resources.Text.BrilavikError.Err_012025
                    Typ = TypError.Failed
                Case "01 2 0 26" ' Requéte de recherche de ficherPlugin
                    Me._Message = My.Resources.Text.BrilavikError.Err_012026
                    Typ = TypError.Failed

                ' Severity changes from code to code here: 30 is Warning, 31 to 33 are Fatal, 34
                ' is Information, and 50 and 51 are Failed.
                Case "01 2 0 30" ' Plan non compatible
                    Me._Message = My.Resources.Text.BrilavikError.Err_012030
                    Typ = TypError.Warning
                Case "01 2 0 31" ' Bug sur la table Document  
                    Me._Message = My.Resources.Text.BrilavikError.Err_012031
                    Typ = TypError.Fatal
                Case "01 2 0 32" ' Bug sur la table KeywordLink  
                    Me._Message = My.Resources.Text.BrilavikError.Err_012032
                    Typ = TypError.Fatal
                Case "01 2 0 33" ' Désquence
                    Me._Message = My.Resources.Text.BrilavikError.Err_012033
                    Typ = TypError.Fatal
                Case "01 2 0 34" ' Table keyword vide
                    Me._Message = My.Resources.Text.BrilavikError.Err_012034
                    Typ = TypError.Information
                Case "01 2 0 50" ' Désquence
                    Me._Message = My.Resources.Text.BrilavikError.Err_012050
                    Typ = TypError.Failed
                Case "01 2 0 51" ' Word
                    Me._Message = My.Resources.Text.BrilavikError.Err_012051
                    Typ = TypError.Failed

                ' The "01 2 1" group has a single code. "01 2 1 02" or any other code in this
                ' group falls to Case Else and becomes a generic Fatal message.
                Case "01 2 1 01" ' Ula défectueuse
                    Me._Message = My.Resources.Text.BrilavikError.Err_012101
                    Typ = TypError.Failed

                ' There is no case for "01 2 2 03". That code gets the generic Fatal text, not a
                ' text from this group.
                Case "01 2 2 01" ' Génération d'un fichier Create_Json_Sitemap
                    Me._Message = My.Resources.Text.BrilavikError.Err_012201
                    Typ = TypError.Fatal
                Case "01 2 2 02" ' Génération de la page Index
                    Me._Message = My.Resources.Text.BrilavikError.Err_012202
                    Typ = TypError.Failed
                Case "01 2 2 04" ' Génération de la page Index
                    Me._Message = My.Resources.Text.BrilavikError.Err_012204
                    Typ = TypError.Failed
                Case "01 2 2 05" ' Génération de la page Index
                    Me._Message = My.Resources.Text.BrilavikError.Err_012205
                    Typ = TypError.Warning
                Case "01 2 2 06" ' Génération de la page Index
                    Me._Message = My.Resources.Text.BrilavikError.Err_012206
                    Typ = TypError.Warning

                ' In the "01 2 3" group, codes 01 and 02 are Warnings, and 03 and 04 are Fatal.
                Case "01 2 3 01" ' Erreur recherche tagKeywordLang
                    Me._Message = My.Resources.Text.BrilavikError.Err_012301
                    Typ = TypError.Warning
                Case "01 2 3 02" ' Erreur recherche tagKeywordLang
                    Me._Message = My.Resources.Text.BrilavikError.Err_012302
                    Typ = TypError.Warning
                Case "01 2 3 03" ' Erreur Génération Creation_Keyword_Json
                    Me._Message = My.Resources.Text.BrilavikError.Err_012303
                    Typ = TypError.Fatal
                Case "01 2 3 04" ' Erreur Génération replacekeyword
                    Me._Message = My.Resources.Text.BrilavikError.Err_012304
                    Typ = TypError.Fatal

                ' All six "01 2 4" codes are Warnings, so ShowUserError shows them with the Err
                ' style.
                Case "01 2 4 01" ' Erreur chargement fichier plugin
                    Me._Message = My.Resources.Text.BrilavikError.Err_012401
                    Typ = TypError.Warning
                Case "01 2 4 02" ' Erreur lecture fichier index.json de la table tagFile
                    Me._Message = My.Resources.Text.BrilavikError.Err_012402
                    Typ = TypError.Warning
                Case "01 2 4 03" ' Erreur lecture nodeAJAxPlugin du fichier index.json
                    Me._Message = My.Resources.Text.BrilavikError.Err_012403
                    Typ = TypError.Warning
                Case "01 2 4 04" ' Erreur recherche du nodeAJaxPlugin du fichier index.json dans le CFG et 
                    Me._Message = My.Resources.Text.BrilavikError.Err_012404
                    Typ = TypError.Warning
                Case "01 2 4 05" ' Erreur lors de l'enregistrement du fichier CFG  
                    Me._Message = My.Resources.Text.BrilavikError.Err_012405
                    Typ = TypError.Warning
                Case "01 2 4 06" ' Erreur lors de l'enregistrement du fichier CFG  
                    Me._Message = My.Resources.Text.BrilavikError.Err_012406
                    Typ = TypError.Warning

                Case Else
                    Me._Message = My.Resources.Text.BrilavikError.Erreur
                    Me._Typ = TypError.Fatal
            End Select
        End Sub
        ''' <summary>
        ''' Handles "01 3". Several cases share a resource text, so two codes can show the same
        ''' message while CodeError still tells them apart.
        ''' </summary>
        Private Sub BrilavikFileSystem_WorkingSystem_Error()
            Select Case CodeError
                ' In the "01 3 0" group, 11 is Information, 12 to 15 and 21 to 24 are Failed, and
                ' 25 to 27 are Warnings.
                Case "01 3 0 11" ' Construction du menu
                    Me._Message = My.Resources.Text.BrilavikError.Err_013011
                    Typ = TypError.Information
                Case "01 3 0 12" ' Erreur test existence nodeMaster
                    Me._Message = My.Resources.Text.BrilavikError.Err_013012
                    Typ = TypError.Failed
                Case "01 3 0 13" ' Erreur test existence nodeLang
                    Me._Message = My.Resources.Text.BrilavikError.Err_013013
                    Typ = TypError.Failed
                Case "01 3 0 14" ' Erreur recherche du fichierMaster lors de la creation du menu
                    Me._Message = My.Resources.Text.BrilavikError.Err_013014
                    Typ = TypError.Failed
                Case "01 3 0 15" ' Erreur création du noeud lors de la création du menu
                    Me._Message = My.Resources.Text.BrilavikError.Err_013015
                    Typ = TypError.Failed

                Case "01 3 0 21" ' Erreur existence du fichier master.html
                    Me._Message = My.Resources.Text.BrilavikError.Err_013021
                    Typ = TypError.Failed
                Case "01 3 0 22" ' Erreur existence du fichier template
                    Me._Message = My.Resources.Text.BrilavikError.Err_013022
                    Typ = TypError.Failed
                Case "01 3 0 23" ' Erreur lecture des plugins 
                    Me._Message = My.Resources.Text.BrilavikError.Err_013023
                    Typ = TypError.Failed
                Case "01 3 0 24" ' Erreur lors de la réécriture des fichiers
                    Me._Message = My.Resources.Text.BrilavikError.Err_013024
                    Typ = TypError.Failed
                Case "01 3 0 25" ' Erreur création du fichier site.css
                    Me._Message = My.Resources.Text.BrilavikError.Err_013025
                    Typ = TypError.Warning
                Case "01 3 0 26" ' Erreur création du fichier site.css
                    Me._Message = My.Resources.Text.BrilavikError.Err_013026
                    Typ = TypError.Warning
                Case "01 3 0 27" ' Détection des plugins dans Template
                    Me._Message = My.Resources.Text.BrilavikError.Err_013027
                    Typ = TypError.Warning

                ' These two codes differ in severity: 01 is a Warning and 02 is Fatal.
                Case "01 3 1 01" ' Erreur de la mise à jour des mots clés
                    Me._Message = My.Resources.Text.BrilavikError.Err_013101
                    Typ = TypError.Warning
                Case "01 3 1 02" ' Erreur de la mise à jour des mots clés
                    Me._Message = My.Resources.Text.BrilavikError.Err_013102
                    Typ = TypError.Fatal

                Case "01 3 1 10"
                    Me._Message = My.Resources.Text.BrilavikError.Err_013110
                    Typ = TypError.Warning
                ' "01 3 1 21" and "01 3 1 22" both read Err_013120 with Failed, so the user sees
                ' the same text for either code.
                Case "01 3 1 21"
                    Me._Message = My.Resources.Text.BrilavikError.Err_013120
                    Typ = TypError.Failed
                Case "01 3 1 22"
                    Me._Message = My.Resources.Text.BrilavikError.Err_013120
                    Typ = TypError.Failed
                Case "01 3 1 23" ' Wokersystem_Exports_UpdateMotClef_Error2
                    Me._Message = My.Resources.Text.BrilavikError.Err_013123
                    Typ = TypError.Failed
                Case "01 3 1 24" ' Langue du fichier non existante (#5)
                    Me._Message = My.Resources.Text.BrilavikError.Err_013124
                    Typ = TypError.Warning
                Case "01 3 1 26" ' FileNotFound
                    Me._Message = My.Resources.Text.BrilavikError.Err_013126
                    Typ = TypError.Failed

                ' In the "01 3 3" group, 01 is Information, 02, 03 and 50 are Warnings, and the
                ' codes from 04 to 20 are Failed.
                Case "01 3 3 01"
                    Me._Message = My.Resources.Text.BrilavikError.Err_013301
                    Typ = TypError.Information
                Case "01 3 3 02"
                    Me._Message = My.Resources.Text.BrilavikError.Err_013302
                    Typ = TypError.Warning
                Case "01 3 3 03"
                    Me._Message = My.Resources.Text.BrilavikError.Err_013303
                    Typ = TypError.Warning
                Case "01 3 3 04"
                    Me._Message = My.Resources.Text.BrilavikError.Err_013304
                    Typ = TypError.Failed
                Case "01 3 3 11"
                    Me._Message = My.Resources.Text.BrilavikError.Err_013311
                    Typ = TypError.Failed
                Case "01 3 3 12"
                    Me._Message = My.Resources.Text.BrilavikError.Err_013312
                    Typ = TypError.Failed
                Case "01 3 3 13"
                    Me._Message = My.Resources.Text.BrilavikError.Err_013313
                    Typ = TypError.Failed
                Case "01 3 3 15"
                    Me._Message = My.Resources.Text.BrilavikError.Err_013315
                    Typ = TypError.Failed

                Case "01 3 3 20"
                    Me._Message = My.Resources.Text.BrilavikError.Err_013320
                    Typ = TypError.Failed

                Case "01 3 3 50"
                    Me._Message = My.Resources.Text.BrilavikError.Err_013350
                    Typ = TypError.Warning
                Case "12 3 4 56"  ' Test du système
                    Me._Message = My.Resources.Text.BrilavikError.Err_123456
                    Typ = TypError.Failed
                Case Else
                    Me._Message = My.Resources.Text.BrilavikError.Erreur
                    Me._Typ = TypError.Fatal

            End Select
        End Sub
        ''' <summary>
        ''' Handles "01 4". Three cases set only the text and leave Typ at None, which ShowUserError
        ''' shows with the Err style.
        ''' </summary>
        Private Sub BrilavikFileSystem_BrilavikConnection_Error()
            Select Case CodeError
                ' The "01 4 0" codes are Failed, except 12 and 13, which are Warnings.
                Case "01 4 0 01"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014001
                    Typ = TypError.Failed
                Case "01 4 0 02"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014002
                    Typ = TypError.Failed
                Case "01 4 0 03"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014003
                    Typ = TypError.Failed
                Case "01 4 0 04"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014004
                    Typ = TypError.Failed

                Case "01 4 0 11"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014011
                    Typ = TypError.Failed
                Case "01 4 0 12"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014012
                    Typ = TypError.Warning
                Case "01 4 0 13"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014013
                    Typ = TypError.Warning
                Case "01 4 0 14"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014014
                    Typ = TypError.Failed
                Case "01 4 0 21" ' Erreur BrilavikBdd Ajoute valeur dans table
                    Me._Message = My.Resources.Text.BrilavikError.Err_014021
                    Typ = TypError.Failed
                Case "01 4 0 22" ' Erreur dans la récupération de la dernière clé incrémenté
                    Me._Message = My.Resources.Text.BrilavikError.Err_014022
                    Typ = TypError.Failed

                ' In the "01 4 1" group, 02, 03 and 05 are Fatal, 04 is Failed, and 01, 12, 14, 15
                ' and 20 are Warnings.
                Case "01 4 1 01"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014101
                    Typ = TypError.Warning
                Case "01 4 1 02"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014102
                    Typ = TypError.Fatal
                Case "01 4 1 03"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014103
                    Typ = TypError.Fatal
                Case "01 4 1 04"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014104
                    Typ = TypError.Failed
                Case "01 4 1 05"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014105
                    Typ = TypError.Fatal
                Case "01 4 1 12"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014112
                    Typ = TypError.Warning
                    Typ = TypError.Warning
                Case "01 4 1 14"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014114
                    Typ = TypError.Warning
                Case "01 4 1 15"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014115
                    Typ = TypError.Warning
                Case "01 4 1 20" ' 016
                    Me._Message = My.Resources.Text.BrilavikError.Err_014120
                    Typ = TypError.Warning

                ' Codes 50 and 52 are Fatal, and 51 is Failed.
                Case "01 4 3 50"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014350
                    Typ = TypError.Fatal
                Case "01 4 3 51"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014351
                    Typ = TypError.Failed
                Case "01 4 3 52"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014352
                    Typ = TypError.Fatal
                ' Codes 53, 54 and 55 set no severity. Typ stays None, and the message box takes
                ' the Err style from the Case Else in ShowUserError.
                Case "01 4 3 53"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014353
                Case "01 4 3 54"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014354
                Case "01 4 3 55"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014355
                ' From here on, the severity is written to the backing field _Typ. For the
                ' auto-implemented Typ property this is the same as assigning the property.
                Case "01 4 3 56"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014356
                    Me._Typ = TypError.Failed
                Case "01 4 3 57"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014357
                    Me._Typ = TypError.Failed
                Case "01 4 3 58"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014358
                    Me._Typ = TypError.Failed
                Case "01 4 3 59"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014359
                    Me._Typ = TypError.Failed
                Case "01 4 3 60"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014360
                    Me._Typ = TypError.Failed
                Case "01 4 3 61"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014361
                    Me._Typ = TypError.Failed
                Case "01 4 3 62"
                    Me._Message = My.Resources.Text.BrilavikError.Err_014362
                    Me._Typ = TypError.Failed
                Case Else
                    Me._Message = My.Resources.Text.BrilavikError.Erreur
                    Me._Typ = TypError.Fatal
            End Select
        End Sub
        ''' <summary>
        ''' Handles "01 5". The groups follow the digit after the second space, from 0 to 5, and any
        ''' code not listed becomes the generic Fatal message.
        ''' </summary>
        Private Sub BrilavikFileSystem_Configuration_Error()
            Select Case CodeError
                ' In the "01 5 0" group up to 11, codes 01 and 06 to 11 are Fatal, and 02 to 05
                ' are Failed.
                Case "01 5 0 01"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015001
                    Typ = TypError.Fatal
                Case "01 5 0 02"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015002
                    Typ = TypError.Failed
                Case "01 5 0 03"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015003
                    Typ = TypError.Failed
                Case "01 5 0 04"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015004
                    Typ = TypError.Failed
                Case "01 5 0 05"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015005
                    Typ = TypError.Failed
                Case "01 5 0 06"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015006
                    Typ = TypError.Fatal
                Case "01 5 0 07" ' Erreur création répertoire
                    Me._Message = My.Resources.Text.BrilavikError.Err_015007
                    Typ = TypError.Fatal
                Case "01 5 0 08" ' Erreur création répertoire
                    Me._Message = My.Resources.Text.BrilavikError.Err_015008
                    Typ = TypError.Fatal
                Case "01 5 0 09" ' Erreur création répertoire
                    Me._Message = My.Resources.Text.BrilavikError.Err_015009
                    Typ = TypError.Fatal
                Case "01 5 0 10" ' Erreur sur les templates
                    Me._Message = My.Resources.Text.BrilavikError.Err_015010
                    Typ = TypError.Fatal
                Case "01 5 0 11" ' Erreur sur la création du fichier template.Cfg. Existant ? 
                    Me._Message = My.Resources.Text.BrilavikError.Err_015011
                    Typ = TypError.Fatal

                ' Codes 21 to 26 are all Failed.
                Case "01 5 0 21" ' Erreur dans la recherche des templates ?
                    Me._Message = My.Resources.Text.BrilavikError.Err_015021
                    Typ = TypError.Failed
                Case "01 5 0 22" ' Update te données à partir du fichier template.cfg.
                    Me._Message = My.Resources.Text.BrilavikError.Err_015022
                    Typ = TypError.Failed
                Case "01 5 0 23" ' Erreur sur la recherche des templates à updater ?
                    Me._Message = My.Resources.Text.BrilavikError.Err_015023
                    Typ = TypError.Failed
                Case "01 5 0 24" ' Erreur sur la récupération des fichiers keywords d'un template ?
                    Me._Message = My.Resources.Text.BrilavikError.Err_015024
                    Typ = TypError.Failed
                Case "01 5 0 25" ' Erreur création du fichier kernel
                    Me._Message = My.Resources.Text.BrilavikError.Err_015025
                    Typ = TypError.Failed
                Case "01 5 0 26" ' Erreur recherche du fichier master
                    Me._Message = My.Resources.Text.BrilavikError.Err_015026
                    Typ = TypError.Failed

                ' Codes 31 to 36 all read Err_015030 but differ in severity: 31, 33 and 34 are
                ' Fatal, and 32, 35 and 36 are Failed. ShowUserError shows both severities with
                ' the Critique box, so the user sees identical boxes.
                Case "01 5 0 31"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015030
                    Typ = TypError.Fatal
                Case "01 5 0 32"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015030
                    Typ = TypError.Failed
                Case "01 5 0 33"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015030
                    Typ = TypError.Fatal
                Case "01 5 0 34"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015030
                    Typ = TypError.Fatal
                Case "01 5 0 35"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015030
                    Typ = TypError.Failed
                Case "01 5 0 36"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015030
                    Typ = TypError.Failed
                Case "01 5 0 37"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015037
                    Typ = TypError.Failed

                ' Codes 70 to 72 are Warnings, shown with the Err style.
                Case "01 5 0 70"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015070
                    Typ = TypError.Warning
                Case "01 5 0 71"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015071
                    Typ = TypError.Warning
                Case "01 5 0 72"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015072
                    Typ = TypError.Warning

                ' In the "01 5 1" group, 00 is a Warning, 01 and 02 are Failed, and 03 is Fatal.
                Case "01 5 1 00"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015100
                    Typ = TypError.Warning
                Case "01 5 1 01"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015101
                    Typ = TypError.Failed
                Case "01 5 1 02"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015102
                    Typ = TypError.Failed
                Case "01 5 1 03"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015103
                    Typ = TypError.Fatal

                ' All seven "01 5 2" codes are Failed.
                Case "01 5 2 01"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015201
                    Typ = TypError.Failed
                Case "01 5 2 02"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015202
                    Typ = TypError.Failed
                Case "01 5 2 03"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015203
                    Typ = TypError.Failed
                Case "01 5 2 04"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015204
                    Typ = TypError.Failed
                Case "01 5 2 05"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015205
                    Typ = TypError.Failed
                Case "01 5 2 06"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015206
                    Typ = TypError.Failed
                Case "01 5 2 07"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015207
                    Typ = TypError.Failed

                ' In the "01 5 3" group, 01 to 10 are Failed, and 11 and 12 are Fatal.
                Case "01 5 3 01"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015301
                    Typ = TypError.Failed
                Case "01 5 3 02"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015302
                    Typ = TypError.Failed
                Case "01 5 3 03"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015303
                    Typ = TypError.Failed
                Case "01 5 3 04"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015304
                    Typ = TypError.Failed
                Case "01 5 3 10"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015310
                    Typ = TypError.Failed
                Case "01 5 3 11"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015311
                    Typ = TypError.Fatal
                Case "01 5 3 12"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015312
                    Typ = TypError.Fatal
                ' The "01 5 4" block writes Message through the property instead of _Message. All
                ' 21 codes in it, 01 to 21, are Failed.
                Case "01 5 4 01"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015401
                    Typ = TypError.Failed
                Case "01 5 4 02"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015402
                    Typ = TypError.Failed
                Case "01 5 4 03"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015403
                    Typ = TypError.Failed
                Case "01 5 4 04"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015404
                    Typ = TypError.Failed
                Case "01 5 4 05"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015405
                    Typ = TypError.Failed
                Case "01 5 4 06"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015406
                    Typ = TypError.Failed
                Case "01 5 4 07"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015407
                    Typ = TypError.Failed
                Case "01 5 4 08"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015408
                    Typ = TypError.Failed
                Case "01 5 4 09"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015409
                    Typ = TypError.Failed
                Case "01 5 4 10"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015410
                    Typ = TypError.Failed
                Case "01 5 4 11"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015411
                    Typ = TypError.Failed
                Case "01 5 4 12"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015412
                    Typ = TypError.Failed
                Case "01 5 4 13"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015413
                    Typ = TypError.Failed
                Case "01 5 4 14"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015414
                    Typ = TypError.Failed
                Case "01 5 4 15"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015415
                    Typ = TypError.Failed
                Case "01 5 4 16"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015416
                    Typ = TypError.Failed
                Case "01 5 4 17"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015417
                    Typ = TypError.Failed
                Case "01 5 4 18"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015418
                    Typ = TypError.Failed
                Case "01 5 4 19"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015419
                    Typ = TypError.Failed
                Case "01 5 4 20"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015420
                    Typ = TypError.Failed
                Case "01 5 4 21"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015421
                    Typ = TypError.Failed

                ' The only code whose group digit is 5.
                Case "01 5 5 01"
                    Me._Message = My.Resources.Text.BrilavikError.Err_015501
                    Typ = TypError.Failed
                Case Else
                    Me._Message = My.Resources.Text.BrilavikError.Erreur
                    Me._Typ = TypError.Fatal
            End Select
        End Sub
        ''' <summary>
        ''' Handles "01 6". Every listed code is a Warning and is shown with the Err style, while an
        ''' unlisted code becomes the generic Fatal message.
        ''' </summary>
        Private Sub BrilavikFileSystem_Garbage_Error()
            Select Case CodeError
                Case "01 6 1 01" ' Mauvaise table correspondance (voir procedure iziconnexion.error)
                    Me._Message = My.Resources.Text.BrilavikError.Err_016101
                    Typ = TypError.Warning
                Case "01 6 1 02" ' Mauvaise table correspondance (voir procedure iziconnexion.error)
                    Me._Message = My.Resources.Text.BrilavikError.Err_016102
                    Typ = TypError.Warning
                Case "01 6 2 00"  ' Clear deleted Keyword Table
                    Me._Message = My.Resources.Text.BrilavikError.Err_016200
                    Typ = TypError.Warning
                Case "01 6 2 01" ' File not found
                    Me._Message = My.Resources.Text.BrilavikError.Err_016201
                    Typ = TypError.Warning
                Case "01 6 2 02" ' Supression File de la table element
                    Me._Message = My.Resources.Text.BrilavikError.Err_016202
                    Typ = TypError.Warning
                Case Else
                    Me._Message = My.Resources.Text.BrilavikError.Erreur
                    Me._Typ = TypError.Fatal
            End Select
        End Sub
        ''' <summary>
        ''' Handles "01 7". All listed codes are Warnings except "01 7 0 04", which is Fatal.
        ''' </summary>
        Private Sub BrilavikFileSystem_LinksMap_Error()
            Select Case CodeError
                Case "01 7 0 00" ' Mauvaise table correspondance (voir procedure iziconnexion.error)
                    Me._Message = My.Resources.Text.BrilavikError.Err_017000
                    Typ = TypError.Warning
                Case "01 7 0 01" ' Supression linksMap_clear
                    Me._Message = My.Resources.Text.BrilavikError.Err_017001
                    Typ = TypError.Warning
                Case "01 7 0 02" ' Erreur supression iBaseTag
                    Me._Message = My.Resources.Text.BrilavikError.Err_017002
                    Typ = TypError.Warning
                Case "01 7 0 03" ' Erreur supression iBaseTag
                    Me._Message = My.Resources.Text.BrilavikError.Err_017003
                    Typ = TypError.Warning
                Case "01 7 0 04"
                    Me._Message = My.Resources.Text.BrilavikError.Err_017004
                    Typ = TypError.Fatal
                Case Else
                    Me._Message = My.Resources.Text.BrilavikError.Erreur
                    Me._Typ = TypError.Fatal
            End Select
        End Sub
        ''' <summary>
        ''' Handles "02 1" and has no Case Else. An unlisted code such as "02 1 0 02" keeps the
        ''' header text built in ReturnMessage, and Typ stays None. Each listed code is Failed.
        ''' </summary>
        Private Sub BrilavikForms()
            Select Case CodeError
                Case "02 1 0 01" ' Bug sur la puste du formulaire principal ReadForm
                    Me._Message = My.Resources.Text.BrilavikError.Err_021001
                    Typ = TypError.Failed
                Case "02 1 1 02" ' Bug dans la création du find result
                    Me._Message = My.Resources.Text.BrilavikError.Err_021102
                    Typ = TypError.Failed
                Case "02 1 1 03"
                    Me._Message = My.Resources.Text.BrilavikError.Err_021103
                    Typ = TypError.Failed
                Case "02 1 1 04"
                    Me._Message = My.Resources.Text.BrilavikError.Err_021104
                    Typ = TypError.Failed
                Case "02 1 1 05"
                    Me._Message = My.Resources.Text.BrilavikError.Err_021105
                    Typ = TypError.Failed
                Case "02 1 1 06"
                    Me._Message = My.Resources.Text.BrilavikError.Err_021106
                    Typ = TypError.Failed
                Case "02 1 1 07" ' Bug renommer le projet
                    Me._Message = My.Resources.Text.BrilavikError.Err_021107
                    Typ = TypError.Failed
            End Select
        End Sub
        ''' <summary>
        ''' Called for the "03 1" prefix. Like BrilavikForms it has no Case Else, so an unmatched
        ''' code keeps the header text and Typ stays None. Each listed code is Failed.
        ''' </summary>
        Private Sub WebElement()
            Select Case CodeError
                Case "03 1 0 01" ' Nodema introuvable
                    Me._Message = My.Resources.Text.BrilavikError.Err_031001
                    Typ = TypError.Failed
                Case "03 2 0 01"
                    Me._Message = My.Resources.Text.BrilavikError.Err_032001
                    Typ = TypError.Failed
                Case "03 3 0 01"
                    Me._Message = My.Resources.Text.BrilavikError.Err_033001
                    Typ = TypError.Failed
                Case "03 3 0 02"
                    Me._Message = My.Resources.Text.BrilavikError.Err_033002
                    Typ = TypError.Failed
            End Select
        End Sub

    End Class


    ''' <summary>
    ''' Resolves the code and shows it at once. The arguments follow the same rule as in
    ''' OMessage.New, where an empty string counts as not supplied. The last argument of each box
    ''' call is always an empty string.
    ''' </summary>
    Friend Shared Sub ShowUserError(codeErreur As String, Optional formatArgument0 As String = "", Optional formatArgument1 As String = "", Optional formatArgument2 As String = "")
        Dim mess As New OError.OMessage(codeErreur, formatArgument0, formatArgument1, formatArgument2)

        ' Only Fatal, Failed, Information and Log get a style of their own. Warning, None and the
        ' values from 16 upward all use the Err style. Example: "01 4 3 53" leaves Typ at None and
        ' lands in Case Else.
        Select Case mess.Typ
            Case OError.OMessage.TypError.Fatal, OError.OMessage.TypError.Failed
                ' Fatal and Failed share the Critique box.
                Modules.ModMsgBox.OEMsgBox(mess.Message, Modules.ModMsgBox.MsgBoxType.Critique, "")
            Case OError.OMessage.TypError.Information, OError.OMessage.TypError.Log
                ' Log is shown the same way as Information, not skipped.
                Modules.ModMsgBox.OEMsgBox(mess.Message, Modules.ModMsgBox.MsgBoxType.Info, "")
            Case OError.OMessage.TypError.Warning
                ' Warning uses the same Err style as the Case Else below.
                Modules.ModMsgBox.OEMsgBox(mess.Message, Modules.ModMsgBox.MsgBoxType.Err, "")
            Case Else
                Modules.ModMsgBox.OEMsgBox(mess.Message, Modules.ModMsgBox.MsgBoxType.Err, "")
        End Select
        ' Called after the box call, with the original code rather than the resolved message.
        OEBug.ShowLast(codeErreur)
    End Sub

End Class
