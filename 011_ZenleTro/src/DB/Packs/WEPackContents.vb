' Holds the designer-side description of a pack: the IDs of its elements, its identity and
' catalogue data, and the wizard pages whose parameters configure it. InitFromPack fills it from a
' live DBElementPack and, optionally, from the Info of a stored pack. ReConfigurePack reopens the
' wizard dialog on a page structure. When that dialog returns True, ReApplyPackParams replays the
' wizard parameters onto the same structure. OnListOfIDsUpdated rewrites element IDs from an
' old-to-new map, and while most list and string properties create an empty value on first read,
' PackUniqueID, PackVersion and WizardPages can stay Nothing.
Imports zenleTro.WebElement
Imports zenleTro.Modules

Namespace DB.Packs

    ''' <summary>Contenu d'un package utilisé dans le designer. Contient la liste des ID des elements stockés dans le pack.
    ''' </summary>
    <Serializable>
    Public Class WEPackContents

        ''' <summary>
        ''' Created on first read so callers can add to it without a null check. InitFromPack may
        ''' replace it with the caller's own list object, which both sides then share.
        ''' </summary>
        Private _ListElemID As List(Of String)
        Public Property ListElemID As List(Of String)
            Get
                If _ListElemID Is Nothing Then _ListElemID = New List(Of String)
                Return _ListElemID
            End Get
            Set(value As List(Of String))
                _ListElemID = value
            End Set
        End Property

        ''' <summary>
        ''' Like ListElemID, this is never Nothing when read, and OnListOfIDsUpdated leaves it
        ''' untouched.
        ''' </summary>
        Private _ListElemIDOrig As List(Of String)
        Friend Property ListElemIDOrig As List(Of String)
            Get
                If _ListElemIDOrig Is Nothing Then _ListElemIDOrig = New List(Of String)
                Return _ListElemIDOrig
            End Get
            Set(value As List(Of String))
                _ListElemIDOrig = value
            End Set
        End Property

        Private _PackFile As String
        Public Property PackFile As String
            Get
                If _PackFile Is Nothing Then _PackFile = ""
                Return _PackFile
            End Get
            Set(value As String)
                _PackFile = value
            End Set
        End Property

        Private _Loaded As Boolean
        Public Property Loaded As Boolean
            Get
                Return _Loaded
            End Get
            Set(value As Boolean)
                _Loaded = value
            End Set
        End Property

        ''' <summary>
        ''' InitFromPack only ever sets this to True and never back to False, so a later call with a
        ''' pack that has no dynamic items keeps an earlier True.
        ''' </summary>
        Private _UsesDynStructure As Boolean
        ''' <summary>Vrai si la table Dyn item du pack est remplie et donc utilisée pour stocker des code ou paramètres </summary>
        Public Property UsesDynStructure As Boolean
            Get
                Return _UsesDynStructure
            End Get
            Set(value As Boolean)
                _UsesDynStructure = value
            End Set
        End Property

        Private _PackPrefix As String
        ''' <summary>Nom du package</summary>
        Public Property PackPrefix As String
            Get
                If _PackPrefix Is Nothing Then _PackPrefix = ""
                Return _PackPrefix
            End Get
            Set(value As String)
                _PackPrefix = value
            End Set
        End Property

        Private _PackCategory As String
        ''' <summary>Categorie du pack dans la liste (optionnel)</summary>
        Public Property PackCategory As String
            Get
                If _PackCategory Is Nothing Then _PackCategory = ""
                Return _PackCategory
            End Get
            Set(value As String)
                _PackCategory = value
            End Set
        End Property

        Private _PackName As String
        ''' <summary>Nom du pack nom qualifié (optionnel)</summary>
        Public Property PackName As String
            Get
                If _PackName Is Nothing Then _PackName = ""
                Return _PackName
            End Get
            Set(value As String)
                _PackName = value
            End Set
        End Property

        Private _ParamValuesSpecified As Boolean
        ''' <summary>Indique si le pack a des paramètres spécificés</summary>
        Public Property ParamValuesSpecified As Boolean
            Get
                Return _ParamValuesSpecified
            End Get
            Set(value As Boolean)
                _ParamValuesSpecified = value
            End Set
        End Property

        Private _PackUniqueID As String
        ''' <summary>Unique ID du pack</summary>
        Public Property PackUniqueID As String
            Get
                Return _PackUniqueID
            End Get
            Set(value As String)
                _PackUniqueID = value
            End Set
        End Property

        Private _PackVersion As String
        ''' <summary>Version</summary>
        Public Property PackVersion As String
            Get
                Return _PackVersion
            End Get
            Set(value As String)
                _PackVersion = value
            End Set
        End Property

        ''' <summary>
        ''' Not created on first read: it stays Nothing unless a stored pack supplies it, which is
        ''' why ReApplyPackParams checks for Nothing.
        ''' </summary>
        Private _WizardPages As List(Of DBPackWizardPage)
        ''' <summary>Pages de l'assistant d'installation</summary>
        Public Property WizardPages As List(Of DBPackWizardPage)
            Get
                Return _WizardPages
            End Get
            Set(value As List(Of DBPackWizardPage))
                _WizardPages = value
            End Set
        End Property

        Private _IncompatiblePacksIDs As List(Of String)
        ''' <summary>Liste des pack incompatibles</summary>
        Public Property IncompatiblePacksIDs As List(Of String)
            Get
                If _IncompatiblePacksIDs Is Nothing Then _IncompatiblePacksIDs = New List(Of String)
                Return _IncompatiblePacksIDs
            End Get
            Set(value As List(Of String))
                _IncompatiblePacksIDs = value
            End Set
        End Property

        ''' <summary>Initialise le contenu du package depuis un package dynamique existant via le designer</summary>
        Public Function InitFromPack(pack As DBElementPack, Optional packStored As DBPackStored = Nothing, Optional pListElemID As List(Of String) = Nothing, Optional pListElemIDOrig As List(Of String) = Nothing) As Boolean
            ' Returns False and changes nothing when pack is Nothing or S0(pack.PackPrefix) is
            ' true.
            If pack Is Nothing OrElse S0(pack.PackPrefix) Then Return False
            PackPrefix = pack.PackPrefix
            ParamValuesSpecified = pack.ParamValuesSpecified
            Loaded = True
            If DBElem.WEDynamic.DBFunctionalityActivated Then
                If pack.DynItems.Count > 0 Then UsesDynStructure = True
            End If
            If Not packStored Is Nothing Then
                PackUniqueID = packStored.Info.UniqueID
                WizardPages = packStored.Info.PackWizardPages
                ' Category and name are read for the DEFAULT culture and replace the current
                ' values only when S1 of them is true; otherwise the earlier values stay.
                If S1(packStored.Info.Category.GetValue("DEFAULT")) Then PackCategory = packStored.Info.Category.GetValue("DEFAULT")
                If S1(packStored.Info.Name.GetValue("DEFAULT")) Then PackName = packStored.Info.Name.GetValue("DEFAULT")
                ' A new list is built from the stored IDs, so later edits to IncompatiblePacksIDs
                ' do not touch the stored collection. When none are stored, the previous list is
                ' kept.
                If packStored.Info.IncompatiblePacks.Count > 0 Then _IncompatiblePacksIDs = New List(Of String)(packStored.Info.IncompatiblePacks)
                PackVersion = packStored.Info.Version
            End If
            ' The given lists are stored by reference, not copied.
            If Not pListElemID Is Nothing Then ListElemID = pListElemID
            If Not pListElemIDOrig Is Nothing Then ListElemIDOrig = pListElemIDOrig
            Return True
        End Function

        ''' <summary>Démarre le processus de paramétrage a nouveau </summary>
        Public Function ReConfigurePack(ds As PageDynStructure) As Boolean
            If ds Is Nothing Then Return False
            ' Starts as Nothing, and whatever the dialog call leaves in it is passed to
            ' MessageAutoCreatedPages.
            Dim newIDList As Dictionary(Of String, String) = Nothing
            If DBForm.FrmDBUnpackWizard.OpenDialogByUser(ds, Me, DBTools.CurrForm, newIDList) Then
                ' Parameters are reapplied before the message is built and shown.
                ReApplyPackParams(ds)
                Dim msg = DBForm.FrmDBUnpackWizard.MessageAutoCreatedPages(newIDList)
                If S1(msg) Then OEMsgBox(msg, MsgBoxType.Critique, "")
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>Réapplique tous les paramètres du pack, du wizard page au document de stockage</summary>
        Public Sub ReApplyPackParams(ds As PageDynStructure)
            ' WizardPages may be Nothing, in which case nothing is reapplied.
            If WizardPages Is Nothing Then Exit Sub
            For Each pg As DBPackWizardPage In WizardPages
                For Each p As DBPackParamBase In pg.Params
                    If p.ObligatoryBeforeUnpack Then Continue For
                    ' Clearing Pack and setting DynS binds the parameter to ds before it applies.
                    ' Its Boolean result is ignored, so one failing parameter does not stop the
                    ' others.
                    p.Pack = Nothing
                    p.DynS = ds
                    p.ApplyToPackOrPage()
                Next
            Next
        End Sub

        ''' <summary>
        ''' Each element ID found as a key in the map is replaced in place; IDs for which S0 is
        ''' true, or that the map lacks, stay as they are. For example, ["a", "b"] with {"a"→"x"}
        ''' becomes ["x", "b"], and a Nothing or empty map returns at once.
        ''' </summary>
        Public Sub OnListOfIDsUpdated(oldToNewElemIDs As Dictionary(Of String, String))
            If oldToNewElemIDs Is Nothing OrElse oldToNewElemIDs.Count < 1 Then Exit Sub
            For i = 0 To ListElemID.Count - 1
                Dim k = ListElemID(i)
                If S0(k) OrElse Not oldToNewElemIDs.ContainsKey(k) Then Continue For
                ListElemID(i) = oldToNewElemIDs(k)
            Next
        End Sub
    End Class

End Namespace
