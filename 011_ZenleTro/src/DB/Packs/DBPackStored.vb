' DBPackStored stores a DBElementPack and its DBPackInfo metadata as two byte-array snapshots that
' are written to and read from a file, while the live objects sit in NonSerialized fields and are
' rebuilt on demand. The Info getter deserializes the small info snapshot when needed.
' PackSerialized reloads the heavy pack bytes from Info.SourceFile when they were dropped.
' SaveToFile re-snapshots both before writing. DBPackInfo carries the localized metadata and the
' wizard pages whose parameters are applied to the pack in two passes: ObligatoryBeforeUnpack
' parameters during unpacking, and every other parameter afterwards.
Imports System.Drawing
Imports System.IO
Imports System.Xml.Serialization
Imports DevExpress.XtraEditors
Imports MRG.Controls.UI
Imports zenleTro.Common
Imports zenleTro.DB.DBForm
Imports zenleTro.DB.DBObsoleteFile
Imports zenleTro.DB.DBValues
Imports zenleTro.DB.Icons
Imports zenleTro.DB.Projects
Imports zenleTro.Modules
Imports zenleTro.Tools.Language
Imports zenleTro.WebElement
Imports zenleTro.WebElement.PageObjects
Imports zenleTro.WebElement.DataType
Imports Newtonsoft.Json
Imports zenleTro.Tools.Common
Imports zenleTro.WebElement.Page

Namespace DB.Packs
''' <summary>
''' The NonSerialized marks keep _Pack and _Info out of the stored form, so after loading only the
''' byte arrays carry data. Callers reach the live objects through Info and Pack or through
''' DeserializeInfo.
''' </summary>
<Serializable> Public Class DBPackStored
    <NonSerialized()> Private _Pack As DBElementPack
    Public Property Pack As DBElementPack
        Get
            Return _Pack
        End Get
        Set(value As DBElementPack)
            _Pack = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the cached pack bytes or tries one reload from the source file. It can still be
    ''' Nothing when there is no source file or the reload fails.
    ''' </summary>
    Public ReadOnly Property PackSerialized As Byte()
        Get
            If _PackSerialized Is Nothing Then _ReloadPackSerialized()
            Return _PackSerialized
        End Get
    End Property

    ''' <summary>
    ''' Reads the whole stored object again from Info.SourceFile with onlyInfo False, so the copy
    ''' keeps its pack bytes, and takes only those bytes. Returns whether pack bytes are now held.
    ''' </summary>
    Private Function _ReloadPackSerialized() As Boolean
        If Info IsNot Nothing AndAlso Not String.IsNullOrEmpty(Info.SourceFile) Then
            Dim tempPack As DBPackStored = LoadFromFile(Info.SourceFile, False)
            If tempPack IsNot Nothing Then _PackSerialized = tempPack._PackSerialized
        End If
        Return _PackSerialized IsNot Nothing
    End Function

    ''' <summary>
    ''' A passed pack replaces the live one. The snapshot is only retaken when a live pack exists,
    ''' so without one the earlier bytes, for example from a reload, are kept unchanged.
    ''' </summary>
    Public Sub SerializePack(Optional pack As DBElementPack = Nothing)
        If pack IsNot Nothing Then _Pack = pack
        If _Pack IsNot Nothing Then _PackSerialized = Serialization.SerializeToByteArray(_Pack, False)
    End Sub
    Private _PackSerialized As Byte()

    <NonSerialized()> Private _Info As DBPackInfo
    ''' <summary>
    ''' The getter never returns Nothing: it first tries the info snapshot, then falls back to a
    ''' fresh DBPackInfo, which gets a newly generated UniqueID. The result is cached in _Info.
    ''' </summary>
    Public Property Info As DBPackInfo
        Get
            If _Info Is Nothing Then DeserializeInfo()
            If _Info Is Nothing Then _Info = New DBPackInfo()
            Return _Info
        End Get
        Set
            _Info = Value
        End Set
    End Property
    Public ReadOnly Property InfoSerialized As Byte()
        Get
            Return _InfoSerialized
        End Get
    End Property
    ''' <summary>
    ''' Same rule as SerializePack: with no live info, the previous info bytes stay as they are.
    ''' </summary>
    Public Sub SerializeInfo(Optional info As DBPackInfo = Nothing)
        If info IsNot Nothing Then _Info = info
        If _Info IsNot Nothing Then _InfoSerialized = Serialization.SerializeToByteArray(_Info, False)
    End Sub
    ''' <summary>
    ''' On success the deserialized info is moved to the application's current default language. On
    ''' an exception the error is captured and _Info keeps whatever it held before. It returns
    ''' Nothing only when no info snapshot exists.
    ''' </summary>
    Public Function DeserializeInfo() As DBPackInfo
        If _InfoSerialized IsNot Nothing Then
            Try
                _Info = Serialization.DeserializeFromByteArray(_InfoSerialized, New Serialization.BinderGeneric(), False, False)
                If _Info IsNot Nothing Then _Info.ApplyDefLangDuringUnpack(Nothing)
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try
            Return _Info
        Else
            Return Nothing
        End If
    End Function
    Private _InfoSerialized As Byte() 'Serialized Info only - Lightweight chunk of data

    ''' <summary>
    ''' Returns Nothing when the name is rejected at the first check or the file does not exist.
    ''' </summary>
    Public Shared Function LoadFromFile(fname As String, Optional onlyInfo As Boolean = False) As DBPackStored
        If S0(fname) OrElse OEIO.File.Exists(fname, True, True) <> OESuccess.Yes Then Return Nothing
        Dim res As DBPackStored = Serialization.DeserializeFile(fname, Serialization.EnuFileType.Undefined, Nothing)
        ' Reading Info here already deserializes the info bytes into _Info. That is why clearing
        ' both snapshots for onlyInfo still leaves the metadata usable, and the pack bytes can
        ' later be reloaded through PackSerialized from this SourceFile.
        If res IsNot Nothing Then res.Info.SourceFile = fname
        If onlyInfo Then
            res._InfoSerialized = Nothing
            res._PackSerialized = Nothing
        End If
        Return res
    End Function

    Public Function SaveToFile(fname As String) As Boolean
        ' Saving needs pack data from somewhere: a live pack, bytes already held, or bytes that
        ' can be reloaded from the source file.
        If _Pack Is Nothing AndAlso _PackSerialized Is Nothing AndAlso Not _ReloadPackSerialized() Then Return False


        SerializePack(Nothing)
        SerializeInfo(Nothing)
        ' After re-snapshotting, both pieces must be present before anything is written.
        If _PackSerialized Is Nothing OrElse _Info Is Nothing Then Return False
        If S0(fname) Then Return False
        Dim dir As String = Tools.Path.GetParentDirectory(fname)
        ' The parent folder is created first so SerializeFile can write into a new location.
        If OEIO.Directory.Exists(dir, True, True) <> OESuccess.Yes Then OEIO.Directory.CreateDirectory(dir, True, True)
        Serialization.SerializeFile(Me, fname)
        ' Shows an information message containing the file name after the write.
        ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Other._0196, fname), ModMsgBox.MsgBoxType.Info, "")
        Return True
    End Function

    ''' <summary>
    ''' Only ObligatoryBeforeUnpack parameters are applied here. Column-name parameters go to the
    ''' front of the list, so they run before the others and in reverse order of discovery. Example:
    ''' parameters A(column), B, C(column) across the pages run as C, A, B. Each parameter is
    ''' pointed at this Pack before it is applied.
    ''' </summary>
    Public Sub ApplyParametersDuringUnpack()
        If Pack Is Nothing OrElse Info Is Nothing Then Exit Sub
        Dim prms As New List(Of DBPackParamBase)
        For Each pge As DBPackWizardPage In Info.PackWizardPages
            For Each prm As DBPackParamBase In pge.Params
                If Not prm.ObligatoryBeforeUnpack Then Continue For
                If TypeOf prm Is DBPackParamColumnName Then
                    prms.Insert(0, prm)
                Else
                    prms.Add(prm)
                End If
            Next
        Next
        For Each prm As DBPackParamBase In prms
            prm.Pack = Pack
            prm.ApplyDuringUnpacking()
        Next
    End Sub

    ''' <summary>
    ''' Covers exactly the parameters skipped by ApplyParametersDuringUnpack, using
    ''' ApplyToPackOrPage instead of ApplyDuringUnpacking.
    ''' </summary>
    Public Sub ApplyAllParametersAfterUnpack()
        If Pack Is Nothing OrElse Info Is Nothing Then Exit Sub
        'Apply all parameters but which are not only Shared in category or ObligatoryBeforeUnpack
        For Each pge As DBPackWizardPage In Info.PackWizardPages
            For Each prm As DBPackParamBase In pge.Params
                If prm.ObligatoryBeforeUnpack Then Continue For
                prm.Pack = Pack
                prm.ApplyToPackOrPage()
            Next
        Next
    End Sub


    ''' <summary>
    ''' Creating a fresh DBPackInfo here gives every new stored pack its own UniqueID and default
    ''' category at once.
    ''' </summary>
    Public Sub New(Optional pack As DBElementPack = Nothing)
        _Pack = pack
        _Info = New DBPackInfo
    End Sub

    ''' <summary>
    ''' The dialog edits this object against the current DB form; existingPackInfo, when given,
    ''' serves as the starting data.
    ''' </summary>
    Public Function ShowDialogCreateWizard(ds As PageDynStructure, Optional existingPackInfo As DBPackInfo = Nothing) As Boolean
        Return FrmDBEditPackInfo.OpenDialog(Me, ds, DBTools.CurrForm, existingPackInfo, False)
    End Function

    ''' <summary>
    ''' Unless the first check rejects the prefix, every parameter on every wizard page receives it.
    ''' </summary>
    Public Sub ApplyPackPrefixBeforeDeserializePack(prefix As String)
        If S0(prefix) Then Exit Sub
        For Each pg As DBPackWizardPage In Info.PackWizardPages
            For Each p As DBPackParamBase In pg.Params
                p.ApplyPackPrefixDuringUnpack(prefix)
            Next
        Next
    End Sub

End Class

''' <summary>
''' Every LocalizableString, list and settings getter creates its value lazily, so reading metadata
''' never yields Nothing.
''' </summary>
<Serializable> Public Class DBPackInfo
    ''' <summary>
    ''' Records the language the localized texts were written in. Only the constructor, InitFrom and
    ''' ApplyDefLangDuringUnpack change it.
    ''' </summary>
    Public ReadOnly Property DefaultLangCode As String
    ''' <summary>
    ''' The setter rewrites backslashes to forward slashes in each language value of the assigned
    ''' object itself, so "Forms\Login" becomes "Forms/Login".
    ''' </summary>
    Public Property Category As LocalizableString
        Get
            If _Category Is Nothing Then _Category = New LocalizableString("")
            Return _Category
        End Get
        Set(newCat As LocalizableString)
            _Category = newCat
            'Corrigge i nomi per \ -> /
            If _Category Is Nothing OrElse _Category.IsEmpty Then Exit Property
            ' Keys are copied first because assigning Items(lang) while enumerating Items.Keys
            ' would invalidate the enumerator.
            Dim listL As New List(Of String)
            listL.AddRange(_Category.Items.Keys)
            For Each lang As String In listL
                If S1(_Category.Items(lang)) Then _Category.Items(lang) = _Category.Items(lang).Replace("\", "/")
            Next
        End Set
    End Property
    Private _Category As LocalizableString
    ''' <summary>
    ''' Same slash normalization as Category.
    ''' </summary>
    Public Property SubCategory As LocalizableString
        Get
            If _SubCategory Is Nothing Then _SubCategory = New LocalizableString("")
            Return _SubCategory
        End Get
        Set(newCat As LocalizableString)
            _SubCategory = newCat
            'Corregge i nomi per \ -> /
            If _SubCategory Is Nothing OrElse _SubCategory.IsEmpty Then Exit Property
            Dim listL As New List(Of String)
            listL.AddRange(_SubCategory.Items.Keys)
            For Each lang As String In listL
                If S1(_SubCategory.Items(lang)) Then _SubCategory.Items(lang) = _SubCategory.Items(lang).Replace("\", "/")
            Next
        End Set
    End Property
    Private _SubCategory As LocalizableString
    ''' <summary>
    ''' Seeds Category with "Various" under "DEFAULT" and takes the current default language code
    ''' from the global configuration.
    ''' </summary>
    Public Sub New()
        'Generatle default UniqueID at pack crerion and not only when serializing/deserializing and comparing files
        GenerateUniqueID(True)
        Category.SetValue("Various", "DEFAULT")
        'Aggiungi la lingua di SOSource come lingua di default
        _DefaultLangCode = GlobalConfiguration.ListLanguage.GetDefaultLanguage.TrueCode
    End Sub

    ''' <summary>
    ''' Copies metadata from an existing info. LocalizableStrings are cloned so edits here do not
    ''' reach the source. Icon is shared by reference, and CategoryAndAutoInfo is cloned through the
    ''' serializer. Wizard pages are rebuilt against the given pack and ds. An exception stops the
    ''' copy part-way, leaving the fields assigned so far in place.
    ''' </summary>
    Public Sub InitFrom(existingPackInfo As DBPackInfo, pack As DBElementPack, ds As PageDynStructure)
        If existingPackInfo Is Nothing Then Exit Sub
        Try
            Name = existingPackInfo.Name.Clone
            ' Assigning through the setters also normalizes slashes in the clones.
            Category = existingPackInfo.Category.Clone
            SubCategory = existingPackInfo.SubCategory.Clone
            Author = existingPackInfo.Author.Clone
            Description = existingPackInfo.Description.Clone
            Link = existingPackInfo.Link.Clone
            WikiCategoryLS = existingPackInfo.WikiCategoryLS.Clone
            WikiPackLS = existingPackInfo.WikiPackLS.Clone
            UniqueID = existingPackInfo.UniqueID
            Version = existingPackInfo.Version
            Icon = existingPackInfo.Icon
            SortVal = existingPackInfo.SortVal
            OneInstancePerPage = existingPackInfo.OneInstancePerPage
            NoHomePage = existingPackInfo.NoHomePage
            IncompatiblePacks.Clear()
            IncompatiblePacks.AddRange(existingPackInfo.IncompatiblePacks)
            SourceFile = existingPackInfo.SourceFile
            IncludeIntoAutoInstall = existingPackInfo.IncludeIntoAutoInstall
            CategoryAndAutoInfo = Serialization.Clone(Of DBPackCategoryAndAutoInstallInfo)(existingPackInfo.CategoryAndAutoInfo)
            IndexOfFirstWizardPageAfterUnpack = existingPackInfo.IndexOfFirstWizardPageAfterUnpack

            PackWizardPages.Clear()
            For Each pge As DBPackWizardPage In existingPackInfo.PackWizardPages
                PackWizardPages.Add(New DBPackWizardPage(pge, pack, ds))
            Next

            ' The source's language code is taken first so ApplyDefLangDuringUnpack can convert
            ' from it to the current default.
            _DefaultLangCode = existingPackInfo._DefaultLangCode
            ApplyDefLangDuringUnpack(Nothing)
            If ds IsNot Nothing Then
                SyncParamNamesAndValueComments(pack, ds)
            End If

        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' answ tracks the user's single decision: 0 = not asked yet, 1 = Yes, 2 = No, -1 = Cancel. The
    ''' question is asked at the first mismatch, and that answer is reused for every later
    ''' mismatching DBPackParamDynValue.
    ''' </summary>
    Private Sub SyncParamNamesAndValueComments(pack As DBElementPack, ds As PageDynStructure)
        Dim answ As Integer = 0
        For Each pg As DBPackWizardPage In PackWizardPages
            For Each p As DBPackParamBase In pg.Params
                ' This only leaves the inner loop; the check after it ends the outer loop.
                If answ < 0 Then Exit For 'canceled
                If Not TypeOf p Is DBPackParamDynValue Then Continue For
                Dim prm = DirectCast(p, DBPackParamDynValue)
                'Trova il dbvalue equivalente tramite packParamName
                Dim dbVal As DBValue = prm.Value
                'Confronta i commenti del dbvalue
                If dbVal Is Nothing Then Continue For
                Dim prmWord As LocalizableString = prm.Name
                If prm.Name Is Nothing OrElse prm.Name.IsEmpty Then Continue For
                Dim valDesc As LocalizableString = dbVal.OEDescription
                If valDesc Is Nothing OrElse valDesc.IsEmpty Then Continue For
                Dim different As Boolean = False
                ' A different number of languages counts as a mismatch straight away. Otherwise
                ' "DEFAULT" is compared first, then each language of the value description.
                If prmWord.Items.Count <> valDesc.Items.Count Then
                    different = True
                Else
                    If FrmDBEditPackInfo.CompareParamNameWithValCommentEqual(prm, dbVal, "DEFAULT") = False Then
                        different = True
                    Else
                        For Each kvp As KeyValuePair(Of String, String) In valDesc.Items
                            If FrmDBEditPackInfo.CompareParamNameWithValCommentEqual(prm, dbVal, kvp.Key) = False Then
                                different = True
                                Exit For
                            End If
                        Next
                    End If
                End If
                If different = False Then Continue For
                'Se c'è differenza chiedere se: "Links between parameter with name and the relative value-comments, are atthem as the moment they were created. Trying to update parameter name from linked dbValue comment. Do you wan to do the contrary, and update linked dbValue comments from those of paramName instead?
                If answ = 0 Then
                    Dim msgRes As ModMsgBox.MsgBoxReturn = ModMsgBox.OEMsgBox("Detected difference between pack parameter names and linked DBValue comments they were originally generated from. Synchronize? " & Environment.NewLine & Environment.NewLine & _
                        """Yes"" to copy from project's DBValues to pack parameters (Project=>Pack), ""No"" to do the contrary (Project<=Pack), ""Cancel"" to ignore.", ModMsgBox.MsgBoxType.Question_YesNoCancel, "Synchronize localizable strings")
                    If msgRes = ModMsgBox.MsgBoxReturn.Cancel Then
                        answ = -1
                    ElseIf msgRes = ModMsgBox.MsgBoxReturn.Yes Then
                        answ = 1
                    Else
                        answ = 2
                    End If
                End If
                'updates the name form the value, or the value comment fro the name?
                If answ = 1 Then
                    ' With Yes (Project=>Pack) the last argument is False; with No (Project<=Pack)
                    ' it is True.
                    FrmDBEditPackInfo.SetParamNameAndDescritpionFromDBValueComment(prm, dbVal, True, False)
                Else
                    FrmDBEditPackInfo.SetParamNameAndDescritpionFromDBValueComment(prm, dbVal, True, True)
                End If
            Next
            If answ < 0 Then Exit Sub
        Next
    End Sub

    ''' <summary>
    ''' Only Nothing triggers generation. A value assigned through the setter is returned as it is.
    ''' </summary>
    Public Property UniqueID As String
        Get
            If _UniqueID Is Nothing Then GenerateUniqueID(True)
            Return _UniqueID
        End Get
        Set(value As String)
            _UniqueID = value
        End Set
    End Property
    Private _UniqueID As String

    ''' <summary>
    ''' The ID is "WP" plus the first 10 characters of a dash-free GUID, 12 characters in total. For
    ''' example, 1a2b3c4d-5e6f-… gives WP1a2b3c4d5e. Passing False replaces an existing ID.
    ''' </summary>
    Public Function GenerateUniqueID(Optional onlyFirstTime As Boolean = True) As String
        If onlyFirstTime = False OrElse S0(_UniqueID) Then
            _UniqueID = "WP" & Guid.NewGuid.ToString.Replace("-", "").Substring(0, 10)
        End If
        Return _UniqueID
    End Function
    Public Property Version As String
        Get
            If _Version Is Nothing Then _Version = ""
            Return _Version
        End Get
        Set(value As String)
            _Version = value
        End Set
    End Property
    Private _Version As String
    Public Property Name As LocalizableString
        Get
            If _Name Is Nothing Then _Name = New LocalizableString("")
            Return _Name
        End Get
        Set(val As LocalizableString)
            _Name = val
        End Set
    End Property
    Private _Name As LocalizableString

    Public Property Author As LocalizableString
        Get
            If _Author Is Nothing Then _Author = New LocalizableString()
            Return _Author
        End Get
        Set(value As LocalizableString)
            _Author = value
        End Set
    End Property
    Private _Author As LocalizableString

    Public Property Description As LocalizableString
        Get
            If _Description Is Nothing Then _Description = New LocalizableString()
            Return _Description
        End Get
        Set(value As LocalizableString)
            _Description = value
        End Set
    End Property
    Private _Description As LocalizableString

    ''' <summary>
    ''' Collects the text between pairs of "{!}" markers in the current-culture description and
    ''' joins the pieces with no separator. Example: "a{!}X{!}b{!}Y{!}" yields "XY". It returns
    ''' Nothing when no marker exists and "" when a marker has no partner.
    ''' </summary>
    Public Function GetDescriptionImportant() As String
        Dim desc = Description.GetValue(AppCulture(Nothing))
        If desc.Contains("{!}") = False Then Return Nothing
        Dim importantInfo As String = ""
        Dim sPos As Integer = -1
        Do
            sPos = desc.IndexOf("{!}", sPos + 1)
            If sPos < 0 Then Exit Do
            Dim sEndPos = desc.IndexOf("{!}", sPos + 1)
            If sEndPos < 0 Then Exit Do
            importantInfo &= desc.Substring(sPos + 3, sEndPos - (sPos + 3))
            ' Continuing from the closing marker makes the next search start after it, so a
            ' closing marker never opens the next pair.
            sPos = sEndPos
        Loop While sPos + 3 < desc.Length - 1

        Return importantInfo
    End Function

    Public Property Icon As Bitmap
    Public Property Link As LocalizableString
        Get
            If _Link Is Nothing Then _Link = New LocalizableString()
            Return _Link
        End Get
        Set(value As LocalizableString)
            _Link = value
        End Set
    End Property
    Private _Link As LocalizableString

    ''' <summary>
    ''' A culture shorter than two characters falls back to the app culture. If the exact key is
    ''' missing, the first key with the same two-letter prefix, ignoring case, wins; for example
    ''' "en-US" can return the "EN-GB" entry. It returns "" when there are no entries.
    ''' </summary>
    Default Public ReadOnly Property WikiCategoryID(culture As String) As String
        Get
            If S0(culture) OrElse culture.Length < 2 Then culture = AppCulture(Nothing)
            If WikiCategoryLS.Items.Count < 1 Then Return ""
            If WikiCategoryLS.Items.ContainsKey(culture) = False Then
                For Each kvp As KeyValuePair(Of String, String) In WikiCategoryLS.Items
                    If kvp.Key.Substring(0, 2).ToUpper = culture.Substring(0, 2).ToUpper Then Return WikiCategoryLS.GetValue(kvp.Key)
                Next
            End If
            Return WikiCategoryLS.GetValue(culture)
        End Get
    End Property

    ''' <summary>
    ''' Unlike WikiCategoryID, there is no prefix fallback here.
    ''' </summary>
    Public ReadOnly Property WikiPackID(culture As String) As String
        Get
            Return WikiPackLS.GetValue(culture)
        End Get
    End Property

    ''' <summary>
    ''' On first access, a legacy single-string ID is moved into the new LocalizableString and the
    ''' old field is cleared, so the conversion happens once.
    ''' </summary>
    Public Property WikiCategoryLS() As LocalizableString
        Get
            If _WikiCategoryLS Is Nothing Then
                _WikiCategoryLS = New LocalizableString()
                If S1(_WikiCategoryID) Then _WikiCategoryLS.SetValue(_WikiCategoryID, Nothing)
                _WikiCategoryID = Nothing
            End If
            Return _WikiCategoryLS
        End Get
        Set(value As LocalizableString)
            _WikiCategoryLS = value
        End Set
    End Property
    ''' <summary>
    ''' Same one-time migration for the pack ID.
    ''' </summary>
    Public Property WikiPackLS() As LocalizableString
        Get
            If _WikiPackLS Is Nothing Then
                _WikiPackLS = New LocalizableString()
                If S1(_WikiPackIDWithAnchor) Then _WikiPackLS.SetValue(_WikiPackIDWithAnchor, Nothing)
                _WikiPackIDWithAnchor = Nothing
            End If
            Return _WikiPackLS
        End Get
        Set(value As LocalizableString)
            _WikiPackLS = value
        End Set
    End Property
    'NOTICE: THUS ABOVE ARE DEPRECATED AND JUST LEFT FOR LEGACY AND COVERTION

    Private _WikiCategoryID As String
    Private _WikiPackIDWithAnchor As String
    Private _WikiCategoryLS As LocalizableString
    Private _WikiPackLS As LocalizableString


    Public Property SortVal As Integer
    ''' <summary>
    ''' Never Nothing from the getter. LoadFromFile sets it, and _ReloadPackSerialized reads pack
    ''' bytes from it.
    ''' </summary>
    Public Property SourceFile As String
        Get
            If _SourceFile Is Nothing Then _SourceFile = ""
            Return _SourceFile
        End Get
        Set(value As String)
            _SourceFile = value
        End Set
    End Property
    Private _SourceFile As String

    Public Property NeedsPHP As Boolean
    Public Property NoHomePage As Boolean 'IF TRUE the Component must be able to Work also without a specific Homepage to manage (ex Login/Logout)
    Public Property OneInstancePerPage As Boolean 'IF TRUE only one instance will be allowed in the Same Page
    Public Property IncompatiblePacks As List(Of String)
        Get
            If _IncompatiblePacks Is Nothing Then _IncompatiblePacks = New List(Of String)
            Return _IncompatiblePacks
        End Get
        Set(v As List(Of String))
            _IncompatiblePacks = v
        End Set
    End Property
    Private _IncompatiblePacks As List(Of String)
    Public Property IncludeIntoAutoInstall As Boolean
    Public Property CategoryAndAutoInfo As DBPackCategoryAndAutoInstallInfo
        Get
            If _CategoryAndAutoInstallInfo Is Nothing Then _CategoryAndAutoInstallInfo = New DBPackCategoryAndAutoInstallInfo()
            Return _CategoryAndAutoInstallInfo
        End Get
        Set(v As DBPackCategoryAndAutoInstallInfo)
            _CategoryAndAutoInstallInfo = v
        End Set
    End Property
    Private _CategoryAndAutoInstallInfo As DBPackCategoryAndAutoInstallInfo
    Public Property PackWizardPages As List(Of DBPackWizardPage)
        Get
            If _PackWizardPages Is Nothing Then _PackWizardPages = New List(Of DBPackWizardPage)
            Return _PackWizardPages
        End Get
        Set(value As List(Of DBPackWizardPage))
            _PackWizardPages = value
        End Set
    End Property
    Private _PackWizardPages As List(Of DBPackWizardPage)
    ''' <summary>
    ''' A zero-based index into PackWizardPages. PrintCompleteSummary marks the page at this index
    ''' as the start of the after-unpack pages.
    ''' </summary>
    Public Property IndexOfFirstWizardPageAfterUnpack As Integer
        Get
            Return _PackIndexFirstPageAfterUnpack
        End Get
        Set(value As Integer)
            _PackIndexFirstPageAfterUnpack = value
        End Set
    End Property
    Private _PackIndexFirstPageAfterUnpack As Integer
    ''' <summary>
    ''' Returns True as soon as any parameter on any page is ObligatoryBeforeUnpack.
    ''' </summary>
    Public Function ObligatoryPreUnpackParamsPresent() As Boolean
        For Each pg In PackWizardPages
            For Each p In pg.Params
                If p.ObligatoryBeforeUnpack Then Return True
            Next
        Next
        Return False
    End Function
    ''' <summary>
    ''' When no language is recorded yet, or it already matches, the new code is only recorded.
    ''' Otherwise each parameter and then this object's own texts are remapped from the old default
    ''' to the new one, and the new code is stored last. For example, "it" becomes "en" after
    ''' remapping.
    ''' </summary>
    Public Sub ApplyDefLangDuringUnpack(Optional newL As String = Nothing)
        Try
            If GlobalConfiguration Is Nothing OrElse GlobalConfiguration.ListLanguage Is Nothing Then Exit Sub
            If S0(newL) Then newL = GlobalConfiguration.ListLanguage.GetDefaultLanguage.TrueCode
            If S0(_DefaultLangCode) OrElse _DefaultLangCode = newL Then 'In case of old packs do not update it. Keep it blank
                _DefaultLangCode = newL
                Exit Sub
            End If
            For Each pg In Me.PackWizardPages
                For Each p In pg.Params
                    p.ApplyDefLangDuringUnpack(_DefaultLangCode, newL)
                Next
            Next
            'APplicalo anque alle inofrmazioni della pag stessa come decription etc
            UpdateLanguage.LsUpdateObjectDefLanguage(Me, _DefaultLangCode, newL)
            _DefaultLangCode = newL
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try

    End Sub
    ''' <summary>
    ''' Gives "" for an empty string. A lone "DEFAULT" entry prints just its value; otherwise one
    ''' "key:value" line is printed per language.
    ''' </summary>
    Private Function PrintLS(caption As String, ls As LocalizableString) As String
        Dim res As String = ""
        If ls Is Nothing OrElse ls.IsEmpty Then Return res
        res = "= " & caption & ":" & vbNewLine
        If ls.Items.Count = 1 AndAlso ls.Items.ContainsKey("DEFAULT") Then
            Return res & ls.GetValue(Nothing) & vbNewLine
        End If
        Dim langLs As String = ""
        For Each kvp In ls.Items
            langLs = AddWithSeparator(langLs, kvp.Key & ":" & kvp.Value, vbNewLine)
        Next
        Return res & langLs & vbNewLine
    End Function
    Public Function PrintCompleteSummary() As String
        Dim res As String = ""
        res &= PrintLS("Name", Name)
        res &= PrintLS("Category", Category)
        res &= PrintLS("Author", Author)
        res &= vbNewLine
        res &= PrintLS("Description", Description)
        res &= vbNewLine
        If OneInstancePerPage Then res &= " :One instance per page" & vbNewLine
        If IncompatiblePacks.Count > 0 Then
            res &= "  Incompatible packs:" & vbNewLine
            For Each incPck In IncompatiblePacks
                res &= incPck & vbNewLine
            Next
        End If

        ' Pages without parameters are skipped but still counted, so idx stays equal to the page
        ' index and the UNPACK marker appears before the right page, even when that page is empty.
        Dim idx As Integer = -1
        For Each pg In PackWizardPages
            res &= vbNewLine
            idx += 1
            If IndexOfFirstWizardPageAfterUnpack = idx Then
                res &= " - - ==== UNPACK ====" & vbNewLine
            End If
            If pg.Params.Count <= 0 Then Continue For
            res &= PrintLS("- Parameter Page", pg.Name)
            res &= PrintLS("- Parameter Page description", pg.Description)
            For Each p In pg.Params
                res &= PrintLS("- - Parameter", p.Name)
                res &= PrintLS("- - Parameter description", p.Description)

                If p.MustBeFilled Then res &= "- - - - :Obligatory" & vbNewLine
                If p.ObligatoryBeforeUnpack Then res &= "- - - - :Before Unpack" & vbNewLine
                If p.Expert Then res &= "- - - - :Expert" & vbNewLine
                If p.SharedInCategory Then res &= "- - - - (!)Shared in category" & vbNewLine
                res &= " --------------------" & vbNewLine
            Next
        Next

        Return res
    End Function

End Class
End Namespace
