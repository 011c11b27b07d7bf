Namespace WebSite.Config
#Region "PHP Config"

    ''' <summary>
    ''' Configuration de base pour des installations PHP &amp; MySql
    ''' </summary>
    ''' <remarks></remarks>
    Public Class PHPConfigBase

        ''' <summary>
        ''' Liste de toutes les extensions supportées
        ''' </summary>
        ''' <remarks></remarks>
        Protected ExtensionList As List(Of String)

    End Class

    ''' <summary>
    ''' Cette classe permet de spécifier des prérequis pour les différents éléments de la structure.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class PHPRequirements

        ''' <summary>
        ''' Clé format "###" prérequise + "##" + version requise
        ''' Valeur = liste des éléments avec "," comme séparateur
        ''' </summary>
        ''' <remarks></remarks>
        Private _DictRequirements As Dictionary(Of String, String)

        ''' <summary>
        ''' Indique si la chaîne est vide ou nulle
        ''' </summary>
        ''' <param name="s"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Shared Function Str0(ByVal s As String) As Boolean
            ' Used for every name, version and list check below. Nothing and "" are treated alike.
            Return String.IsNullOrEmpty(s)
        End Function

        ''' <summary>
        ''' Complète la version au format "x.y.z"
        ''' </summary>
        ''' <param name="extVers"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ForceVersionFormat(ByVal extVers As String) As String

            ' Pads a version to three parts by counting dots: "5" becomes "5.0.0", "5.4" becomes
            ' "5.4.0", and "5.4.1" is unchanged. A Nothing argument throws on IndexOf.
            Dim pos As Integer = extVers.IndexOf(".")
            If pos < 0 Then
                extVers &= ".0.0"
            ElseIf extVers.IndexOf(".", pos + 1) < 0 Then
                extVers &= ".0"
            End If

            Return extVers

        End Function

        ''' <summary>
        ''' Obtient ou définit la clé format "###" prérequise + "##" + version requise
        ''' Valeur = liste des éléments avec "," comme séparateur
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DictRequirements() As Dictionary(Of String, String)
            Get
                ' Keys look like "NAME##version" with the name upper-cased. Values are
                ' comma-separated element IDs.
                If _DictRequirements Is Nothing Then _DictRequirements = New Dictionary(Of String, String)
                Return _DictRequirements
            End Get
            Set(ByVal value As Dictionary(Of String, String))
                _DictRequirements = value
            End Set
        End Property

        ''' <summary>
        ''' Cette fonction est utilisée pour effacer une liste vide à la construction d’une classe. La configuration suivante comprend les prérequis et il est nécessaire de les effacer avant de les ajouter. Un appel au AddRequirement pour ajouter la configuration existante peut être utilisé, mais c’est moins coûteux en traitement d’effacer le dictionnaire directement.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ClearRequirements()
            ' Goes through the property, so clearing also works when no dictionary existed yet.
            DictRequirements.Clear()
        End Sub

        ''' <summary>
        ''' Cette fonction est utilisée pour ajouter un prérequis au dictionnaire. Elle gère l’initialisation du dictionnaire si nécessaire, le formatage du prérequis, la gestion de la liste de l’élément prérequise et la gestion de la version de l'extension prérequise
        ''' </summary>
        ''' <param name="extName"></param>
        ''' <param name="extVers"></param>
        ''' <param name="elemID"></param>
        ''' <remarks></remarks>
        Public Sub AddRequirement(ByVal extName As String,
                        Optional ByVal extVers As String = "0.0.0",
                        Optional ByVal elemID As String = "")

            ' Si pas de prérequis alors sortir
            If Str0(extName) Then Exit Sub

            ' Si version vide alors "0.0.0"
            If Str0(extVers) Then extVers = "0.0.0"

            ' Création de la clé au format "PREREQUIS##VERSION"
            extName = extName.ToUpper
            ' The name is upper-cased but the version is kept as written, so "5.4" and "5.4.0"
            ' give two different keys.
            Dim key As String = extName & "##" & extVers
            Dim lst As String = If(DictRequirements.ContainsKey(key), DictRequirements(key), "")

            ' The first ID under a key is stored alone. Later IDs are appended after a comma.
            If Str0(lst) Then

                ' Si pas de clé existante alors on garde elemID telle quelle
                lst = elemID

            ElseIf Not Str0(lst) Then

                ' Si elemID déjà dans la liste alors sortir
                If lst = elemID Or (lst & ",").IndexOf("," & elemID & ",") >= 0 Then Exit Sub
                ' Before appending, lst = elemID catches a one-entry list. The comma search finds
                ' an ID at any position after the first.
                lst &= "," & elemID

            End If

            ' Enregistrement dans le dictionnaire
            DictRequirements(key) = lst

        End Sub

        ''' <summary>
        ''' Cette fonction est utilisée pour obtenir la version maximale demandée par une extension prérequises.
        ''' </summary>
        ''' <param name="extName"></param>
        ''' <param name="getMax">Vrai s’il faut récupérer la version maximum demandée, Faux pour récupérer la minimum</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetRequiredExtVersion(ByVal extName As String,
                                     Optional ByVal getMax As Boolean = True) As String

            ' Si pas de prérequis alors sortir
            If Str0(extName) Then Return ""

            extName = extName.ToUpper
            Dim vers As String = ""
            ' Keys are matched on the prefix "NAME##", so the name must be upper-cased the same
            ' way AddRequirement stored it.
            For Each key As String In DictRequirements.Keys
                If key.IndexOf(extName & "##") = 0 Then

                    ' Extraction de la version de la clé
                    Dim cur As String = key.Split(New String() {"##"}, StringSplitOptions.None)(1)

                    ' Enregistrement de la version souhaitée
                    If Str0(vers) Or (getMax Xor vers > cur) Then vers = cur

                End If
            Next

            Return vers

        End Function

        ''' <summary>
        ''' Cette fonction est utilisée pour obtenir une liste d’éléments qui demandent une extension avec une certaine version.
        ''' </summary>
        ''' <param name="extName"></param>
        ''' <param name="extVersMoreThan">L’élément a besoin d’une extension strictement supérieure à cette version</param>
        ''' <param name="mentionVers"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetElementsThatRequire(ByVal extName As String,
                                               Optional ByVal extVersMoreThan As String = "",
                                               Optional ByVal mentionVers As Boolean = False) As String

            ' Si pas de prérequis alors sortir
            If Str0(extName) Then Return ""

            extName = extName.ToUpper
            Dim lstElems As String = ""
            Dim sep As String = "; "
            For Each kvp As KeyValuePair(Of String, String) In DictRequirements
                Dim part As String() = kvp.Key.Split(New String() {"##"}, StringSplitOptions.None)

                ' Keys that do not split into exactly two parts on "##" are skipped. The version
                ' filter is also a text comparison, and the default "" lets every non-empty
                ' version through.
                If part.Length = 2 AndAlso
                    part(0) = extName AndAlso
                        part(1) > extVersMoreThan Then

                    ' Example: keys "PHP##5.4" → "a,b" and "PHP##7.0" → "c" with mentionVers give
                    ' "a,b(v5.4); c(v7.0)", in dictionary enumeration order.
                    lstElems &= kvp.Value
                    If mentionVers Then lstElems &= "(v" & part(1) & ")"
                    lstElems &= sep

                End If
            Next

            ' Drops the trailing "; " left by the loop. An empty result stays "".
            If Not Str0(lstElems) Then lstElems = lstElems.Substring(0, lstElems.Length - sep.Length)
            Return lstElems

        End Function

        ''' <summary>
        ''' Retourne la version minimale requise pour qu'un nouveau projet fonctionne.
        ''' </summary>
        ''' <param name="extName">Nom (pas extension en majuscule) de la librairie</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetExtMaxVersion(extName As String) As String

            ' Retour de l'information requise
            Return GetRequiredExtVersion(extName, True)

        End Function

        ''' <summary>
        ''' Récupère la liste des projets web nécessitant plus que la configuration existante.
        ''' </summary>
        ''' <param name="existingConfig"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetElementsRequiringMoreThan(ByVal existingConfig As PHPRequirements) As String
            Dim s As String = ""
            Dim sep As String = "." & Environment.NewLine

            Return s

        End Function

        ''' <summary>
        ''' Ajoute les prérequis qui sont données, les fusionne aux champs en cours.
        ''' </summary>
        ''' <param name="subReqs"></param>
        ''' <remarks></remarks>
        Public Sub AddSubRequirements(ByVal subReqs As PHPRequirements)

        End Sub

    End Class

    ''' <summary>
    ''' Informations de la machine sur laquelle est installée le serveur local Web
    ''' </summary>
    ''' <remarks></remarks>
    Public Class PHPServerConfigInfo

        ''' <summary>
        ''' Liste de toutes les extensions supportées
        ''' </summary>
        ''' <remarks></remarks>
        Protected ExtensionList As List(Of String)

    End Class

#End Region
End Namespace
