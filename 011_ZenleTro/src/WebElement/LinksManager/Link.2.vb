Imports zenleTro.WebElement
Imports System.Text
Imports zenleTro.WebElement.DataType
Imports zenleTro.Tools.IO
Imports Newtonsoft.Json
Imports System.IO

Namespace WebElement.LinksManager
<Serializable()> _
Public Class Link
    Implements IComparable, IDisposable

    ''' <summary>
    ''' This number is part of every versioned auto file name (see CreateAutoRessourceByFile), so
    ''' changing it changes those names.
    ''' </summary>
    Public Const GlobalScriptVersion As Integer = 2

    ''' <summary>
    ''' ID du lien généré aléatoierement.
    ''' </summary>
    Private _ID As String

    ''' <summary>Permet de déterminer si le lien est un lien de script/calque auto qui doit être mis à jour</summary>
    Private _Version As Integer


    ''' <summary>
    ''' JsonIgnore keeps this property out of JSON output.
    ''' </summary>
    <Newtonsoft.Json.JsonIgnore()> _
    Friend Property Version() As Integer
        Get
            Return _Version
        End Get
        Set(ByVal value As Integer)
            _Version = value
        End Set
    End Property

    ''' <summary>
    ''' ID de l'élément auquel appartient le lien.
    ''' </summary>
    Private _IDElement As String

    <Newtonsoft.Json.JsonIgnore()> _
    Friend Property IDElement() As String
        Get
            Return _IDElement
        End Get
        Set(ByVal value As String)
            _IDElement = value
        End Set
    End Property

    Public ReadOnly Property Links() As LocalizableString
        Get
            Dim l As New LocalizableString
            ' Only active languages are included, so paths for inactive languages are left out.
            For Each lang In Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage()
                l.SetValue(GetLink(lang.Code), lang.Code)
            Next
            Return l
        End Get
    End Property

    Private Property LocalizableSitePath() As LocalizableString
        Get
            If _LocalizableLinkPath Is Nothing Then
                _LocalizableLinkPath = New LocalizableString
            End If
            Return _LocalizableLinkPath
        End Get
        Set(ByVal value As LocalizableString)
            _LocalizableLinkPath = value
        End Set
    End Property
    Private _LocalizableLinkPath As LocalizableString


    Private Property LocalizableSourcePath() As LocalizableString
        Get
            If _LocalizableSourcePath Is Nothing Then
                _LocalizableSourcePath = New LocalizableString
            End If
            Return _LocalizableSourcePath
        End Get
        Set(ByVal value As LocalizableString)
            _LocalizableSourcePath = value
        End Set
    End Property
    Private _LocalizableSourcePath As LocalizableString

    ''' <summary>
    ''' Type de fichier Lié
    ''' </summary>
    <NonSerialized()> _
    Private _LinkType As EnuLinkType

    ''' <summary>
    ''' Permet de récupérer la taille du fichier modifiée après la copie de la page.
    ''' </summary>
    <NonSerialized()> _
    Private _FileSize As Long

    ''' <summary>
    ''' Objet contenant d'eventuele donnée binaire lié au contenu (pour restore)
    ''' </summary>
    Private _LinkSourceFile As LinkSourceFile

    ''' <summary>
    ''' Dictionnaire contenant les différents types de liens
    ''' </summary>
    Private _LinksType As Dictionary(Of String, EnuLinkType)

    ''' <summary>
    ''' TYpe de target à utiliser lors du changement 
    ''' </summary>
    Private _LinkTarget As LinkTarget


    Public Property Target() As LinkTarget
        Get
            If _LinkTarget Is Nothing Then
                Return Nothing
            End If

            ' The setter keeps "_top", but the getter reports it as Nothing, the same as no
            ' target.
            If _LinkTarget.Target = "_top" Then
                Return Nothing
            Else
                Return _LinkTarget
            End If
        End Get
        Set(ByVal value As LinkTarget)
            _LinkTarget = value
        End Set
    End Property


    <Newtonsoft.Json.JsonIgnore()> _
    Public ReadOnly Property SourceFileSize() As Long
        Get
            If Me.LinkSourceFile.BinSource Is Nothing Then Return 0
            Return Me.LinkSourceFile.BinSource.Length
        End Get
    End Property


    ''' <summary>Indique si ce lien peut ou ne peut pas être uploadé</summary>
    Private _BannedFromUpload As Boolean

    ''' <summary>
    ''' Dictionnaire contenant les tailles des fichiers par langue.
    ''' </summary>
    Private _FilesSize As Dictionary(Of String, Long)


    <Newtonsoft.Json.JsonIgnore()> _
    Private ReadOnly Property FilesSize() As Dictionary(Of String, Long)
        Get
            ' Created on first use with a "DEFAULT" entry taken from _FileSize at that moment.
            If _FilesSize Is Nothing Then
                _FilesSize = New Dictionary(Of String, Long)
                _FilesSize.Add("DEFAULT", _FileSize)
            End If
            Return _FilesSize
        End Get
    End Property
    ''' <summary>Taille de l'image si c'est un image</summary>
    Private _ImageSize As Drawing.Size
    ''' <summary>Attribut ajouter dans la balise du lien "rel"</summary>
    Private _AttrRel As String

    ''' <summary>Permet d'ajouter une ancre à l'url</summary>
    Private _Anchor As LocalizableString


    <Newtonsoft.Json.JsonIgnore()> _
    Public ReadOnly Property ImageSize() As Drawing.Size
        Get
            Return _ImageSize
        End Get
    End Property

    <Newtonsoft.Json.JsonIgnore()>
    Friend Property DebugPath() As String
        Get
            Return _DebugPath
        End Get
        Set(ByVal value As String)
            _DebugPath = value
        End Set
    End Property
    <NonSerialized()> _
    Private _DebugPath As String

    ''' <summary>
    ''' Disposes the owned objects and resets the fields. The lazy properties recreate empty
    ''' instances if the object is used again.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Me._LocalizableLinkPath IsNot Nothing Then Me._LocalizableLinkPath.Dispose()
        If Me._LocalizableSourcePath IsNot Nothing Then Me._LocalizableSourcePath.Dispose()
        If Me._LinkSourceFile IsNot Nothing Then Me._LinkSourceFile.Dispose()
        If Me._LinksType IsNot Nothing Then Me._LinksType.Clear()

        Me._ID = Nothing
        Me._IDElement = Nothing
        Me._LocalizableLinkPath = Nothing
        Me._LocalizableSourcePath = Nothing
        Me._LinkSourceFile = Nothing
        Me._LinksType = Nothing
    End Sub

#Region "Comparaison"
    ''' <summary>
    ''' Renvoi -1 si les objets ne sont pas identiques
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        ' Returns only 0 or -1, so this tests equality and gives no ordering. File sizes, anchor,
        ' target and version are not compared.
        If Not TypeOf obj Is Link Then Return -1

        Dim a As Link = CType(obj, Link)
        If String.Compare(IDElement, a.IDElement) <> 0 Then Return -1

        If Not Me.LocalizableSitePath.CompareTo(a.LocalizableSitePath) = 0 Then Return -1
        If Not Me.LocalizableSourcePath.CompareTo(a.LocalizableSourcePath) = 0 Then Return -1

        If Not Me.LinksType.ValuesToList.IsEqual(a.LinksType.ValuesToList) Then
            Return -1
        End If

        'Taille des fichiers : Cannot compare

        Return 0
    End Function
#End Region

#Region "Constructor"
    Public Sub New()
        Me.NewID()
        SetLinkType(EnuLinkType.Empty, "DEFAULT")
        Me._LinkTarget = New LinkTarget
    End Sub

    Public Sub New(ByVal bannedFromUpload As Boolean)
        Me.NewID()
        SetLinkType(EnuLinkType.Empty, "DEFAULT")
        Me._LinkTarget = New LinkTarget
        Me._BannedFromUpload = bannedFromUpload
    End Sub

#End Region

#Region "Properties Management"

    ''' <summary>
    ''' Retourne ou définie le link page
    ''' </summary>
    <JsonIgnore()> Public ReadOnly Property ID() As String
        Get
            ' The ID is regenerated on read when it is Nothing, for example after Dispose.
            If _ID Is Nothing Then NewID()
            Return _ID
        End Get
    End Property

    ''' <summary>
    ''' Retourne ou définie les types de lien par langue.
    ''' </summary>
    Private Property LinksType() As Dictionary(Of String, EnuLinkType)
        Get
            ' Created on first use with a "DEFAULT" entry taken from _LinkType at that moment.
            If _LinksType Is Nothing Then
                _LinksType = New Dictionary(Of String, EnuLinkType)
                _LinksType.Add("DEFAULT", _LinkType)
            End If
            Return _LinksType
        End Get
        Set(ByVal value As Dictionary(Of String, EnuLinkType))
            _LinksType = value
        End Set
    End Property

    ''' <summary>
    ''' Retourne ou définie le LinkSourceFile
    ''' </summary>
    Private Property LinkSourceFile() As LinkSourceFile
        Get
            If _LinkSourceFile Is Nothing Then
                _LinkSourceFile = New LinkSourceFile
            End If
            Return _LinkSourceFile
        End Get
        Set(ByVal value As LinkSourceFile)
            _LinkSourceFile = value
        End Set
    End Property

    <Newtonsoft.Json.JsonIgnore()> _
    Public Property BannedFromUpload() As Boolean
        Get
            Return _BannedFromUpload
        End Get
        Set(ByVal value As Boolean)
            _BannedFromUpload = value
        End Set
    End Property

    <Newtonsoft.Json.JsonIgnore()> _
    Public Property AttrRel() As String
        Get
            Return _AttrRel
        End Get
        Set(value As String)
            _AttrRel = value
        End Set
    End Property

    <Newtonsoft.Json.JsonIgnore()> _
    Public Property Anchor() As LocalizableString
        Get
            If _Anchor Is Nothing Then
                _Anchor = New LocalizableString()
            End If

            Return _Anchor
        End Get
        Set(value As LocalizableString)
            _Anchor = value
        End Set
    End Property

#End Region

#Region "Advance Settings"
    <NonSerialized()> _
    Private Shared _CurrentlyGeneratedPage As Page

    Public Shared Property CurrentlyGeneratedPage() As Page
        Get
            Return _CurrentlyGeneratedPage
        End Get
        Set(ByVal value As Page)
            _CurrentlyGeneratedPage = value
        End Set
    End Property

#End Region

#Region "Basic Management"

    ''' <summary>
    ''' Renvoi le type du lien demander. 
    ''' Si aucun type de lien n'a été trouver, il renvoi le type de link par defaut
    ''' </summary>
    ''' <param name="culture">Langue en question</param>
    Public Function GetLinkType(Optional ByVal culture As String = Nothing) As EnuLinkType
        'On standardise la culture
        culture = Tools.Various.FormatCulture(culture)

        'On déclare un nouveau type de lien
        GetLinkType = EnuLinkType.Empty

        'On tente de récupèrer le lien correspondant à la culture
        If Not Me.LinksType.TryGetValue(culture, GetLinkType) Then
            'En cas d'échec, on tente de récupéré le link pas defaut
            Me.LinksType.TryGetValue("DEFAULT", GetLinkType)
        End If
    End Function

    ''' <summary>
    ''' Verifie si le type de lien est un type auto.
    ''' </summary>
    ''' <returns>TRUE si c'est un type de lien auto FALSE si le type est un type de lien normal</returns>
    ''' <remarks></remarks>
    Friend Overloads Function IsAuto(Optional ByVal culture As String = Nothing) As Boolean
        Return IsAuto(Me.GetLinkType(culture))
    End Function

    ''' <summary>
    ''' Verifie si le type de lien est un type auto.
    ''' </summary>
    ''' <returns>TRUE si c'est un type de lien auto FALSE si le type est un type de lien normal</returns>
    ''' <remarks></remarks>
    Friend Overloads Function IsAuto(ByVal linkType As EnuLinkType) As Boolean
        Return linkType = EnuLinkType.ElementCss OrElse
        linkType = EnuLinkType.ElementImage OrElse
        linkType = EnuLinkType.SkinImage OrElse
        linkType = EnuLinkType.ElementJs OrElse
        linkType = EnuLinkType.ElementPhp OrElse
        linkType = EnuLinkType.Font OrElse
        linkType = EnuLinkType.OtherScript
    End Function


    ''' <summary>
    ''' Permet de sélectionner le type de lien pour une langueDonné.
    ''' </summary>
    Public Sub SetLinkType(ByVal linkType As EnuLinkType, Optional ByVal culture As String = Nothing)
        'On standardise la cultur
        culture = Tools.Various.FormatCulture(culture)

        ' Replaces the type when the culture exists and adds it otherwise.
        If Me.LinksType.ContainsKey(culture) Then
            Me.LinksType(culture) = linkType
            Exit Sub
        End If

        Me.LinksType.Add(culture, linkType)
    End Sub

    Public Sub SetFileSize(ByVal size As Long, Optional ByVal culture As String = Nothing)
        culture = Tools.Various.FormatCulture(culture)

        If Me.FilesSize.ContainsKey(culture) Then
            Me.FilesSize(culture) = size
            Exit Sub
        End If

        Me.FilesSize.Add(culture, size)
    End Sub

    ''' <summary>
    ''' Retourne la liste des liens sources, pour toutes les langues.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function GetListSourcesPath() As Dictionary(Of String, String)
        'On déclare un dictionnaire
        GetListSourcesPath = New Dictionary(Of String, String)

        'On boucle dans chaque langue existante
        For Each de In Me.LocalizableSourcePath.Items
            If Not String.IsNullOrEmpty(de.Value) Then
                GetListSourcesPath.Add(de.Key, de.Value)
            End If
        Next
    End Function

    ''' <summary>
    ''' Supprime le chemin d'accès source pour une langue donnée
    ''' </summary>
    ''' <param name="culture"></param>
    Friend Sub ClearSourcePath(Optional ByVal culture As String = Nothing)
        ' Nothing or an empty culture clears all cultures. This method passes the culture on
        ' unformatted, while ClearLink formats it first.
        If String.IsNullOrEmpty(culture) Then
            Me.LocalizableSourcePath = New LocalizableString
            Exit Sub
        End If

        Me.LocalizableSourcePath.RemoveByCulture(culture)
    End Sub

    ''' <summary>
    ''' Convertis, Si possible, un lien "bibliothèques image" en lien "Image du calque" 
    ''' </summary>
    Friend Sub ConvertToSkinImage()
        'On vérifie si on est dans un cas de bibliothèque image
        If Me.GetLinkType() <> EnuLinkType.BiblioImage Then Exit Sub

        If Not OEIO.File.Exists(Me.GetIOPath(), True, True) Then
            'On vérifie qu'il y a des données binaire
            If Me.LinkSourceFile.BinSource Is Nothing OrElse Me.LinkSourceFile.BinSource.Length <= 0 Then
                Exit Sub
            End If

            ' Only for a library image whose file is missing but whose binary data is stored. The
            ' new path is built from the ID, so ID "3f2504e0" with ".png" gives
            ' "WEFiles/Image/Skin/3f2504e0.png".
            Me.UpdateLink(EnuLinkType.SkinImage, "WEFiles/Image/Skin/" & Me.ID & Me.LinkSourceFile.FileExtension)
        End If
    End Sub

    ''' <summary>Si culture est vide, on efface tout, sinon on efface seulement les info de la culture donnée</summary>
    Friend Sub ClearLink(Optional ByVal culture As String = Nothing)
        ' Nothing or an empty culture resets paths, sources and types for every culture. The file
        ' sizes and the anchor are kept.
        If String.IsNullOrEmpty(culture) Then
            Me.LocalizableSitePath = New LocalizableString()
            Me.LocalizableSourcePath = New LocalizableString()
            Me.LinksType = New Dictionary(Of String, EnuLinkType)
            Exit Sub
        End If

        culture = Tools.Various.FormatCulture(culture)

        Me.LocalizableSitePath.RemoveByCulture(culture)
        Me.LocalizableSourcePath.RemoveByCulture(culture)
        Me.LinksType.Remove(culture)
    End Sub

    ''' <summary>
    ''' Retourne la liste des liens existant pour chaque langues
    ''' </summary>
    Public Function GetListSitePath() As Dictionary(Of String, String)
        'On instancie le dictionnaire
        GetListSitePath = New Dictionary(Of String, String)

        'On boucle dans chaque langue existante
        For Each de In Me.LocalizableSitePath.Items
            If Not String.IsNullOrEmpty(de.Value) Then
                GetListSitePath.Add(de.Key, de.Value)
            End If
        Next
    End Function

    ''' <summary>
    ''' Retourne le nombre de chemin utiliser dans l'objet
    ''' </summary>
    ''' <remarks></remarks>
    Friend Function LinkPathCount() As Integer
        Return Me.LocalizableSitePath.Items.Count
    End Function

    Public Function IsEmpty(Optional ByVal culture As String = Nothing) As Boolean
        ' Paths with empty values are not listed, so they count as empty. The culture must match a
        ' stored key exactly, and any non-empty case returns False.
        If culture Is Nothing Then
            If Me.GetListSitePath.Count = 0 Then Return True
        Else
            If Me.GetListSitePath.ContainsKey(culture) = False Then Return True
        End If
    End Function


#Region "FilesSize"


    ''' <summary>
    ''' Cette fonction complète la routine de manipulation de taille de fichier pour un lien 
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub UpdateAllFilesSize()
        'On efface tout
        Me.FilesSize.Clear()
        'ON recharge tout
        For Each langPath In Me._LocalizableLinkPath.Items
            'Si le link secondaire est vide on donne explicitement la valeur zéro
            If String.IsNullOrEmpty(langPath.Value) Then
                ' An empty path gets an explicit zero so that the culture still has an entry in
                ' FilesSize.
                Me.SetFileSize(0, langPath.Key)
                Continue For
            End If

            Me.UpdateFileSize(langPath.Key)
        Next
    End Sub

  
    Friend Sub UpdateFileSize(Optional ByVal culture As String = Nothing)
        culture = Tools.Various.FormatCulture(culture)

        ' Sizes are measured only for image, CSS and JS types; other types keep their previous
        ' size. Errors are logged and not rethrown.
        Select Case Me.GetLinkType(culture)
            Case EnuLinkType.BiblioImage, EnuLinkType.SkinImage, EnuLinkType.ElementImage, EnuLinkType.ElementCss, EnuLinkType.ElementJs
                Try
                    Dim oPath As String = Me.GetIOPath(culture)
                    If String.IsNullOrEmpty(oPath) Then Exit Sub


                    Dim oFileInfo As New OEIO.FileInfo(oPath, True, True)
                    If oFileInfo.IsValide() = OESuccess.Yes AndAlso oFileInfo.Exists(True, True) Then
                        Me.SetFileSize(oFileInfo.Length(True, True), culture)
                    End If
                Catch ex As Exception
                    OEBug.Capture(ex, True, True, "")
                End Try

        End Select
    End Sub

#End Region

    Public Function IsImage(ByVal linkType As EnuLinkType) As Boolean
        Select Case linkType
            Case EnuLinkType.BiblioImage, EnuLinkType.SkinImage, EnuLinkType.ElementImage
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Permet de lier un lien avec un LinkType et un LinkPath Donnée dans une langue donnée.
    ''' </summary>
    Public Sub UpdateLink(ByVal linkType As EnuLinkType, ByVal linkPath As String, _
                          Optional ByVal culture As String = Nothing)
        'On standardise la culture
        culture = Tools.Various.FormatCulture(culture)

        ' Delete target if javascriptPreformat
        Dim type = linkType
        Select Case type
            ' A JavaScript link never keeps a target window.
            Case EnuLinkType.JavascriptPreformat
                Me.Target = Nothing
        End Select

        'On lie le chemin
        Me.LocalizableSitePath.SetValue(linkPath, culture)
        'On delink le source path
        Me.LocalizableSourcePath.SetValue(String.Empty, culture)
        'On définie le type de lien
        Me.SetLinkType(linkType, culture)

        If Me.IsImage(linkType) Then

            'On récupère la taille de l'image
            Dim bitMap As OBitmap = zenleTro.Tools.Picture.OpenBitmap2(Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, linkPath, "/"c), "DEFAULT")
            'Ajout du 20/10/2007 : on verifie que la bitmap est récupérée
            If bitMap IsNot Nothing Then
                'On récupère la taille de la source de l'image
                Me._ImageSize = bitMap.Bitmap.Size
                'on vide la mémoire de la bitmap
                Tools.Picture.CloseBitmap(bitMap)
            End If
        End If

        Me.UpdateFileSize(culture)
    End Sub

    Friend Sub CreateAutoRessourceByFile(ByVal linkType As EnuLinkType, ByVal sourcePath As String, ByVal linkPath As String, _
                                         ByVal fileVersion As Integer, Optional ByVal culture As String = Nothing)

        'On standardise la culture
        culture = Tools.Various.FormatCulture(culture)

        ' The version is stored even when the type is not auto and the method leaves at the next
        ' step.
        Me.Version = fileVersion

        'Si le lien est un lien auto
        If Me.IsAuto(linkType) = False Then Exit Sub

        Me.SetLinkType(linkType, culture)

        If fileVersion > 0 Then
            ' Puts the version just before the last dot. With GlobalScriptVersion 2 and
            ' fileVersion 5, "WEFiles/x.css" becomes "WEFiles/x-v25.css". A path with no dot makes
            ' LastIndexOf return -1, and Insert then throws.
            linkPath = linkPath.Insert(linkPath.LastIndexOf("."), "-v" & GlobalScriptVersion & fileVersion)
        End If

        'On déclare un fichier du projet
        Dim oProjectFile As OEIO.FileInfo = Nothing

        'Si le projet est en cours
        If Tools.Common.GlobalConfiguration IsNot Nothing Then
            oProjectFile = New OEIO.FileInfo(Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, linkPath, "/"c), True, True)
            ' If the project path is invalid, the method leaves before anything is bound.
            If oProjectFile.IsValide() <> OESuccess.Yes Then Exit Sub
        End If


        'On lie.
        Me.LocalizableSitePath.SetValue(linkPath, culture)

        'Si le fichier source existe Alors
        Dim oSourceFile As New OEIO.FileInfo(sourcePath, True, True)
        If oSourceFile.IsValide() <> OESuccess.Yes Then
            ' The site path is already bound at this point, so a missing source leaves the link
            ' pointing at the project path.
            OError.ShowUserError("04 1 0 02", sourcePath, "", "")
            Exit Sub
        End If

        If oSourceFile.Exists(True, True) <> OESuccess.Yes Then
            OError.ShowUserError("04 1 0 02", sourcePath, "", "")
            Exit Sub
        End If

        'on verifie si :
        'a) Le fichier destination n'existe pas.
        'b) Les fichiers sont différent
        If oProjectFile Is Nothing OrElse oProjectFile.Exists(True, True) <> OESuccess.Yes OrElse (fileVersion <= 0 AndAlso Not Me.FilesAreEqual(oSourceFile, oProjectFile)) Then
            Dim extention = OEIO.Path.GetExtension(linkPath, True, True)
            If Not String.IsNullOrEmpty(extention) Then

                'Création du fichier temporaire
                Dim oTempFile As String = Tools.Path.GetTempFile(extention, Tools.Path.EnuTempFolder.LinkFile)

                'On copie le fichier source, dans le fichier de destination
                OEIO.File.Copy(sourcePath, oTempFile, False, True, True)

                'On lie le fichier temporaire
                Me.LocalizableSourcePath.SetValue(oTempFile, culture)

                'Gestion du fichier size
                Me.SetFileSize(oSourceFile.Length(True, True), culture)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lengths are compared first so that files of different sizes are never hashed. Equal lengths
    ''' are then compared by their MD5 digests.
    ''' </summary>
    Private Shared Function FilesAreEqual(ByVal first As OEIO.FileInfo, ByVal second As OEIO.FileInfo) As Boolean
        If first.Length(True, True) <> second.Length(True, True) Then
            Return False
        End If

        Dim fs1 As System.IO.FileStream = first.GetIOFileInfo.OpenRead()
        Dim fs2 As System.IO.FileStream = second.GetIOFileInfo.OpenRead()

        Dim firstHash As Byte() = System.Security.Cryptography.MD5.Create().ComputeHash(fs1)
        Dim secondHash As Byte() = System.Security.Cryptography.MD5.Create().ComputeHash(fs2)

        fs1.Close()
        fs2.Close()

        For i As Integer = 0 To firstHash.Length - 1
            If firstHash(i) <> secondHash(i) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Permet de rajouter un fichier auto dans les sources du lien du fichier.
    ''' </summary>
    Friend Sub CreateAutoRessourceByBitmap(ByVal linkType As EnuLinkType, _
                                           ByVal bitmap As Bitmap, ByVal linkPath As String, _
                                           Optional ByVal culture As String = Nothing)

        'On standardise la culture
        culture = Tools.Various.FormatCulture(culture)

        'Si le lien est un lien auto
        If Me.IsAuto(linkType) = False Then Exit Sub

        Me.SetLinkType(linkType, culture)
        'On déclare une "sauce"
        Dim oSauce As OEIO.FileInfo = Nothing

        'Si le projet est en cours
        If Tools.Common.GlobalConfiguration IsNot Nothing Then
            oSauce = New OEIO.FileInfo(Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, linkPath, "/"c), True, True)
            If oSauce.IsValide() <> OESuccess.Yes Then Exit Sub
        End If

        'On lie.
        Me.LocalizableSitePath.Items.OnDeserialization(Nothing)
        Me.LocalizableSitePath.SetValue(linkPath, culture)

        'Si la "sauce" existe , alors on dispose pas besoin de la recopier
        If oSauce IsNot Nothing Then
            If oSauce.Exists(True, True) = OESuccess.Yes Then

                Dim oSauceBmp As Bitmap = Nothing
                Try

                    'On ouvre le fichier
                    oSauceBmp = Image.FromFile(oSauce.FullName(True, True))

                    'Si l'image est similaire
                    If Tools.Picture.Compare(bitmap, oSauceBmp) = True Then
                        ' An identical image is not saved again, and the source path keeps its
                        ' previous value.
                        Exit Sub
                    End If
                Catch ex As Exception
                    OEBug.Capture(ex, True, True, "")
                Finally
                    If oSauceBmp IsNot Nothing Then oSauceBmp.Dispose()
                End Try

            End If
        End If

        'ON crée !
        Dim extention = OEIO.Path.GetExtension(linkPath, True, True)
        If Not String.IsNullOrEmpty(extention) Then

            'Création du fichier temporaire
            Dim oTempFile As String = Tools.Path.GetTempFile(extention, Tools.Path.EnuTempFolder.LinkFile)

            'On sauvegarde le BitMap
            Tools.Picture.SaveToFile(bitmap, oTempFile)

            'On lie le fichier temporaire
            Me.LocalizableSourcePath.SetValue(oTempFile, culture)

            ' The image size comes from the bitmap given, not from the saved file.
            Me._ImageSize = bitmap.Size

            'Gestion du fichier size
            Me.UpdateFileSize(culture)
        End If
    End Sub

    ''' <summary>
    ''' Parcours tous les fichiers page du lien, et remplace l'ancien ancre par la nouvelle
    ''' </summary>
    Friend Sub ReplaceAllAnchor(ByVal dataPagePath As String, ByVal oldAnchor As String, ByVal newAnchor As String)
        If String.Equals(oldAnchor, newAnchor) Or String.IsNullOrEmpty(dataPagePath) Then Exit Sub
        If Not dataPagePath.EndsWith(".dat", StringComparison.OrdinalIgnoreCase) Then Exit Sub

        ' Removes "dat" and keeps the dot. "Pages/home.dat" gives the prefix "Pages/home.", which
        ' matches site paths such as "Pages/home.htm".
        Dim dir = dataPagePath.Substring(0, dataPagePath.Length - 3)

        For Each path In Me.LocalizableSitePath.Items
            'Si le lien est un lien d'une page patcher
            If Not path.Value.StartsWith(dir, StringComparison.OrdinalIgnoreCase) Then Continue For

            'Si l'ancre était la même que recherchée, on remplace, sinon flemme
            If String.Equals(Me.Anchor.GetValue(path.Key), oldAnchor) Then
                Me.Anchor.SetValue(newAnchor, path.Key)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Permet de renomer un apath 
    ''' </summary>
    ''' <param name="oldPath"></param>
    ''' <param name="newPath"></param>
    Friend Sub ReplaceAllLinksPath(ByVal oldPath As String, ByVal newPath As String)
        'On déclare un dictionnaire avec le résultat de renommage
        Dim listRenames As Dictionary(Of String, String)

        'Si l'ancien chemin representé un dossier Alors
        If zenleTro.Tools.Path.IsDirectory(oldPath) Then
            'On propage le changement de path dans les sous fichiers
            listRenames = Me.RenameFolderRessource(oldPath, newPath)
        Else
            'alors c'est un fichier et on le renome.
            listRenames = Me.RenameFileRessource(oldPath, newPath)
        End If

        'Pour chaque link renommer
        For Each link In listRenames
            'On met a jour le path
            Dim type = Me.GetLinkType(link.Key)
            ' FreeUrl links keep their text; only project paths are rewritten.
            If type.Equals(EnuLinkType.FreeUrl) = False Then
                Me.UpdateLink(type, link.Value, link.Key)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Permet de -propager vers les sous fichiers ou sous dossier le changement de nom d'un répertoire
    ''' </summary>
    Private Function RenameFolderRessource(ByVal oldPath As String, ByVal newPath As String) As Dictionary(Of String, String)
        'a) on defini un dictionnaire avec pour cle la culture et valeur le path changee
        RenameFolderRessource = New Dictionary(Of String, String)

        'b) Pour chaque path 
        For Each path In Me.LocalizableSitePath.Items
            ' test : si le sitePath du link C (S mayuscule) commence par Ancien Folder Path (A), alors changer le début par new
            Dim linkpath = path.Value
            Dim aPath As String = linkpath
            Dim oPath As String = oldPath

            If aPath.StartsWith(oPath, StringComparison.OrdinalIgnoreCase) Then
                Dim tail As String = String.Empty

                If Not String.Equals(aPath, oPath, StringComparison.OrdinalIgnoreCase) Then
                    tail = aPath.Substring(oPath.Length)
                    ' Accepts only a "/" right after the old folder name. With oldPath "Img", the
                    ' path "Img/a.png" gives the tail "/a.png", while "Img2/a.png" is skipped.
                    If Not tail.StartsWith("/") OrElse tail.StartsWith("\") Then Continue For
                End If

                ' An empty new path maps to an empty string, which UpdateLink then stores, so the
                ' link loses its path for that culture.
                If String.IsNullOrEmpty(newPath) Then
                    RenameFolderRessource.Add(path.Key, String.Empty)
                Else
                    ' With newPath "Pic" and tail "/a.png", this gives "Pic/a.png".
                    RenameFolderRessource.Add(path.Key, newPath & tail)
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Permet de propager vers les sous fichiers le changement de nom d'un fichier
    ''' </summary>
    Private Function RenameFileRessource(ByVal oldPath As String, ByVal newPath As String) As Dictionary(Of String, String)
        'a) on defini un dictionnaire avec pour cle la culture et valeur le path changee
        RenameFileRessource = New Dictionary(Of String, String)

        'b) Pour chaque path 
        For Each path In Me.LocalizableSitePath.Items
            If String.Equals(path.Value, oldPath, StringComparison.OrdinalIgnoreCase) Then
                If String.IsNullOrEmpty(newPath) Then
                    RenameFileRessource.Add(path.Key, String.Empty)
                Else
                    RenameFileRessource.Add(path.Key, newPath)
                End If
            End If
        Next
    End Function

#Region "Binary File"

    Friend Sub StoreFile()
        Dim path = Me.GetIOPath()
        If String.IsNullOrEmpty(path) Then Exit Sub

        Dim linkType As EnuLinkType = Me.GetLinkType()
        If linkType = EnuLinkType.BiblioImage OrElse linkType = EnuLinkType.SkinImage Then
            ' Only library and skin images are kept as binary data. The source path is cleared for
            ' every type.
            Me.LinkSourceFile.SetBinSource(New Bitmap(path), OEIO.Path.GetExtension(path, True, True))
        End If

        'clearSourcePAth
        Me.ClearSourcePath()
    End Sub

    ''' <summary>
    ''' Setting the field to Nothing makes the next access create a fresh, empty LinkSourceFile.
    ''' </summary>
    Friend Sub ClearStoredFile()
        Me.LinkSourceFile.Dispose()
        Me.LinkSourceFile = Nothing
    End Sub

#End Region

#Region "Link/Folder Existing"

    Friend Function LinkExist(ByVal linkPath As String) As Boolean
        For Each path In Me.LocalizableSitePath.Items.Values
            If String.Equals(linkPath, path, StringComparison.OrdinalIgnoreCase) Then
                Return True
            End If
        Next
    End Function

    ''' <summary>Verifie si un ficher est utiliser dans un lien</summary>
    Friend Function FolderExistInLink(ByVal folderPath As String) As Boolean
        For Each path In Me.LocalizableSitePath.Items.Values
            If path.StartsWith(folderPath, StringComparison.OrdinalIgnoreCase) Then Return True
        Next

        Return False
    End Function
#End Region
#End Region

#Region "Convert"
    ''' <summary>
    ''' Permet de créer un fichier temporaire à partir du LinkSource pour la culture spécifier.
    ''' </summary>
    Private Function CreateLinkSourceFileTempFile(ByVal culture As String) As String
        'On génère un nom temporaire pour le fichier
        Dim oTempFile As String = Tools.Path.GetProjectTempPath( _
                                  OEIO.Path.GetRandomFileName(True, True) & Me.LinkSourceFile.FileExtension, Tools.Path.EnuTempFolder.Image)

        'on sauvegare le fichier dans ce chemin temporaire
        Me.LinkSourceFile.SaveAs(oTempFile)

        'On lie le fichier temporaire
        Me.LocalizableSourcePath.SetValue(oTempFile, culture)

        Return Utils.PathToUri(oTempFile)
    End Function

    ''' <summary>
    ''' Permet de convertir un lien de type page en chemin absolue vers une page
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PageLinkToHtm(ByVal link As String, ByVal culture As String, Optional ByVal translateLink As Boolean = False) As String
        'On standardise la culture
        culture = Tools.Various.FormatCulture(culture)

        If String.IsNullOrEmpty(link) Then
            Return link
        End If

        Dim linkPage As LinksPage
        linkPage = Tools.Common.LastLinksMap.FindLinksPage(link)

        If linkPage Is Nothing Then
            Return String.Empty
        End If

        ' A page that is not found in the links map gives an empty link.
        Return Tools.Path.GetHtmlFileName(linkPage, culture, translateLink, False)
    End Function

#End Region

#Region "Advanced"

    ''' <summary>
    ''' Retourne le chemin du site sans passer par le auto.
    ''' </summary>
    ''' <param name="culture"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSitePath(Optional ByVal culture As String = Nothing) As String
        Return Me.LocalizableSitePath.GetValue(culture)
    End Function


    Friend Function GetLink() As String
        Return GetLink(Nothing, False)
    End Function

    Friend Function GetLink(ByVal culture As String) As String
        Return GetLink(culture, False)
    End Function

    ''' <summary>Revoi le chemin vers ce lien</summary>
    ''' <param name="culture">Langue souhaiter</param>
    Friend Function GetLink(ByVal culture As String, ByVal translateLink As Boolean) As String
        Dim linkType = Me.GetLinkType(culture)

        If Me.IsAuto(culture) Then
            Return AppendAnchor(culture, Me.GetLinkAuto(culture))
        Else
            Select Case linkType
                Case EnuLinkType.CurrentPage
                    ' This is shared by all links, so it must be set to the page being generated
                    ' before its links are read.
                    If Me.CurrentlyGeneratedPage IsNot Nothing Then
                        Return AppendAnchor(culture, zenleTro.Tools.Path.GetFileOrFolderName(Me.CurrentlyGeneratedPage.GetHtmlFileName(culture, translateLink, False), True))
                    Else
                        'Expected error for page preview
                        Return AppendAnchor(culture, "#")
                    End If
                Case EnuLinkType.AutoPage
                    Return AppendAnchor(culture, Me.PageLinkToHtm(Me.LocalizableSitePath.GetValue(culture), culture, translateLink))
                Case EnuLinkType.JavascriptPreformat
                    Return DataType.JavaScriptLink.getScript(Me.LocalizableSitePath.GetValue(culture))
                Case EnuLinkType.Empty
                    Return String.Empty
                Case Else
                    Return Me.LocalizableSitePath.GetValue(culture)
            End Select
        End If
    End Function

    Private Function AppendAnchor(ByVal culture As String, ByVal link As String) As String
        Dim anchorText As String = Me.Anchor.GetValue(culture)

        If Not String.IsNullOrEmpty(anchorText) Then
            ' A link that already ends with "#" gets no second "#". This happens with the
            ' CurrentPage preview fallback.
            If link.EndsWith("#") Then
                Return link + System.Web.HttpUtility.UrlPathEncode(anchorText)
            End If
            Return link + "#" + System.Web.HttpUtility.UrlPathEncode(anchorText)
        End If

        Return link
    End Function

    ''' <summary>
    ''' Resolves in this order: the temporary source file as a file URI, then the file in the
    ''' project, then the stored binary written out to a new temporary file. It returns empty if
    ''' none of these is found.
    ''' </summary>
    Private Function GetLinkAuto(ByVal culture As String) As String
        Dim pathSource As String = Me.LocalizableSourcePath.GetValue(culture)

        If String.IsNullOrEmpty(pathSource) = False Then
            'Si le fichiers existe
            If OEIO.File.Exists(pathSource, True, True) Then
                Return Utils.PathToUri(pathSource)
            Else
                'Si le fichier n'existe pas , Alors on supprime le link
                Me.ClearSourcePath(culture)
            End If
        End If

        'Verifie si le fichier existe en local
        Dim pathSite As String = Me.LocalizableSitePath.GetValue(culture)

        ' Without a global configuration the project file check is skipped and the stored binary
        ' is tried next.
        If Tools.Common.GlobalConfiguration IsNot Nothing AndAlso OEIO.File.Exists(Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, pathSite, "/"c), True, True) = OESuccess.Yes Then
            Return pathSite
        End If

        If Me.LinkSourceFile.BinSource IsNot Nothing Then
            'Si le lien source n'existe pas, on tente de créer le fichier temporaire.
            Return Me.CreateLinkSourceFileTempFile(culture)
        End If

        Return String.Empty
    End Function

    ''' <summary>
    ''' Retourne un link relative par rapport au path de la page donnée pour la langue donnée.
    ''' </summary>
    ''' <param name="page">Page sur laquelle le lien renverras.</param>
    ''' <param name="culture">Langue souhaiter.</param>
    ''' <param name="ignoreTranslatedNames">Ignore Translated Name, même si la page est traduite.</param>
    Friend Function GetRelativeLink(ByVal page As Page, Optional ByVal culture As String = Nothing, Optional ByVal ignoreTranslatedNames As Boolean = False) As String
        'On recupère le type de lien attribuer
        Dim linkType As EnuLinkType = Me.GetLinkType(culture)

        'Par défault translatename = pas de traduction
        Dim translatedName As Boolean = False

        'Si ignoreTranslatedPage = False,
        If page IsNot Nothing AndAlso ignoreTranslatedNames = False Then
            'Si la page est traduite, gérés traduction des liens
            translatedName = page.RenderUseTranslatedLinks
        End If

        'Si le link n'est pas vers une page on disable toute les traduction
        If translatedName AndAlso _
           linkType <> EnuLinkType.AutoPage AndAlso _
           linkType <> EnuLinkType.CurrentPage Then
            translatedName = False
        End If


        'ON récupère tous les chemins d'accés possible
        Dim absolutePathPoinded As String = GetLink(culture, translatedName)

        'Si le lien n'a pas de chemin absolue alors on retourne un zéro
        If String.IsNullOrEmpty(absolutePathPoinded) Then
            Return String.Empty
        End If

        Select Case linkType
            Case EnuLinkType.FreeUrl, EnuLinkType.JavascriptPreformat
                Return absolutePathPoinded
            Case EnuLinkType.CurrentPage
                ' This branch calls page directly, so a CurrentPage link needs a non-null page
                ' here.
                Return zenleTro.Tools.Path.GetFileOrFolderName(page.GetHtmlFileName(culture, translatedName, False), True)
        End Select

        ' NO PAGE -> RETURN Absolute path
        If page Is Nothing Then Return absolutePathPoinded


        Dim relativeLink As String = Link.ConvertToRelativeLinkInPage(page, absolutePathPoinded)

        If translatedName Then
            ' The translated link is used only when it is not empty; otherwise the plain relative
            ' link is kept.
            Dim translatedLink As String = zenleTro.Tools.Path.LocalizeFoldersName(absolutePathPoinded, relativeLink, culture)
            If Not String.IsNullOrEmpty(translatedLink) Then
                relativeLink = translatedLink
            End If
        End If

        Return relativeLink
    End Function

    Public Shared Function ConvertToRelativeLinkInPage(ByVal page As Page, ByVal linkPath As String) As String
        If linkPath.StartsWith("file:") Then
            If page.RenderMode = Page.EnuTypeRenderMode.Export AndAlso page.RenderSubMode = Page.EnuTypeRenderSubMode.PreviewExtern AndAlso _
                linkPath.StartsWith(("file:///" + Tools.Path.GetProjectTempFolder(Tools.Path.EnuTempFolder.LinkFile)).Replace("\", "/"), StringComparison.InvariantCultureIgnoreCase) Then
                ' Si un chemin commence par un file:/// et qu'il fait référene à un fichier temporaire ou il manque un File_ en début de nom de fichier, alors il s'agit d'un chemin vers l'image de substitution (EN COURS D'EXPORT et PREVIEWEXTERN)
                linkPath = "OETempFiles/" + OEIO.Path.GetFileName(linkPath, True, True)
            Else
                Return linkPath
            End If
        End If
        Return ConvertToRelativeLink(page.DataPagePath, linkPath)
    End Function

    ''' <summary>
    ''' Convertis un chemin absolue en relative pour le basepath spécifier
    ''' </summary>
    Public Shared Function ConvertToRelativeLink(ByVal basePath As String, ByVal linkPath As String) As String
        If linkPath.Contains("//") Then
            Return linkPath
        End If

        'Si le base Path = nothing alors on l'initialise à vide.
        If basePath Is Nothing Then
            basePath = String.Empty
        End If

        'On convertit le base Path et le path en tableau de string
        Dim basePathArray As String() = basePath.Split(New Char() {"/"c})
        ' Drops the last segment of the base path, which is the page file name, so only its
        ' folders are compared. For example, "Pages/Sub/page.dat" becomes {"Pages","Sub"}. An
        ' empty base path becomes an empty array, and the link is then returned with only its
        ' spaces encoded.
        ReDim Preserve basePathArray(basePathArray.Length - 2)
        Dim linkPathArray As String() = linkPath.Split(New Char() {"/"c})

        'On déclare un compteur pour avoir la présence d'un "../"
        Dim cntBack As Integer = 0

        'On boucle pour vérifié si les "../" sont nécessaire, 
        For i As Integer = 0 To Math.Min(basePathArray.Length, linkPathArray.Length) - 1
            'Si le Index est différent alors on sort de la boucle
            If Not String.Equals(basePathArray(i), linkPathArray(i)) Then Exit For
            'Sinon on récupère le compteur actuel et on l'incrémente.
            cntBack += 1
        Next

        'On déclare un string builder
        Dim res As New StringBuilder()

        'On vas créer l'adresse dont on a besoins pour aller sur le lien.
        For i As Integer = cntBack To basePathArray.Length - 1
            ' Adds one "../" for each base folder after the shared prefix. For example, base
            ' "Pages/Sub/page.dat" and link "Pages/img/a.png" share one segment, which gives
            ' "../img/a.png".
            res.Append("../")
        Next

        'on bouble pour récupérer le nom de fichier. En Théorie la boucle devrait toujours s'exécuter de 1 fois max.
        For i As Integer = cntBack To linkPathArray.Length - 1
            If i > cntBack Then
                res.Append("/")
            End If
            ' Only spaces are percent-encoded here; every other character of the segment is copied
            ' as is.
            res.Append(linkPathArray(i).Replace(" ", "%20"))
        Next

        Return res.ToString()
    End Function

    ''' <summary>
    ''' Permet de raccourcir le lien pour la présentation
    ''' </summary>
    ''' <param name="link">Lien à raccourcir</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetShortenDisplay(ByVal link As String) As String
        'On verifie que la data est valide et qu'elle ait une valeur
        If String.IsNullOrEmpty(link) Then Return link

        ' The scheme is removed before the length is measured, so it never counts toward the
        ' 38-character limit.
        link = link.Replace("http://", "").Replace("https://", "")

        '-... (4) + 15 car : Si ce chiffre est > 23 (soit 23-15-4)
        Dim indexToStart As Integer = link.Length - 15
        If indexToStart > 23 Then
            'on récupère la fin de la chaine
            Dim tail As String = link.Substring(indexToStart)
            'Et on envoi ses 23 premiers caractères
            Return link.Substring(0, 23) + "..." + tail
        Else
            Return link
        End If
    End Function
#End Region

#Region "To Css"
    ''' <summary>
    ''' Genère la ligne de definition css pour le lien
    ''' </summary>
    ''' <param name="page"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function ToCss(ByVal page As Page) As String
        'On récupère le lien relatif
        Dim relativeLink As String = Me.GetRelativeLink(page)

        'On verifie que le lien n'est pas vide
        If Not String.IsNullOrEmpty(relativeLink) Then
            'Si "lien dispo" alors
            Return "url(""" & relativeLink & """)"
        Else
            'Si rien à dire, alors rien à dire
            Return String.Empty
        End If
    End Function
#End Region

    ''' <summary>Renvoi un path du fichier</summary>
    Public Overrides Function ToString() As String
        Return Me.GetLink()
    End Function

    ''' <summary>Renvoi un path sans information d'internet</summary>
    ''' <param name="culture">Culture pour la liste des path</param>
    Public Function GetIOPath(Optional ByVal culture As String = Nothing) As String
        Try
            Dim literal = Me.GetLinkType(culture)

            ' These types have no local file, so they have no IO path.
            If literal = EnuLinkType.Empty OrElse literal = EnuLinkType.FreeUrl Then
                Return String.Empty
            Else
                Dim path As String = Me.GetLink(culture)

                If String.IsNullOrEmpty(path) Then
                    Return String.Empty
                ElseIf path.StartsWith("file:///") Then
                    Return path.Substring(8, path.Length - 8)
                Else
                    Return Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, path, "/"c)
                End If
            End If
        Catch ex As Exception

        End Try
        Return String.Empty
    End Function

    Public Function GetTotalFilesSize() As Long
        'NO Files => return zero
        Dim gTotalFilesSize As Long = 0
        ' The sum includes every key, "DEFAULT" among them.
        For Each fileSize In Me.FilesSize.Values
            gTotalFilesSize += fileSize
        Next

        Return gTotalFilesSize
    End Function

   
    Public Function GetFilesSize(ByVal culture As String) As Long
        Dim gFileSize As Long
        ' The culture is not formatted here. A missing key gives 0.
        Me.FilesSize.TryGetValue(culture, gFileSize)

        Return gFileSize
    End Function

    ''' <summary>
    ''' Permet de générer un nouvel Id 
    ''' </summary>
    Public Sub NewID()
        ' Keeps the first group of a new GUID, which is 8 hex characters.
        Me._ID = Guid.NewGuid().ToString().Split("-"c)(0)
    End Sub

#Region "Enumeration"

    Friend Enum EnuLinkMode As Short
        ''' <summary>
        ''' Fichier de type Web (sauvegardé à coté du fichier .Dat de la page)
        ''' </summary>
        User = 0
        ''' <summary>
        ''' Fichier de type Auto (savegaurdé dans les dossiers bibliothèques, skins, ...)
        ''' </summary>
        Auto = 1
    End Enum

    ''' <summary>
    ''' The values are not in declaration order. They are stored as numbers when the class is
    ''' serialized, so existing numbers must stay as they are.
    ''' </summary>
    Public Enum EnuLinkType As Short
        ''' <summary>Permet de spécifier qu'un lien est vide</summary>
        Empty = -1
        ''' <summary>S'il s'agit d'un lien vers une Page #AutoPage</summary>
        AutoPage = 0

        ''' <summary>S'il s'agit d'un lien vers la page courrante</summary>
        CurrentPage = 18

        ''' <summary>Older link to a page by its HTML path; turned into an AutoPage link to the page's .dat when the links map loads</summary>
        PageEquivalent = 19

        ''' <summary>S'il s'agit d'un lien vers une Page #Cutsom Page</summary>
        CustomPage = 13
        ''' <summary>S'il s'agit d'un lien de type Image pour un montage dans la bibliothèque images</summary>
        BiblioImage = 1
        ''' <summary>S'il s'agit d'un lien de type Audio pour un montage dans la bibliothèque Audio</summary>
        BiblioAudio = 2
        ''' <summary>S'il s'agit d'un lien de type Video</summary>
        BiblioVideo = 3
        BiblioOther = 4
        ''' <summary>Lien vers un élément du Skin</summary>
        SkinImage = 5
        ''' <summary>S'il s'agit d'un lien de type Video pour un montage dans la bibliothèque Animation Flash</summary>
        BiblioFlash = 6
        ''' <summary>S'il s'agit d'un lien vers un Url Libre</summary>
        FreeUrl = 7

        ''' <summary>Lien logique de template : ne doit APPARAITRE/SE GENERER dans les liens exportés</summary>
        PageTemplate = 8

        '''<summary>S'il S'agit d'un fichier .JS, d'un élément web</summary>
        ElementJs = 9
        '''<summary>S'il S'agit d'un fichier .PHP, d'un élément web</summary>
        ElementPhp = 10
        '''<summary>S'il S'agit d'un fichier .CSS, d'un élément web</summary>
        ElementCss = 11
        ''' <summary>S'il S'agit d'un dossier de liaison</summary>
        Folder = 12
        ''' <summary>S'il S'agit d'une image d'un élément web</summary>
        ElementImage = 14
        ''' <summary>S'il S'agit d'un appel a du code javascript</summary>
        JavascriptPreformat = 15
        ''' <summary>S'il S'agit d'un fichier de police, d'un élément web</summary>
        Font = 16
        ''' <summary>Autres fichiers de script d'un élément web</summary>
        OtherScript = 17

        ''' <summary>Non-link function : an anchor to a page</summary>
        Anchor = 20

        ''' <summary>Kinds the page analyser (PririRio) sorts a page's resources into by their use</summary>
        None = 21
        Page = 22
        ExtLink = 23
        ExtAnchor = 24
        Image = 25
        WEImage = 26
        Sound = 27
        Media = 28
        Script = 29
        conCSS = 30
        CSSBackground = 31
        InternRes = 32
    End Enum

#End Region


    ''' <summary>
    ''' Binds a file made of the given bytes as the link's source in the culture (element plug-ins
    ''' store the files they make this way). An unchanged path returns at once without writing
    ''' anything, and an empty extension is accepted.
    ''' </summary>
    Public Sub CreateLinkByResX(ByVal LinkType As EnuLinkType, ByVal Bin As Byte(), ByVal LinkPath As String, Optional ByVal Culture As String = Nothing)

        Me.LocalizableSitePath.Items.OnDeserialization(Nothing)

        If LinkPath = Me.LocalizableSitePath.GetValue(Culture) Then
            Return
        End If

        Dim Extension As String = OEIO.Path.GetExtension(LinkPath, True, True)
        Dim SourcePath As String = Tools.Path.GetTempFile(Extension, Tools.Path.EnuTempFolder.LinkFile)

        ' On a failed write the link is left untouched.
        Try
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(SourcePath))
            IO.File.WriteAllBytes(SourcePath, Bin)
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
            Return
        End Try

        Me.LocalizableSitePath.SetValue(LinkPath, Culture)
        Me.LocalizableSourcePath.SetValue(SourcePath, Culture)
        Me.SetLinkType(LinkType, Culture)

        'size
        Me.UpdateFileSize()

    End Sub

    ''' <summary>
    ''' Binds the picture as the link's automatic resource (for plug-in classes that are not
    ''' elements; elements use ElementBase.LinkCreateAutoRessourceByBitmap).
    ''' </summary>
    Public Sub CreateLinkByResX(ByVal linkType As EnuLinkType, ByVal bitmap As Bitmap, ByVal linkPath As String, Optional ByVal culture As String = Nothing)
        CreateAutoRessourceByBitmap(linkType, bitmap, linkPath, culture)
    End Sub

End Class
End Namespace
