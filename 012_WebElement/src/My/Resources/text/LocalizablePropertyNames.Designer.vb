Option Strict On
Option Explicit On


Namespace My.Resources.text
    
    '''<summary>
    '''  A strongly-typed resource class, used for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class LocalizablePropertyNames
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WebElement.LocalizablePropertyNames", GetType(LocalizablePropertyNames).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Afficher la bordure de l&apos;élément?.
        '''</summary>
        Friend Shared ReadOnly Property _N001() As String
            Get
                Return ResourceManager.GetString("_N001", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Ajouter une marge conjointement à la bordure (BorderWidth+2)?.
        '''</summary>
        Friend Shared ReadOnly Property _N002() As String
            Get
                Return ResourceManager.GetString("_N002", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Définir ou lire le style de la bordure.
        '''</summary>
        Friend Shared ReadOnly Property _N003() As String
            Get
                Return ResourceManager.GetString("_N003", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Définir ou lire l&apos;épaisseur de la bordure en pixels.
        '''</summary>
        Friend Shared ReadOnly Property _N004() As String
            Get
                Return ResourceManager.GetString("_N004", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Définir ou lire la couleur de la bordure d&apos;un élément.
        '''</summary>
        Friend Shared ReadOnly Property _N005() As String
            Get
                Return ResourceManager.GetString("_N005", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Si vrai, le comportement du composant est activé, si faux, il est désactivé.
        '''</summary>
        Friend Shared ReadOnly Property _N006() As String
            Get
                Return ResourceManager.GetString("_N006", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Si true, un tooltip s&apos;affiche avec le contenu de cette propriété. Il se positionne a coté de l&apos;élément avec une flèche dessinée au début du tooltip.
        '''</summary>
        Friend Shared ReadOnly Property _N007() As String
            Get
                Return ResourceManager.GetString("_N007", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire la valeur actuel de la direction.
        '''</summary>
        Friend Shared ReadOnly Property _N010() As String
            Get
                Return ResourceManager.GetString("_N010", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à URL de la page a chargé.
        '''</summary>
        Friend Shared ReadOnly Property _N012() As String
            Get
                Return ResourceManager.GetString("_N012", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Le texte affiche.
        '''</summary>
        Friend Shared ReadOnly Property _N013() As String
            Get
                Return ResourceManager.GetString("_N013", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à La valeur du composant.
        '''</summary>
        Friend Shared ReadOnly Property _N014() As String
            Get
                Return ResourceManager.GetString("_N014", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Index dans z. Le niveau de superposition.
        '''</summary>
        Friend Shared ReadOnly Property _N015() As String
            Get
                Return ResourceManager.GetString("_N015", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le texte selectionné.
        '''</summary>
        Friend Shared ReadOnly Property _N016() As String
            Get
                Return ResourceManager.GetString("_N016", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire la position selectionné.
        '''</summary>
        Friend Shared ReadOnly Property _N017() As String
            Get
                Return ResourceManager.GetString("_N017", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Type d&apos;informationœdates, nombre, email... .
        '''</summary>
        Friend Shared ReadOnly Property _N018() As String
            Get
                Return ResourceManager.GetString("_N018", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Le texte semi-grisé qui se trouve dans un champ avant la saisie de valeur.
        '''</summary>
        Friend Shared ReadOnly Property _N019() As String
            Get
                Return ResourceManager.GetString("_N019", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Validation automatique lors de l&apos;utilisation de searctype.
        '''</summary>
        Friend Shared ReadOnly Property _N020() As String
            Get
                Return ResourceManager.GetString("_N020", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Permet de valider ou de lire le maximum possible pour les types numeric ou datetime.
        '''</summary>
        Friend Shared ReadOnly Property _N021() As String
            Get
                Return ResourceManager.GetString("_N021", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Permet de valider ou de lire le minimum possible pour les types numeric ou datetime.
        '''</summary>
        Friend Shared ReadOnly Property _N022() As String
            Get
                Return ResourceManager.GetString("_N022", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Permet de valider ou de lire un taux de progression entre minimum et maximum pour un element progressbar.
        '''</summary>
        Friend Shared ReadOnly Property _N023() As String
            Get
                Return ResourceManager.GetString("_N023", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Permet de valider ou de lire le pas d&apos;incrémentation par levier.
        '''</summary>
        Friend Shared ReadOnly Property _N024() As String
            Get
                Return ResourceManager.GetString("_N024", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Permet de valider ou de lire si le numerique recherché n&apos;est pas null.
        '''</summary>
        Friend Shared ReadOnly Property _N025() As String
            Get
                Return ResourceManager.GetString("_N025", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Permet de valider ou de lire la valeur.
        '''</summary>
        Friend Shared ReadOnly Property _N026() As String
            Get
                Return ResourceManager.GetString("_N026", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Permet d&apos;identifier le composant.
        '''</summary>
        Friend Shared ReadOnly Property _N027() As String
            Get
                Return ResourceManager.GetString("_N027", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à ValeurExacte.
        '''</summary>
        Friend Shared ReadOnly Property _N028() As String
            Get
                Return ResourceManager.GetString("_N028", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Permet d&apos;utiliser propertygrid pour afficher les propriétés du composant.
        '''</summary>
        Friend Shared ReadOnly Property _N030() As String
            Get
                Return ResourceManager.GetString("_N030", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Permet de lire ou de valider une information en tant que type entier.
        '''</summary>
        Friend Shared ReadOnly Property _N036() As String
            Get
                Return ResourceManager.GetString("_N036", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Type d&apos;horaire client demandé.
        '''</summary>
        Friend Shared ReadOnly Property _N037() As String
            Get
                Return ResourceManager.GetString("_N037", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Le status actuel du composant.
        '''</summary>
        Friend Shared ReadOnly Property _N038() As String
            Get
                Return ResourceManager.GetString("_N038", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Permet de valider ou de lire la valeur du {WeValue}.
        '''</summary>
        Friend Shared ReadOnly Property _N039() As String
            Get
                Return ResourceManager.GetString("_N039", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Permet de lire ou de valider la valeure saisie avec le convertisseur EnuTimerEvent.
        '''</summary>
        Friend Shared ReadOnly Property _N040() As String
            Get
                Return ResourceManager.GetString("_N040", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le status du composant combo.
        '''</summary>
        Friend Shared ReadOnly Property _N042() As String
            Get
                Return ResourceManager.GetString("_N042", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire le type de validation.
        '''</summary>
        Friend Shared ReadOnly Property _N044() As String
            Get
                Return ResourceManager.GetString("_N044", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Permet de valider ou de lire les heureures minutes secondes.
        '''</summary>
        Friend Shared ReadOnly Property _N045() As String
            Get
                Return ResourceManager.GetString("_N045", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire l&apos;image déclaré dans les ressources.
        '''</summary>
        Friend Shared ReadOnly Property _N046() As String
            Get
                Return ResourceManager.GetString("_N046", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire si l&apos;implantation est sur deux colonnes.
        '''</summary>
        Friend Shared ReadOnly Property _N047() As String
            Get
                Return ResourceManager.GetString("_N047", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le passage ou non des clicks de la bordure vers les éléments de l&apos;implantation.
        '''</summary>
        Friend Shared ReadOnly Property _N048() As String
            Get
                Return ResourceManager.GetString("_N048", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir la mode d&apos;affichage classic ou cas à cocher ou accordéon.
        '''</summary>
        Friend Shared ReadOnly Property _N049() As String
            Get
                Return ResourceManager.GetString("_N049", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir le nom de la page accessible avec l&apos;url /xml/element n°id.
        '''</summary>
        Friend Shared ReadOnly Property _N050() As String
            Get
                Return ResourceManager.GetString("_N050", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir le nom court de la page accessible avec l&apos;url /app/nomcourt de la page.
        '''</summary>
        Friend Shared ReadOnly Property _N051() As String
            Get
                Return ResourceManager.GetString("_N051", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir si la page est accessible en mode anonyme sans logon.
        '''</summary>
        Friend Shared ReadOnly Property _N052() As String
            Get
                Return ResourceManager.GetString("_N052", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir la classe de style css.
        '''</summary>
        Friend Shared ReadOnly Property _N054() As String
            Get
                Return ResourceManager.GetString("_N054", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire l&apos;e référence en base de données.
        '''</summary>
        Friend Shared ReadOnly Property _N056() As String
            Get
                Return ResourceManager.GetString("_N056", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à True pour soumettre le formulaire.
        '''</summary>
        Friend Shared ReadOnly Property _N057() As String
            Get
                Return ResourceManager.GetString("_N057", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire l&apos;Entité.
        '''</summary>
        Friend Shared ReadOnly Property _N061() As String
            Get
                Return ResourceManager.GetString("_N061", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Avoir une ligne de titre.
        '''</summary>
        Friend Shared ReadOnly Property _N062() As String
            Get
                Return ResourceManager.GetString("_N062", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Définir ou lire le titre de la zone.
        '''</summary>
        Friend Shared ReadOnly Property _N063() As String
            Get
                Return ResourceManager.GetString("_N063", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Avoir ou non un pied de page.
        '''</summary>
        Friend Shared ReadOnly Property _N065() As String
            Get
                Return ResourceManager.GetString("_N065", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir le HTML de la barre de navigation.
        '''</summary>
        Friend Shared ReadOnly Property _N069() As String
            Get
                Return ResourceManager.GetString("_N069", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Mise en lecture seule d&apos;un formulaire.
        '''</summary>
        Friend Shared ReadOnly Property _N070() As String
            Get
                Return ResourceManager.GetString("_N070", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Changement de formulaire.
        '''</summary>
        Friend Shared ReadOnly Property _N071() As String
            Get
                Return ResourceManager.GetString("_N071", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Tracé d&apos;un composant.
        '''</summary>
        Friend Shared ReadOnly Property _N072() As String
            Get
                Return ResourceManager.GetString("_N072", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à La position bas du composant.
        '''</summary>
        Friend Shared ReadOnly Property _N075() As String
            Get
                Return ResourceManager.GetString("_N075", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir la hauteur en pixels d&apos;un composant.
        '''</summary>
        Friend Shared ReadOnly Property _N078() As String
            Get
                Return ResourceManager.GetString("_N078", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir la largeur en pixels d&apos;un composant.
        '''</summary>
        Friend Shared ReadOnly Property _N079() As String
            Get
                Return ResourceManager.GetString("_N079", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Permet d’identifier le formulaire ou la fenêtre.
        '''</summary>
        Friend Shared ReadOnly Property _N080() As String
            Get
                Return ResourceManager.GetString("_N080", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Permet de lire ou paramétrer la largeur minimale en pixels du composant autorisée au tabulateur permettant le redimensionnement.
        '''</summary>
        Friend Shared ReadOnly Property _N082() As String
            Get
                Return ResourceManager.GetString("_N082", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Permet d’identifier le composant parent.
        '''</summary>
        Friend Shared ReadOnly Property _N083() As String
            Get
                Return ResourceManager.GetString("_N083", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir la couleur d&apos;arrière plan en syntaxe html, ex: #FF7A75.
        '''</summary>
        Friend Shared ReadOnly Property _N084() As String
            Get
                Return ResourceManager.GetString("_N084", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Vrai pour centrer l&apos;élément.
        '''</summary>
        Friend Shared ReadOnly Property _N085() As String
            Get
                Return ResourceManager.GetString("_N085", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Si vrai paint a dessiné sur le contrôle.
        '''</summary>
        Friend Shared ReadOnly Property _N086() As String
            Get
                Return ResourceManager.GetString("_N086", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à La position gauche du composant.
        '''</summary>
        Friend Shared ReadOnly Property _N087() As String
            Get
                Return ResourceManager.GetString("_N087", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Largeur maximale en pixels du composant autorisée au déplacement des tabulateurs.
        '''</summary>
        Friend Shared ReadOnly Property _N088() As String
            Get
                Return ResourceManager.GetString("_N088", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Hauteur minimal en pixels du composant autorisée au déplacement des tabulateurs.
        '''</summary>
        Friend Shared ReadOnly Property _N089() As String
            Get
                Return ResourceManager.GetString("_N089", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir si le composant est déplaceable sur la page grace au tabuleur haut de la fenetre par defaut.
        '''</summary>
        Friend Shared ReadOnly Property _N090() As String
            Get
                Return ResourceManager.GetString("_N090", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à La position depuis le haut du composant.
        '''</summary>
        Friend Shared ReadOnly Property _N091() As String
            Get
                Return ResourceManager.GetString("_N091", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Hauteur maximale en pixels du composant autorisée au déplacement des tabulateurs.
        '''</summary>
        Friend Shared ReadOnly Property _N092() As String
            Get
                Return ResourceManager.GetString("_N092", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Largeur minimale en pixels du composant autorisée au déplacement des tabulateurs.
        '''</summary>
        Friend Shared ReadOnly Property _N093() As String
            Get
                Return ResourceManager.GetString("_N093", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir le style css supplémentaire.
        '''</summary>
        Friend Shared ReadOnly Property _N094() As String
            Get
                Return ResourceManager.GetString("_N094", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à La taille de la police en pixels.
        '''</summary>
        Friend Shared ReadOnly Property _N095() As String
            Get
                Return ResourceManager.GetString("_N095", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Le nom de la police.
        '''</summary>
        Friend Shared ReadOnly Property _N096() As String
            Get
                Return ResourceManager.GetString("_N096", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir le type de validation data annotation, $, compare, cas à cocher, date heure, email, numerique, requise et zip.
        '''</summary>
        Friend Shared ReadOnly Property _N098() As String
            Get
                Return ResourceManager.GetString("_N098", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir la donnée par défaut de la propriété WEDateTime.
        '''</summary>
        Friend Shared ReadOnly Property _N099() As String
            Get
                Return ResourceManager.GetString("_N099", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir la couleur actuel affecté au style color.
        '''</summary>
        Friend Shared ReadOnly Property _N101() As String
            Get
                Return ResourceManager.GetString("_N101", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Permet de lire ou paramétrer l&apos;arrière-plan du composant. #FFFFFF. Blanc par default.
        '''</summary>
        Friend Shared ReadOnly Property _N102() As String
            Get
                Return ResourceManager.GetString("_N102", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à en lecture seule la hauteur actuel.
        '''</summary>
        Friend Shared ReadOnly Property _N103() As String
            Get
                Return ResourceManager.GetString("_N103", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir l&apos;état du composant Visible, Lecture seul ou hidden.
        '''</summary>
        Friend Shared ReadOnly Property _N104() As String
            Get
                Return ResourceManager.GetString("_N104", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire la validation automatique.
        '''</summary>
        Friend Shared ReadOnly Property _N105() As String
            Get
                Return ResourceManager.GetString("_N105", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir la largeur actuel.
        '''</summary>
        Friend Shared ReadOnly Property _N107() As String
            Get
                Return ResourceManager.GetString("_N107", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire le nom du type.
        '''</summary>
        Friend Shared ReadOnly Property _N108() As String
            Get
                Return ResourceManager.GetString("_N108", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir la taille d&apos;un colonnage.
        '''</summary>
        Friend Shared ReadOnly Property _N112() As String
            Get
                Return ResourceManager.GetString("_N112", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Utiliser les accesseurs publiques pour le dessin intelligent. Dessin mathématique et non manuel.
        '''</summary>
        Friend Shared ReadOnly Property _N113() As String
            Get
                Return ResourceManager.GetString("_N113", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Paramétrer un l&apos;implantation avec des colonnes.
        '''</summary>
        Friend Shared ReadOnly Property _N114() As String
            Get
                Return ResourceManager.GetString("_N114", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Renvoie les colonnages csv.
        '''</summary>
        Friend Shared ReadOnly Property _N115() As String
            Get
                Return ResourceManager.GetString("_N115", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir la taille par défaut d&apos;une colonne sans taille définie.
        '''</summary>
        Friend Shared ReadOnly Property _N116() As String
            Get
                Return ResourceManager.GetString("_N116", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Si True, Fourni le label dans le control panel avec sa définition dans le theme visual studio du design en cours. Si false la classe WidgetLabel panel header est utilisé à la place.
        '''</summary>
        Friend Shared ReadOnly Property _N117() As String
            Get
                Return ResourceManager.GetString("_N117", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir le positionnement horizontal classique: left, center ou right.
        '''</summary>
        Friend Shared ReadOnly Property _N118() As String
            Get
                Return ResourceManager.GetString("_N118", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir le positionnement horizontal grille: right, left, above, bottom, under ...
        '''</summary>
        Friend Shared ReadOnly Property _N119() As String
            Get
                Return ResourceManager.GetString("_N119", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _N120() As String
            Get
                Return ResourceManager.GetString("_N120", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _N121() As String
            Get
                Return ResourceManager.GetString("_N121", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Si le contrôle est expansé ou collapsé.
        '''</summary>
        Friend Shared ReadOnly Property _N122() As String
            Get
                Return ResourceManager.GetString("_N122", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _N123() As String
            Get
                Return ResourceManager.GetString("_N123", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _N124() As String
            Get
                Return ResourceManager.GetString("_N124", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _N125() As String
            Get
                Return ResourceManager.GetString("_N125", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir l&apos;icône du tabulateur flottant de la page.
        '''</summary>
        Friend Shared ReadOnly Property _N126() As String
            Get
                Return ResourceManager.GetString("_N126", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _N127() As String
            Get
                Return ResourceManager.GetString("_N127", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _N128() As String
            Get
                Return ResourceManager.GetString("_N128", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Retaillage à la hauteur si True cela a pour action de remplir la hauteur du conteneur.
        '''</summary>
        Friend Shared ReadOnly Property _N129() As String
            Get
                Return ResourceManager.GetString("_N129", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Position verticale: Sommet, Milieu ou pied. (top, bottom ou middle).
        '''</summary>
        Friend Shared ReadOnly Property _N130() As String
            Get
                Return ResourceManager.GetString("_N130", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Classes css ajouté à la raz lors de la demande d&apos;un nouveau rendu.
        '''</summary>
        Friend Shared ReadOnly Property _N131() As String
            Get
                Return ResourceManager.GetString("_N131", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Classes css ajoutée au composant à sa raz à la page ou son parent.
        '''</summary>
        Friend Shared ReadOnly Property _N132() As String
            Get
                Return ResourceManager.GetString("_N132", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à True si les classes supplémentaires propre à chaque composant ont été ajoutés.
        '''</summary>
        Friend Shared ReadOnly Property _N133() As String
            Get
                Return ResourceManager.GetString("_N133", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à True si le thème spécial pour element css a été appliqué.
        '''</summary>
        Friend Shared ReadOnly Property _N134() As String
            Get
                Return ResourceManager.GetString("_N134", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Un objet est obligatoire pour ajouter une colonne.
        '''</summary>
        Friend Shared ReadOnly Property _N135() As String
            Get
                Return ResourceManager.GetString("_N135", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Un objet est obligatoire pour ajouter un contrôle.
        '''</summary>
        Friend Shared ReadOnly Property _N136() As String
            Get
                Return ResourceManager.GetString("_N136", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à La validation automatique a dû être annulé.
        '''</summary>
        Friend Shared ReadOnly Property _N137() As String
            Get
                Return ResourceManager.GetString("_N137", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Position verticale: En haut au centre ou en bas. (top, bottom ou middle).
        '''</summary>
        Friend Shared ReadOnly Property _N138() As String
            Get
                Return ResourceManager.GetString("_N138", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à La hauteur du tabulateur chargé / aranchi en ligne. 0 pour laisser libre.
        '''</summary>
        Friend Shared ReadOnly Property _N139() As String
            Get
                Return ResourceManager.GetString("_N139", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou écrire la propriété Bootstrap offset-fx-n. fx une lettres xs, sm, ms ou lg. La valeur numèrique est un intervalle de 0 à 12. Exemple offset-sm-3 correspond a s&apos;éloigner de 25% à partir de la gauche.
        '''</summary>
        Friend Shared ReadOnly Property _N140() As String
            Get
                Return ResourceManager.GetString("_N140", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou écrire les propriétés Bootstrap offset-fx-n. Elles définissent si un colonnage est actif. Gamme de valeurs sm, md, lg. Chaine sous la forme CSV. Ex: &quot;sm,lg&quot;.
        '''</summary>
        Friend Shared ReadOnly Property _N141() As String
            Get
                Return ResourceManager.GetString("_N141", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à permet d&apos;ajouter la class Bootstrap offset-fx-3
        '''</summary>
        Friend Shared ReadOnly Property _N142() As String
            Get
                Return ResourceManager.GetString("_N142", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Grille standard de 12 colonnes.
        '''</summary>
        Friend Shared ReadOnly Property _N143() As String
            Get
                Return ResourceManager.GetString("_N143", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Grille décale de 4.
        '''</summary>
        Friend Shared ReadOnly Property _N144() As String
            Get
                Return ResourceManager.GetString("_N144", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir le type de formulaire intégré à l&apos;implantation.
        '''</summary>
        Friend Shared ReadOnly Property _N145() As String
            Get
                Return ResourceManager.GetString("_N145", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Lire ou définir le type de connexion.
        '''</summary>
        Friend Shared ReadOnly Property _N146() As String
            Get
                Return ResourceManager.GetString("_N146", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le déscripteur.
        '''</summary>
        Friend Shared ReadOnly Property _N147() As String
            Get
                Return ResourceManager.GetString("_N147", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire les informations.
        '''</summary>
        Friend Shared ReadOnly Property _N148() As String
            Get
                Return ResourceManager.GetString("_N148", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire l&apos;entête du template.
        '''</summary>
        Friend Shared ReadOnly Property _N149() As String
            Get
                Return ResourceManager.GetString("_N149", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le corps du template.
        '''</summary>
        Friend Shared ReadOnly Property _N150() As String
            Get
                Return ResourceManager.GetString("_N150", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le piedde page du template.
        '''</summary>
        Friend Shared ReadOnly Property _N151() As String
            Get
                Return ResourceManager.GetString("_N151", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le système squelette.
        '''</summary>
        Friend Shared ReadOnly Property _N152() As String
            Get
                Return ResourceManager.GetString("_N152", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Un peu complexe. Valide ou lire l&apos;ensemble HTML de chaque ligne du tableau.
        '''</summary>
        Friend Shared ReadOnly Property _N153() As String
            Get
                Return ResourceManager.GetString("_N153", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire la propriété MasterContent.
        '''</summary>
        Friend Shared ReadOnly Property _N154() As String
            Get
                Return ResourceManager.GetString("_N154", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le délai de récupération des informations TIMERMODE = 0.
        '''</summary>
        Friend Shared ReadOnly Property _N155() As String
            Get
                Return ResourceManager.GetString("_N155", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire l&apos;uri du webservice lié.
        '''</summary>
        Friend Shared ReadOnly Property _N156() As String
            Get
                Return ResourceManager.GetString("_N156", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire l&apos;uri du webservice de suppression.
        '''</summary>
        Friend Shared ReadOnly Property _N157() As String
            Get
                Return ResourceManager.GetString("_N157", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le durée de transition.
        '''</summary>
        Friend Shared ReadOnly Property _N158() As String
            Get
                Return ResourceManager.GetString("_N158", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le bouton d&apos;accès au compendium.
        '''</summary>
        Friend Shared ReadOnly Property _N159() As String
            Get
                Return ResourceManager.GetString("_N159", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le tpar.
        '''</summary>
        Friend Shared ReadOnly Property _N160() As String
            Get
                Return ResourceManager.GetString("_N160", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire la propriété éditable.
        '''</summary>
        Friend Shared ReadOnly Property _N161() As String
            Get
                Return ResourceManager.GetString("_N161", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire la mode de querystring.
        '''</summary>
        Friend Shared ReadOnly Property _N162() As String
            Get
                Return ResourceManager.GetString("_N162", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le délai de récupération de nouvelle checksum en ms.
        '''</summary>
        Friend Shared ReadOnly Property _N163() As String
            Get
                Return ResourceManager.GetString("_N163", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire la mode de rafrichissement de la table en mode interval ou checksum.
        '''</summary>
        Friend Shared ReadOnly Property _N164() As String
            Get
                Return ResourceManager.GetString("_N164", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _N165() As String
            Get
                Return ResourceManager.GetString("_N165", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _N166() As String
            Get
                Return ResourceManager.GetString("_N166", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à valider ou lire le template à utiliser pour le composant de données.
        '''</summary>
        Friend Shared ReadOnly Property _N167() As String
            Get
                Return ResourceManager.GetString("_N167", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Comportements des onglets avec plusieurs instance: Une instance par données, une seule et unique, une onglet par données, choix utilisateur.
        '''</summary>
        Friend Shared ReadOnly Property _N168() As String
            Get
                Return ResourceManager.GetString("_N168", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le nom d&apos;une colonne.
        '''</summary>
        Friend Shared ReadOnly Property _N169() As String
            Get
                Return ResourceManager.GetString("_N169", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire si un tri est autorisé pour cette colonne.
        '''</summary>
        Friend Shared ReadOnly Property _N170() As String
            Get
                Return ResourceManager.GetString("_N170", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire si le filtre est autorisé sur cette colonne.
        '''</summary>
        Friend Shared ReadOnly Property _N171() As String
            Get
                Return ResourceManager.GetString("_N171", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire la marge interne.
        '''</summary>
        Friend Shared ReadOnly Property _N172() As String
            Get
                Return ResourceManager.GetString("_N172", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le type d&apos;alignement.
        '''</summary>
        Friend Shared ReadOnly Property _N173() As String
            Get
                Return ResourceManager.GetString("_N173", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le nom de la page sur laquelle la jointure est effecuée.
        '''</summary>
        Friend Shared ReadOnly Property _N174() As String
            Get
                Return ResourceManager.GetString("_N174", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire l&apos;état d&apos;affichage de la colonne avant une demande de en cours dans un element.
        '''</summary>
        Friend Shared ReadOnly Property _N175() As String
            Get
                Return ResourceManager.GetString("_N175", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Gestion apropriée du passage dans un thread différent du héritage vers Webelement.
        '''</summary>
        Friend Shared ReadOnly Property _N176() As String
            Get
                Return ResourceManager.GetString("_N176", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Perte de la portée dans le raisonnement.
        '''</summary>
        Friend Shared ReadOnly Property _N177() As String
            Get
                Return ResourceManager.GetString("_N177", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Ajout d&apos;element à Webelement.
        '''</summary>
        Friend Shared ReadOnly Property _N178() As String
            Get
                Return ResourceManager.GetString("_N178", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Amélioration possible au niveau de WidgetGrid en ajoutant un DataView sous jaccente, allégeant Webelement et optimisant les performances.
        '''</summary>
        Friend Shared ReadOnly Property _N179() As String
            Get
                Return ResourceManager.GetString("_N179", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire l&apos;Id du dernier élément cliqué dans le navigateur.
        '''</summary>
        Friend Shared ReadOnly Property _N180() As String
            Get
                Return ResourceManager.GetString("_N180", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire la liste des tabulateur chargés.
        '''</summary>
        Friend Shared ReadOnly Property _N181() As String
            Get
                Return ResourceManager.GetString("_N181", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire la variable de session switchuser.
        '''</summary>
        Friend Shared ReadOnly Property _N182() As String
            Get
                Return ResourceManager.GetString("_N182", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire la variable de session systemuser.
        '''</summary>
        Friend Shared ReadOnly Property _N183() As String
            Get
                Return ResourceManager.GetString("_N183", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire la variable de session tempuser.
        '''</summary>
        Friend Shared ReadOnly Property _N184() As String
            Get
                Return ResourceManager.GetString("_N184", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire la variable de session envtypconnexion.
        '''</summary>
        Friend Shared ReadOnly Property _N185() As String
            Get
                Return ResourceManager.GetString("_N185", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire la version CSS du framework.
        '''</summary>
        Friend Shared ReadOnly Property _N186() As String
            Get
                Return ResourceManager.GetString("_N186", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le nom du client.
        '''</summary>
        Friend Shared ReadOnly Property _N187() As String
            Get
                Return ResourceManager.GetString("_N187", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire la valeur du client.
        '''</summary>
        Friend Shared ReadOnly Property _N188() As String
            Get
                Return ResourceManager.GetString("_N188", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire la template sur lequel va se greffer les tabulateurs.
        '''</summary>
        Friend Shared ReadOnly Property _N189() As String
            Get
                Return ResourceManager.GetString("_N189", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le maximum de tabulateurs.
        '''</summary>
        Friend Shared ReadOnly Property _N190() As String
            Get
                Return ResourceManager.GetString("_N190", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire si cette page est accessible en annonyme.
        '''</summary>
        Friend Shared ReadOnly Property _N191() As String
            Get
                Return ResourceManager.GetString("_N191", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le CSS récuperé dans la feuille de style chargé pour l&apos;utilisation dans le template dynamique.
        '''</summary>
        Friend Shared ReadOnly Property _N192() As String
            Get
                Return ResourceManager.GetString("_N192", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le nombre de formulaire imbriqués.
        '''</summary>
        Friend Shared ReadOnly Property _N193() As String
            Get
                Return ResourceManager.GetString("_N193", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire la page avec laquelle doit s&apos;ouvrir le tabulateur.
        '''</summary>
        Friend Shared ReadOnly Property _N194() As String
            Get
                Return ResourceManager.GetString("_N194", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire l&apos;HTML récupéré sur le container data-we-pageclone.
        '''</summary>
        Friend Shared ReadOnly Property _N195() As String
            Get
                Return ResourceManager.GetString("_N195", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le tabulator HTML.
        '''</summary>
        Friend Shared ReadOnly Property _N196() As String
            Get
                Return ResourceManager.GetString("_N196", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Script complémentaire au Banco html récupéré et stocké dans innerhtmlstartup.
        '''</summary>
        Friend Shared ReadOnly Property _N197() As String
            Get
                Return ResourceManager.GetString("_N197", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le bloc chargé (Required, BoxRequired/AlertRequired).
        '''</summary>
        Friend Shared ReadOnly Property _N198() As String
            Get
                Return ResourceManager.GetString("_N198", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire si on injecte du code dans le behind et que l&apos;appel d&apos;un webservice/handlers si c&apos;est un parcours.
        '''</summary>
        Friend Shared ReadOnly Property _N199() As String
            Get
                Return ResourceManager.GetString("_N199", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le type d&apos;auto completion par defaut InnerContains, Starts, Equals, EndsWith.
        '''</summary>
        Friend Shared ReadOnly Property _N201() As String
            Get
                Return ResourceManager.GetString("_N201", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le code HTML du header.
        '''</summary>
        Friend Shared ReadOnly Property _N202() As String
            Get
                Return ResourceManager.GetString("_N202", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le code HTML du Footer.
        '''</summary>
        Friend Shared ReadOnly Property _N203() As String
            Get
                Return ResourceManager.GetString("_N203", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le maintien des valeurs dans la requete avant un rafraichissement.
        '''</summary>
        Friend Shared ReadOnly Property _N204() As String
            Get
                Return ResourceManager.GetString("_N204", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le maintien des paramètres de commandes post backup avant de lancer un rafraichissement de page.
        '''</summary>
        Friend Shared ReadOnly Property _N205() As String
            Get
                Return ResourceManager.GetString("_N205", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une chaîne localisée semblable à Valider ou lire le type de facette.
        '''</summary>
        Friend Shared ReadOnly Property _N206() As String
            Get
                Return ResourceManager.GetString("_N206", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
