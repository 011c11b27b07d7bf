' Keeps the site's languages as an ArrayList of Language objects. One entry is flagged as default;
' its Code is replaced by "DEFAULT" while TrueCode keeps the real code. Every read of ListLanguage
' goes through a getter that builds the built-in set on first use and deduplicates by TrueCode,
' and every assignment through the setter reruns that deduplication. Reordering operations build a
' new ArrayList (default first, then active, then inactive) and assign it back, which also
' regenerates a random update marker; additions and edits regenerate it through OnModified.
Imports zenleTro.Tools.Enu
Imports zenleTro.Modules
Namespace WebSite.Config
    <Serializable()>
    Public Class ListOfLanguage
        Implements IDisposable

        ''' <summary>
        ''' Backing list of Language objects; read it through ListLanguage so it is created and
        ''' deduplicated before use.
        ''' </summary>
        Dim _ListLanguage As ArrayList

        ''' <summary>
        ''' Random value from 1 to 1999999999 that changes when the list is modified; 0 means not
        ''' generated yet.
        ''' </summary>
        Dim _SiteLangListUpdateMarker As Integer

        ''' <summary>
        ''' The first read creates the list and fills it with the built-in languages. Deduplication
        ''' runs only while _ListFixed is False, which only first creation and the setter reset, so
        ''' entries appended later through the Add methods are not deduplicated until the next
        ''' assignment.
        ''' </summary>
        Friend Property ListLanguage() As ArrayList
            Get
                If _ListLanguage Is Nothing Then
                    _ListLanguage = New ArrayList
                    CreateDefaultListLanguage()
                    _ListFixed = False
                End If

                If Not _ListFixed Then FixLanguageList()

                Return _ListLanguage
            End Get
            Set(value As ArrayList)
                ' ArrayList.Equals compares references, so assigning any different list object,
                ' even one with the same contents, regenerates the marker; the first assignment
                ' onto a Nothing list does not.
                If _ListLanguage IsNot Nothing AndAlso Not _ListLanguage.Equals(value) Then
                    ModifyUpdateMarker()
                End If

                _ListLanguage = value
                _ListFixed = False
                FixLanguageList()
            End Set
        End Property

        ''' <summary>
        ''' Leaves the list Nothing; the first read of ListLanguage fills in the seven built-in
        ''' languages.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Sub New(createDefault As Boolean)
            If createDefault Then CreateDefaultListLanguage()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            For Each lang As Language In ListLanguage
                lang.Dispose()
            Next
            ListLanguage.Clear()
            ' Assigning Nothing goes through the setter, which regenerates the marker while
            ' FixLanguageList returns early; a later read would rebuild the built-in list.
            ListLanguage = Nothing
        End Sub

        ''' <summary>
        ''' Ajoute une langue dans la liste des langues
        ''' </summary>
        ''' <param name="name">Nom de la langue</param>
        ''' <param name="code">Code de la langue</param>
        ''' <param name="flagImageSrc">Source de l'image de drapeau</param>
        ''' <param name="flagImageSrc32">Source de l'image de drapeau 32 pixels</param>
        Friend Sub AddLanguage(name As String, code As String, flagImageSrc As Image, flagImageSrc32 As Image)
            ' Code and TrueCode both take code, and the language is added active and not default;
            ' unlike the other overload, no duplicate check is made.
            ListLanguage.Add(New Language(name, code, code, flagImageSrc, flagImageSrc32, True, False))
            OnModified()
        End Sub

        ''' <summary>
        ''' Ajoute une langue dans la liste des langues
        ''' </summary>
        ''' <param name="newLanguage">Langue à ajouter</param>
        Friend Sub AddLanguage(ByVal newLanguage As Language)
            ' A language whose TrueCode already exists, compared case-insensitively, is silently
            ' ignored and the marker stays unchanged.
            For Each lang As Language In ListLanguage
                If lang.TrueCode.ToLower().Equals(newLanguage.TrueCode.ToLower()) Then
                    Return
                End If
            Next

            ListLanguage.Add(newLanguage)
            OnModified()
        End Sub

        ''' <summary>
        ''' Met à jour une langue de la liste des langues
        ''' </summary>
        ''' <param name="trueCodeLanguage">Code de la langue à changer</param>
        ''' <param name="name">Nom de la langue</param>
        ''' <param name="code">Code de la langue</param>
        ''' <param name="flagImageSrc">Source de l'image de drapeau</param>
        ''' <param name="flagImageSrc32">Source de l'image de drapeau 32 pixels</param>
        Friend Sub UpdateLanguage(trueCodeLanguage As String, name As String, code As String, flagImageSrc As Image, flagImageSrc32 As Image)
            ' TrueCode is compared case-sensitively here, unlike AddLanguage; only the first match
            ' is changed, and no match leaves the list and the marker untouched.
            For Each lang As Language In ListLanguage
                If lang.TrueCode = trueCodeLanguage Then
                    lang.Name = name
                    lang.TrueCode = trueCodeLanguage
                    lang.FlagImageSrc = flagImageSrc
                    lang.FlagImageSrc32 = flagImageSrc32
                    OnModified()
                    Return
                End If
            Next
        End Sub

        Public Function GetDefaultLanguage() As Language
            ' Returns the first entry flagged as default, or Nothing when none has the flag.
            For Each lang As Language In ListLanguage
                If (lang.DefaultLanguage) Then Return lang
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Modifie la langue par défaut et change l'ordre d'affichage
        ''' </summary>
        ''' <param name="trueCodeLanguage">Code de la langue à définir par défaut</param>
        Friend Sub SetDefaultLanguage(trueCodeLanguage As String)
            ' Built in three passes so the new default comes first, then the other active
            ' languages, then the inactive ones, each group keeping its current relative order.
            ' Example: [FR default, EN active, DE inactive] with "EN" gives [EN with Code DEFAULT,
            ' FR with Code FR, DE].
            Dim listOrderDefault As New ArrayList
            Dim defaultLanguage As Language
            For Each lang In ListLanguage
                defaultLanguage = DirectCast(lang, Language)
                ' The old default gets its real code back in Code; the new one, found by exact
                ' TrueCode match, is forced active and gets Code "DEFAULT". If no TrueCode
                ' matches, no default remains and the list is only regrouped.
                If defaultLanguage.DefaultLanguage Then
                    defaultLanguage.DefaultLanguage = False
                    defaultLanguage.Code = defaultLanguage.TrueCode
                End If

                If defaultLanguage.TrueCode = trueCodeLanguage Then
                    defaultLanguage.DefaultLanguage = True
                    defaultLanguage.Code = "DEFAULT"
                    defaultLanguage.Active = True

                    listOrderDefault.Add(defaultLanguage)
                End If
            Next

            For Each lang In ListLanguage
                defaultLanguage = DirectCast(lang, Language)
                If defaultLanguage.Active And Not defaultLanguage.DefaultLanguage Then
                    listOrderDefault.Add(defaultLanguage)
                End If
            Next

            For Each lang In ListLanguage
                defaultLanguage = DirectCast(lang, Language)
                If Not defaultLanguage.Active And Not defaultLanguage.DefaultLanguage Then
                    listOrderDefault.Add(defaultLanguage)
                End If
            Next


            ' Assigning a new list through the setter regenerates the update marker and reruns
            ' deduplication.
            ListLanguage = listOrderDefault
        End Sub

        Friend Sub SetDefaultlanguageNewProject(ByVal newLanguage As Language)
            'Notifie si le langue est unique et qu'il faudra y toucher
            Dim testUnique = 0
            ' Counts the active languages before the new one is added.
            For Each lang In ListLanguage
                Dim l As Language = CType(lang, Language)
                If l.Active Then testUnique += 1
            Next

            ' Ignored when a language with the same TrueCode already exists; that existing entry
            ' then becomes the default below.
            AddLanguage(newLanguage)

            'Désactive le langue qui a était ajouter automatiquement lors de la désérialisation de la configuration
            If testUnique = 1 Then
                ' With exactly one active language beforehand, every language including the new
                ' one is deactivated, and SetDefaultLanguage then reactivates only the new
                ' default; with two or more, the previously active languages stay active.
                For Each lang In ListLanguage
                    Dim l As Language = CType(lang, Language)
                    l.Active = False
                Next


            End If

            SetDefaultLanguage(newLanguage.TrueCode)
        End Sub

        Friend Sub SetNewProjectLanguages(defLang As Language, otherLang As List(Of Language))
            ' The result starts with defLang followed by otherLang in order, then every existing
            ' entry reset to inactive and non-default with Code restored to TrueCode.
            Dim listOrderDefault As New ArrayList
            listOrderDefault.Insert(0, defLang)
            listOrderDefault.AddRange(otherLang)

            For Each lang In ListLanguage
                Dim defaultLanguage As Language = DirectCast(lang, Language)
                For Each currentLang As Language In listOrderDefault
                    String.Equals(defaultLanguage.TrueCode, currentLang.TrueCode)
                Next

                defaultLanguage.Code = defaultLanguage.TrueCode
                defaultLanguage.DefaultLanguage = False
                defaultLanguage.Active = False

                listOrderDefault.Add(defaultLanguage)
            Next
            ' The setter's deduplication keeps the first entry for each TrueCode,
            ' case-insensitively, so for a code already present in defLang or otherLang the later,
            ' appended occurrence is dropped.
            ListLanguage = listOrderDefault
        End Sub

        ''' <summary>
        ''' Retourne la liste des langues activer
        ''' </summary>
        Public Function ListOfActiveLanguage() As List(Of Language)
            ' Builds a new list on each call in the stored order, so after a reorder the default
            ' comes first; adding or removing items here does not touch the stored list, but the
            ' Language objects are shared.
            Dim myList As New List(Of Language)
            For Each iLanguage As Language In ListLanguage
                If iLanguage.Active Then myList.Add(iLanguage)
            Next
            Return myList
        End Function

        ''' <summary>
        ''' Change l'état actif d'une langue et change l'ordre d'affichage
        ''' </summary>
        ''' <param name="codeLanguage">Code de la langue à changer</param>
        ''' <param name="active">Boolean Actif</param>
        Friend Function SetActiveLanguage(codeLanguage As String, active As Boolean) As Boolean

            ' Languages are matched on Code, not TrueCode, so the default language can only be
            ' targeted as "DEFAULT"; the list is rebuilt as default, other active, then inactive.
            Dim listOrderActive As New ArrayList

            For Each lang In ListLanguage
                Dim lng = DirectCast(lang, Language)
                If lng.DefaultLanguage Then
                    ' When active is False the method returns False as soon as the loop reaches
                    ' the default entry, before the list is reassigned; if the default sits first,
                    ' nothing has been changed.
                    If Not active Then Return False
                    listOrderActive.Add(lng)
                End If
                If lng.Code = codeLanguage Then lng.Active = active
            Next

            ' met les active en premier
            For Each lang In ListLanguage
                Dim lng = DirectCast(lang, Language)
                If lng.Active And Not lng.DefaultLanguage Then listOrderActive.Add(lng)
            Next

            ' met les désactives à la fin
            For Each lang In ListLanguage
                Dim lng = DirectCast(lang, Language)
                If Not lng.Active Then listOrderActive.Add(lng)
            Next

            ' Reassigning through the setter regenerates the update marker.
            ListLanguage = listOrderActive
            Return True
        End Function

        Friend Function GetLanguage(codeLanguage As String) As Language
            ' Compares case-insensitively against both TrueCode and Code, so with the built-in
            ' list "fr", "FR" and "default" all return the French entry; the first match in list
            ' order wins.
            For Each lang In ListLanguage
                If CType(lang, Language).TrueCode.ToLower().Equals(codeLanguage.ToLower()) _
                OrElse CType(lang, Language).Code.ToLower().Equals(codeLanguage.ToLower()) Then
                    Return DirectCast(lang, Language)
                End If
            Next
            Return Nothing
        End Function

        Friend Function GetLanguageByName(ByVal languageName As String) As Language
            ' Exact, case-sensitive match on the display name; the first match wins, and Nothing
            ' is returned if none matches.
            For Each lang In ListLanguage
                If CType(lang, Language).Name = languageName Then
                    Return DirectCast(lang, Language)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Appends seven languages whose names come from text resources and whose flags come from
        ''' the regular and 32 pixel flag image resources; all are inactive except French.
        ''' </summary>
        Private Sub CreateDefaultListLanguage()

            ' EN-US and EN are separate entries with distinct TrueCodes, so deduplication keeps
            ' both.
            Dim flag_usa = DirectCast(My.Resources.Image.Flag.ResourceManager.GetObject("flag_usa"), Image)
            Dim flag_usa32 = DirectCast(My.Resources.Image.Flag32.ResourceManager.GetObject("flag_usa"), Image)
            'Ajoute ces valeurs par défaut dans la liste de langue
            ListLanguage.Add(New Language(My.Resources.Text.Other._0179, "EN-US", "EN-US", flag_usa, flag_usa32, False, False))

            Dim flag_france As Image = DirectCast(My.Resources.Image.Flag.ResourceManager.GetObject("flag_france"), Image)
            Dim flag_france32 = DirectCast(My.Resources.Image.Flag32.ResourceManager.GetObject("flag_france"), Image)
            ' French is the only active and default entry, so its Code is "DEFAULT" while TrueCode
            ' stays "FR"; the Language constructor would force "DEFAULT" whatever code were
            ' passed.
            ListLanguage.Add(New Language(My.Resources.Text.Other._0057, "DEFAULT", "FR", flag_france, flag_france32, True, True))

            Dim flag_great_britain = DirectCast(My.Resources.Image.Flag.ResourceManager.GetObject("flag_great_britain"), Image)
            Dim flag_great_britain32 = DirectCast(My.Resources.Image.Flag32.ResourceManager.GetObject("flag_great_britain"), Image)
            ListLanguage.Add(New Language(My.Resources.Text.Other._0058, "EN", "EN", flag_great_britain, flag_great_britain32, False, False))

            Dim flag_germany = DirectCast(My.Resources.Image.Flag.ResourceManager.GetObject("flag_germany"), Image)
            Dim flag_germany32 = DirectCast(My.Resources.Image.Flag32.ResourceManager.GetObject("flag_germany"), Image)
            ListLanguage.Add(New Language(My.Resources.Text.Other._0059, "DE", "DE", flag_germany, flag_germany32, False, False))

            Dim flag_spain = DirectCast(My.Resources.Image.Flag.ResourceManager.GetObject("flag_spain"), Image)
            Dim flag_spain32 = DirectCast(My.Resources.Image.Flag32.ResourceManager.GetObject("flag_spain"), Image)
            ListLanguage.Add(New Language(My.Resources.Text.Other._0060, "ES", "ES", flag_spain, flag_spain32, False, False))

            Dim flag_italy As Image = DirectCast(My.Resources.Image.Flag.ResourceManager.GetObject("flag_italy"), Image)
            Dim flag_italy32 = DirectCast(My.Resources.Image.Flag32.ResourceManager.GetObject("flag_italy"), Image)
            ListLanguage.Add(New Language(My.Resources.Text.Other._0061, "IT", "IT", flag_italy, flag_italy32, False, False))

            Dim flag_portugal = DirectCast(My.Resources.Image.Flag.ResourceManager.GetObject("flag_portugal"), Image)
            Dim flag_portugal32 = DirectCast(My.Resources.Image.Flag32.ResourceManager.GetObject("flag_portugal"), Image)
            ListLanguage.Add(New Language(My.Resources.Text.Other._0062, "PT", "PT", flag_portugal, flag_portugal32, False, False))

        End Sub

        ''' <summary>
        ''' Set once FixLanguageList has run on a non-null list; only the setter and first creation
        ''' in the getter clear it.
        ''' </summary>
        Dim _ListFixed As Boolean
        ''' <summary>
        ''' Rebuilds the list keeping the first entry for each TrueCode compared in upper case;
        ''' later kept entries flagged default lose the flag, so at most one default remains. If the
        ''' only default seen was a dropped duplicate, the flag moves to the kept entry with that
        ''' code. Example: [FR, EN, fr default] gives [FR default, EN], and Code is not changed to
        ''' "DEFAULT" in that case.
        ''' </summary>
        Private Sub FixLanguageList()
            ' Returns without marking the list fixed.
            If _ListLanguage Is Nothing Then Exit Sub

            Dim newDictionary As New Dictionary(Of String, Language)
            Dim newListLanguage As New ArrayList
            Dim defaultLanguage As Language = Nothing
            Dim defSetted As Boolean = False
            For Each currentLng As Language In _ListLanguage
                If defaultLanguage Is Nothing AndAlso currentLng.DefaultLanguage Then
                    defaultLanguage = currentLng
                End If

                If Not newDictionary.ContainsKey(currentLng.TrueCode.ToUpper()) Then
                    newDictionary.Add(currentLng.TrueCode.ToUpper(), currentLng)
                    newListLanguage.Add(currentLng)

                    If currentLng.DefaultLanguage Then
                        If defSetted Then
                            currentLng.DefaultLanguage = False
                        Else
                            defSetted = True
                        End If
                    End If
                End If
            Next

            If Not defSetted AndAlso defaultLanguage IsNot Nothing Then
                newDictionary(defaultLanguage.TrueCode.ToUpper()).DefaultLanguage = True
            End If

            _ListLanguage = newListLanguage
            _ListFixed = True
        End Sub

        ''' <summary>
        ''' Permet de générer un entier servant de marqueur
        ''' </summary>
        Public Function GetUpdateMarker() As Integer
            ' Generated lazily, so an instance whose marker is still 0 gets a value on first read.
            If Me._SiteLangListUpdateMarker <= 0 Then
                Me.ModifyUpdateMarker()
            End If
            Return Me._SiteLangListUpdateMarker
        End Function

        ''' <summary>
        ''' Permet de régénérer un marqueur d'update
        ''' </summary>
        Public Sub ModifyUpdateMarker()
            ' A fresh random number from 1 to 1999999999 (the upper bound of Next is exclusive),
            ' not a counter; callers can only compare it for inequality, and two successive values
            ' can coincide by chance.
            Dim r = New Random()
            Me._SiteLangListUpdateMarker = r.Next(1, 2000000000)
        End Sub

        ''' <summary>
        ''' Gère les changements provoqués par modifs sur les éléments et déclenche le marqueur
        ''' de synchro
        ''' </summary>
        Public Sub OnModified()
            ' Called after additions and edits that keep the same list object, since only
            ' assigning a different list regenerates the marker through the setter.
            Me.ModifyUpdateMarker()
        End Sub

    End Class

    ''' <summary>
    ''' One language entry: Code is the code used in the site and is "DEFAULT" for the default
    ''' language, while TrueCode keeps the real code used for matching and deduplication.
    ''' </summary>
    <Serializable()>
    Public Class Language
        Implements IDisposable

        Public Property Name As String
        Public Property Code As String
        Public Property TrueCode As String
        Public Property FlagImageSrc As Image
        Public Property FlagImageSrc32 As Image
        ''' <summary>
        ''' Permet de savoir si la langue est activée
        ''' </summary>
        Friend Property Active As Boolean

        Private _Default As Boolean
        Friend Property DefaultLanguage As Boolean
            Get
                Return _Default
            End Get
            Set(value As Boolean)
                _Default = value
            End Set
        End Property

        Private _Dir As String
        Friend Property Dir As String
            Get
                ' An unset or empty direction reads as "ltr" and is stored that way.
                If String.IsNullOrEmpty(_Dir) Then _Dir = "ltr"
                Return _Dir
            End Get
            Set(value As String)
                _Dir = value
            End Set
        End Property

        Private _Domain As String
        ''' <summary>
        ''' Obtient ou définit le domaine associé à cette langue.
        ''' </summary>
        Public Property Domain As String
            Get
                ' Reads as an empty string, never Nothing.
                If _Domain Is Nothing Then
                    _Domain = String.Empty
                End If
                Return _Domain
            End Get
            Set(value As String)
                value = value.Replace("http://", "")
                If value.EndsWith("/") Then
                    value = value.Substring(0, value.Length - 1)
                End If
                _Domain = value
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Forcing Code to "DEFAULT" for a default language keeps Code and DefaultLanguage
        ''' consistent whatever pCode is.
        ''' </summary>
        Public Sub New(pName As String, pCode As String, pTrueCode As String, pFlagImageSrc As Image, pFlagImageSrc32 As Image, pActive As Boolean, pDefaultLanguage As Boolean)
            Name = pName
            Code = pCode
            TrueCode = pTrueCode
            FlagImageSrc = pFlagImageSrc
            FlagImageSrc32 = pFlagImageSrc32
            Active = pActive
            DefaultLanguage = pDefaultLanguage
            If DefaultLanguage Then Code = "DEFAULT"
        End Sub

        Public Sub New(pName As String, pCode As String, pTrueCode As String, pFlagImageSrc As Image, pFlagImageSrc32 As Image, pActive As Boolean, pDefaultLanguage As Boolean, pDir As String, pDomain As String)
            Name = pName
            Code = pCode
            TrueCode = pTrueCode
            FlagImageSrc = pFlagImageSrc
            FlagImageSrc32 = pFlagImageSrc32
            Active = pActive
            DefaultLanguage = pDefaultLanguage
            If DefaultLanguage Then Code = "DEFAULT"
            ' Dir and Domain are written to their fields directly, so the Domain setter's
            ' normalisation is not applied here.
            Me._Dir = pDir
            Me._Domain = pDomain
        End Sub

        ''' <summary>
        ''' Releases both flag images and clears the fields; ToString then returns Nothing.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If FlagImageSrc IsNot Nothing Then FlagImageSrc.Dispose()
            If FlagImageSrc32 IsNot Nothing Then FlagImageSrc32.Dispose()
            Name = Nothing
            Code = Nothing
            TrueCode = Nothing
            FlagImageSrc = Nothing
            FlagImageSrc32 = Nothing
            Active = False
            DefaultLanguage = False
        End Sub

        Public Overrides Function ToString() As String
            Return Name
        End Function

    End Class
End Namespace
