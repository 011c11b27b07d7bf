' Installs every pack of one category automatically. It collects the packs that match, fuses their
' non-expert parameters into one wizard carried by an in-memory pack, creates the pages the packs
' ask for, and unpacks each pack onto its page. Install runs a fixed order: GatherPacks,
' GatherPagesToCreate, GatherAllParameters, the wizard, CreateNewPages, UpdateSharedParams,
' InstallPacks. Each step reads the dictionaries filled by the steps before it. Page paths flow
' from each pack's PackPagePath into NewPages and the create-page params, may be changed in the
' wizard, are written back before creation, and then become the keys of PageConnections, where
' InstallPack looks them up. The open page connections outlive Install; OpenFirstNewPage uses them
' and Dispose releases them.
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements.Packs
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebSite.Modules.Console

Namespace DB.Packs
    ''' <summary>
    ''' One instance serves one category. Its working dictionaries are refilled on each Install
    ''' call, and PageConnections keeps the created pages open until Dispose.
    ''' </summary>
    Public Class DBPackAutoInstaller

#Region "Init"

        ' Shared
        Private _Category As String
        ''' <summary>
        ''' Stored by Install, checked only for Nothing, and handed on to the wizard dialog.
        ''' </summary>
        Private _DynS As PageDynStructure

        ' Packs
        Private _Packs As Dictionary(Of String, DBPackStored) = Nothing

        ' Pages
        Private _NewPages As Dictionary(Of String, String)
        ''' <summary>
        ''' Keyed by the page path as first read from the pack. The value's PagePath is read back
        ''' after the wizard, so the key and PagePath can differ by the time CreateNewPages runs.
        ''' </summary>
        Private _NewPagesParams As Dictionary(Of String, DBPackParamCreatePage)

        ' Used during install
        Private _PageConnections As Dictionary(Of String, WebElement.PageConn)
        ''' <summary>
        ''' Link parameters that must point at a pack's own new page. They are kept off the wizard
        ''' and re-pointed once that page exists.
        ''' </summary>
        Private _ParamsLinksToPage As Dictionary(Of DBPackParamDynValue, String)


#End Region ' Init

#Region "Base fields / init"

        ''' <summary>
        ''' The getter turns Nothing into an empty string, but Install and GatherPacks test the
        ''' field directly.
        ''' </summary>
        Public Property Category As String
            Get
                If _Category Is Nothing Then _Category = ""
                Return _Category
            End Get
            Set(value As String)
                _Category = value
            End Set
        End Property


        ''' <summary>
        ''' Keyed by pack UniqueID. GatherPacks replaces the field with a new dictionary on each
        ''' Install, so anything assigned here beforehand is discarded.
        ''' </summary>
        Public Property Packs As Dictionary(Of String, DBPackStored)
            Get
                If _Packs Is Nothing Then _Packs = New Dictionary(Of String, DBPackStored)
                Return _Packs
            End Get
            Set(value As Dictionary(Of String, DBPackStored))
                _Packs = value
            End Set
        End Property


        ''' <summary>
        ''' Maps a pack UniqueID to the page path that pack will be unpacked on. Values are
        ''' rewritten when a page path is renamed before creation.
        ''' </summary>
        Private Property NewPages As Dictionary(Of String, String)
            Get
                If _NewPages Is Nothing Then _NewPages = New Dictionary(Of String, String)
                Return _NewPages
            End Get
            Set(value As Dictionary(Of String, String))
                _NewPages = value
            End Set
        End Property


        Private Property NewPagesParams As Dictionary(Of String, DBPackParamCreatePage)
            Get
                If _NewPagesParams Is Nothing Then _NewPagesParams = New Dictionary(Of String, DBPackParamCreatePage)
                Return _NewPagesParams
            End Get
            Set(value As Dictionary(Of String, DBPackParamCreatePage))
                _NewPagesParams = value
            End Set
        End Property


        ''' <summary>
        ''' Maps a final page path to the open connection created for it. Entries stay open until
        ''' Dispose, including pages created before a later step failed.
        ''' </summary>
        Friend Property PageConnections As Dictionary(Of String, WebElement.PageConn)
            Get
                If _PageConnections Is Nothing Then _PageConnections = New Dictionary(Of String, WebElement.PageConn)
                Return _PageConnections
            End Get
            Set(value As Dictionary(Of String, WebElement.PageConn))
                _PageConnections = value
            End Set
        End Property

        Public Property ParamsLinksToPage As Dictionary(Of DBPackParamDynValue, String)
            Get
                If _ParamsLinksToPage Is Nothing Then _ParamsLinksToPage = New Dictionary(Of DBPackParamDynValue, String)
                Return _ParamsLinksToPage
            End Get
            Set(value As Dictionary(Of DBPackParamDynValue, String))
                _ParamsLinksToPage = value
            End Set
        End Property


        Public Sub New(category As String)
            _Category = category
        End Sub


#End Region ' Base fields / init

#Region "Procedere"

        Public Function Install(ds As zenleTro.WebElement.PageDynStructure) As Boolean
            _DynS = ds
            ' Return Nothing in a Boolean function yields False, so a missing structure or an S0
            ' category ends the call like any other failure.
            If _DynS Is Nothing OrElse S0(_Category) Then Return Nothing

            Try
                ' The flag is raised for the whole run and cleared in Finally, so it is reset even
                ' when a step throws or returns early.
                DBPackManager.ModeUnpackAutoInstall = True
                ' The order matters: pages and parameters are gathered from _Packs, and
                ' GatherAllParameters builds _ArtificialPack from what the first two calls filled.
                GatherPacks()
                GatherPagesToCreate()
                GatherAllParameters()

                ' No matching packs, or a fused wizard without pages, means there is nothing to
                ' install.
                If _Packs Is Nothing OrElse _Packs.Count < 1 Then Return Nothing
                If _ArtificialPack Is Nothing OrElse _ArtificialPack.Info.PackWizardPages.Count < 1 Then Return Nothing

                ' Show wizard
                Dim ParameterChanges As New Dictionary(Of String, String)
                ' The artificial pack's wizard pages hold the same param objects as the real
                ' packs, not copies, so whatever ends up in them is what InstallPack unpacks
                ' later. Returning False here happens before any page is created.
                If Not DBForm.FrmDBUnpackWizard.OpenDialogDuringUnpack(_DynS, _ArtificialPack, CurrForm, False, ParameterChanges, False) Then Return False

                ' Create pages
                If Not Tools.Frm.Wait.RunFunction(Of Boolean)(AddressOf CreateNewPages, New Wait.ActionArg, My.Resources.Text.Wait._0208) Then Return False
                ' Shared params are synchronised after the pages exist and before any pack is
                ' unpacked, so every pack unpacks with the shared values gathered in the single
                ' wizard.
                UpdateSharedParams()

                ' Install / unpack packs
                If Not Tools.Frm.Wait.RunFunction(Of Boolean)(AddressOf InstallPacks, New Wait.ActionArg, My.Resources.Text.Wait._0208) Then Return False

                Return True
            Catch ex As Exception
                ' The exception is reported and control falls through to the final Return False.
                OEBug.Capture(ex, True, True)
            Finally
                DBPackManager.ModeUnpackAutoInstall = False
            End Try

            Return False
        End Function


        ''' <summary>
        ''' Opens the editor for the created pages in PageConnections order and brings the first
        ''' opened form to the front. With onlyFirstPage set, it stops after the first page it
        ''' opens.
        ''' </summary>
        Public Sub OpenFirstNewPage(onlyFirstPage As Boolean)
            If PageConnections.Count < 1 Then Exit Sub

            Dim PagePath As String = ""
            Dim NewestPageForm As Forms.FrmPageEdit = Nothing

            For Each tPair As KeyValuePair(Of String, WebElement.PageConn) In PageConnections
                PagePath = tPair.Key
                If S0(PagePath) Then Continue For
                ' The stored file keeps the directory and base name but takes the .dat extension,
                ' so a page path "shop/cart.htm" is opened as "shop/cart.dat".
                Dim PhysPP As String = Tools.Path.CombinePath(OEIO.Path.GetDirectoryName(PagePath), OEIO.Path.GetFileNameWithoutExtension(PagePath) & ".dat", "/")

                Dim NewPageForm As Forms.FrmPageEdit = WebSite.UIAction.PageEdit.Open(PhysPP, New WebSite.Users.Rights(PhysPP, True, True, True, True, True), False)
                ' Only the first form opened is kept, so despite its name NewestPageForm is the
                ' earliest page, not the latest.
                If NewestPageForm Is Nothing Then NewestPageForm = NewPageForm
                If onlyFirstPage Then Exit For
            Next

            If NewestPageForm IsNot Nothing Then
                NewestPageForm.BringToFront()
                NewestPageForm.Select()
            End If
        End Sub


        ''' <summary>
        ''' Reads and then empties PageConnections, so it must run after OpenFirstNewPage, which
        ''' does nothing once that dictionary is empty.
        ''' </summary>
        Public Sub Dispose()
            Packs.Clear()

            For Each tWE As KeyValuePair(Of String, WebElement.PageConn) In PageConnections
                tWE.Value.Dispose()
            Next

            PageConnections.Clear()
        End Sub


#End Region ' Procedere

#Region "Basic info"

        Private Function _GetLS(ls As WebElement.DataType.LocalizableString) As String
            Return ls.GetValue(Nothing)
        End Function


        Private Sub _SetLS(ls As WebElement.DataType.LocalizableString, value As String)
            ls.SetValue(value, Nothing)
        End Sub


        ''' <summary>
        ''' Looks under the site root for the .dat file the page would be stored as. A path that
        ''' meets S0 returns Nothing, which counts as False (not existing).
        ''' </summary>
        Private Function _PagePathExists(pagePath As String) As Boolean
            If S0(pagePath) Then Return Nothing

            Dim PhysPP As String = Tools.Path.CombinePath(OEIO.Path.GetDirectoryName(pagePath), OEIO.Path.GetFileNameWithoutExtension(pagePath) & ".dat", "/")
            Return OEIO.File.Exists(Tools.Path.CombinePath(Tools.Path.IOSitePath(""), PhysPP, "/"), True) = OESuccess.Yes
        End Function


#End Region ' Basic info

#Region "Gather info"

        ''' <summary>
        ''' Keeps packs flagged for auto install whose DEFAULT category equals _Category, ignoring
        ''' case. A later pack with the same UniqueID replaces an earlier one, and a fresh
        ''' dictionary each run keeps packs from a previous Install from lingering.
        ''' </summary>
        Private Sub GatherPacks()
            Try
                If S0(_Category) Then Exit Sub
                _Packs = New Dictionary(Of String, DBPackStored)

                Dim FlatList As Dictionary(Of String, DBPackStored) = DBPackManager.GetListOfAllPacks(, True)
                For Each tPair As KeyValuePair(Of String, DBPackStored) In FlatList
                    Dim Pack As DBPackStored = tPair.Value
                    If Pack Is Nothing Then Continue For

                    Dim Info As DBPackInfo = Pack.Info
                    If Info Is Nothing Then Continue For

                    If Info.IncludeIntoAutoInstall AndAlso Info.Category.GetValue("DEFAULT").ToUpper = _Category.ToUpper Then
                        _Packs(Info.UniqueID) = Pack
                    End If
                Next
            Catch ex As Exception
                OEBug.Capture(ex, True, True)
            End Try
        End Sub


        ''' <summary>
        ''' Also clears the maps filled in later steps, so a repeated Install starts from empty
        ''' lists.
        ''' </summary>
        Private Sub GatherPagesToCreate()
            If _Packs Is Nothing Then Exit Sub
            ' Calling the NewPages getter here also creates _NewPages, which the loop below then
            ' writes through the field.
            NewPages.Clear()
            NewPagesParams.Clear()
            ParamsLinksToPage.Clear()

            For Each tPair As KeyValuePair(Of String, DBPackStored) In _Packs
                Dim Info As DBPackInfo = tPair.Value.Info

                ' Packs whose page path fails S1 get no entry here, so no page is created for them
                ' and InstallPack later fails for them.
                If S1(Info.CategoryAndAutoInfo.PackPagePath) Then
                    _NewPages(Info.UniqueID) = Info.CategoryAndAutoInfo.PackPagePath
                End If
            Next
        End Sub


        ''' <summary>
        ''' The kinds of page in the fused wizard. Their display names from GetPageName also serve
        ''' as the keys of _FusionPages.
        ''' </summary>
        Private Enum EnuFusionPages
            pNone
            pIntro
            pNewPages
            pSharedMust
            pSharedOptional
            pMust
            pOptional
            pFinal
        End Enum

        ''' <summary>
        ''' pNone, and any value without a case, yields an empty string.
        ''' </summary>
        Private Function GetPageName(p As EnuFusionPages) As String
            Select Case p
                Case EnuFusionPages.pIntro : Return My.Resources.Text.Other._0259
                Case EnuFusionPages.pNewPages : Return My.Resources.Text.Other._0260
                Case EnuFusionPages.pSharedMust : Return My.Resources.Text.Other._0261
                Case EnuFusionPages.pSharedOptional : Return My.Resources.Text.Other._0262
                Case EnuFusionPages.pMust : Return My.Resources.Text.Other._0263
                Case EnuFusionPages.pOptional : Return My.Resources.Text.Other._0264
                Case EnuFusionPages.pFinal : Return My.Resources.Text.Other._0265
            End Select
            Return ""
        End Function


        ''' <summary>
        ''' Each shared page names the ordinary page it may be folded into. Every other kind returns
        ''' pNone and is never merged.
        ''' </summary>
        Private Function GetPageMergeToIfFewParams(p As EnuFusionPages) As EnuFusionPages
            Select Case p
                Case EnuFusionPages.pSharedMust : Return EnuFusionPages.pMust
                Case EnuFusionPages.pSharedOptional : Return EnuFusionPages.pOptional
            End Select
            Return EnuFusionPages.pNone
        End Function


        ''' <summary>
        ''' Holds one param per shared name across all packs. The first pack's param wins, and later
        ''' matches are left out of the wizard.
        ''' </summary>
        Private _SharedParams As List(Of DBPackParamBase) ' Used in all packs
        ''' <summary>
        ''' Receives every non-shared param that is placed on a must or optional fusion page.
        ''' </summary>
        Private _UsedParams As List(Of DBPackParamBase) ' Parameter which requires activation
        ''' <summary>
        ''' Maps a page display name to the params it will show. _UseParam and the _Create methods
        ''' fill it, and _AddWizardPage turns entries into wizard pages.
        ''' </summary>
        Private _FusionPages As Dictionary(Of String, List(Of DBPackParamBase))

        ''' <summary>
        ''' Decides where one pack parameter goes. It may be dropped as a duplicate shared param,
        ''' diverted into ParamsLinksToPage when it links to a pack's own page, or filed under one
        ''' of the four must/optional fusion pages.
        ''' </summary>
        Private Sub _UseParam(pack As DBPackStored, wizardPage As DBPackWizardPage, param As DBPackParamBase)
            Dim PackUID As String = pack.Info.UniqueID
            Dim toAdd As Boolean = True

            ' Shared
            If param.SharedInCategory Then
                For Each tParam As DBPackParamBase In _SharedParams
                    ' Matching uses the DEFAULT value of the name. A duplicate is hidden from the
                    ' wizard but still receives the shared value later, because UpdateSharedParams
                    ' walks every shared param in every pack.
                    If tParam.SharedNameMatch(param.Name.GetValue("DEFAULT")) Then
                        toAdd = False
                        Exit For
                    End If
                Next
                If toAdd Then _SharedParams.Add(param)
            End If

            ' Link to other page?
            For Each tPair As KeyValuePair(Of String, DBPackStored) In _Packs
                Dim PackCat As DBPackCategoryAndAutoInstallInfo = tPair.Value.Info.CategoryAndAutoInfo

                ' This check runs for every param, including shared duplicates. The first pack
                ' that claims the param records its original page path, which
                ' _UpdatePagePathAfterCreate later turns into a real link.
                If PackCat.ParameterIsLinkToPackPage(param) Then
                    ParamsLinksToPage(param) = PackCat.PackPagePath
                    toAdd = False
                    Exit For
                End If

            Next

            If toAdd Then
                ' Set page
                Dim PageName As String = GetPageName(EnuFusionPages.pMust)
                If param.SharedInCategory Then
                    PageName = GetPageName(EnuFusionPages.pSharedMust)
                    ' A MustBeSet_CantProceed of 1 or less sends the param to the optional page.
                    ' For example, 2 keeps it on the must page, while 1 or 0 moves it to optional.
                    If param.MustBeSet_CantProceed <= 1 Then PageName = GetPageName(EnuFusionPages.pSharedOptional)
                Else
                    _UsedParams.Add(param)
                    PageName = GetPageName(EnuFusionPages.pMust)
                    If param.MustBeSet_CantProceed <= 1 Then PageName = GetPageName(EnuFusionPages.pOptional)
                End If

                ' Add
                If Not _FusionPages.ContainsKey(PageName) Then _FusionPages(PageName) = New List(Of DBPackParamBase)
                _FusionPages(PageName).Add(param)
            End If
        End Sub


        ''' <summary>
        ''' Turns one _FusionPages entry into a wizard page of _ArtificialPack, unless the entry is
        ''' small enough to fold into its merge target. Missing or empty entries add nothing.
        ''' </summary>
        Private Sub _AddWizardPage(p As EnuFusionPages, Optional insertAtFront As Boolean = False)
            Dim PageName As String = GetPageName(p)
            Dim MergeToIfFewParams As EnuFusionPages = GetPageMergeToIfFewParams(p)
            Dim MergeToPageName As String = Nothing
            If MergeToIfFewParams <> EnuFusionPages.pNone Then MergeToPageName = GetPageName(MergeToIfFewParams)

            If _FusionPages.ContainsKey(PageName) AndAlso _FusionPages(PageName).Count >= 1 Then
                Dim ParamList As List(Of DBPackParamBase) = _FusionPages(PageName)

                ' Merge to other page?
                If S1(MergeToPageName) AndAlso _FusionPages.ContainsKey(MergeToPageName) Then
                    Dim MergeToList As List(Of DBPackParamBase) = _FusionPages(MergeToPageName)
                    ' Despite its name this is a param count. A side with 2 or fewer params is
                    ' merged when the other side has fewer than 6.
                    Dim LessThanUtilizationPercent As Integer = 2
                    Dim ParamCountIfMergedAnyway As Integer = 6

                    ' Examples: 2 shared-must params and 4 must params merge (2 <= 2 and 4 < 6).
                    ' Counts of 3 and 3 do not merge, and neither do 1 and 6. A merge also needs
                    ' the target entry to exist at all.
                    If (ParamList.Count <= LessThanUtilizationPercent AndAlso MergeToList.Count < ParamCountIfMergedAnyway) OrElse
                       (MergeToList.Count <= LessThanUtilizationPercent AndAlso ParamList.Count < ParamCountIfMergedAnyway) Then
                        ' Merge
                        For Each tParam As DBPackParamBase In MergeToList
                            ' The target's params are appended after this page's, and the combined
                            ' list is stored under the target's name, so the shared params come
                            ' first on the merged page.
                            ParamList.Add(tParam)
                        Next
                        _FusionPages(MergeToPageName) = ParamList
                        _FusionPages.Remove(PageName)
                        ' No page is added now. The merged list becomes a page when the target's
                        ' own _AddWizardPage call runs, which is why InitFusionWizard adds each
                        ' shared page before its target.
                        Exit Sub
                    End If
                End If

                ' Page
                Dim WizardPage As New DBPackWizardPage
                WizardPage.Name.SetValue(PageName)

                For Each Param As DBPackParamBase In ParamList
                    WizardPage.Params.Add(Param)
                Next

                ' Only the intro passes insertAtFront, which puts it at index 0 whatever was added
                ' before it.
                If insertAtFront Then
                    _ArtificialPack.Info.PackWizardPages.Insert(0, WizardPage)
                Else
                    _ArtificialPack.Info.PackWizardPages.Add(WizardPage)
                End If
            End If
        End Sub


        ''' <summary>
        ''' Adds one create-page param per distinct page path, named with a running number from 1.
        ''' CreateNewPages reads each param's PagePath back after the wizard.
        ''' </summary>
        Private Sub _CreateWizardPageForNewPages()
            Dim Info As DBPackInfo = _ArtificialPack.Info

            ' Page
            Dim PageName As String = GetPageName(EnuFusionPages.pNewPages)
            _FusionPages(PageName) = New List(Of DBPackParamBase)
            Dim Index As Integer = 0

            For Each tPair As KeyValuePair(Of String, String) In NewPages
                Dim PackUID As String = tPair.Key
                Dim Pack As DBPackStored = _Packs(PackUID)
                Dim PagePath As String = tPair.Value

                ' NewPagesParams is keyed by path, so two packs with the same page path share one
                ' param. It is described with the first such pack's name, and Index counts only
                ' distinct paths.
                If Not NewPagesParams.ContainsKey(PagePath) Then
                    Index += 1

                    ' Param
                    Dim Param As New DBPackParamCreatePage
                    Param.Name.SetValue(My.Resources.Text.Other._0266 & " " & Index.ToString)
                    Param.Description.SetValue(String.Format(My.Resources.Text.Other._0267, DBTools.RemoveTags(_GetLS(Pack.Info.Name), "<", ">")))
                    Param.ParamOptional = False
                    Param.PagePath = PagePath
                    NewPagesParams(PagePath) = Param
                    _FusionPages(PageName).Add(Param)
                End If
            Next

            ' pNewPages has no merge target, so it always becomes its own page when it holds at
            ' least one param.
            _AddWizardPage(EnuFusionPages.pNewPages)
        End Sub


        ''' <summary>
        ''' Builds one info param from every pack's intro text plus a list of pack names with their
        ''' page paths, and puts it at the front of the wizard.
        ''' </summary>
        Private Sub _CreateWizardIntro()
            Dim IntroMessage As String = ""

            ' New pages
            Dim NewPageMessage As String = ""
            For Each tPair As KeyValuePair(Of String, DBPackStored) In _Packs
                Dim Name As String = DBTools.RemoveTags(_GetLS(tPair.Value.Info.Name), "<", ">")
                ' A pack whose name, once tags are stripped, meets S0 is left out of the list.
                If S0(Name) Then Continue For

                ' Each entry is the name, a line break, the label and quoted path in brackets, and
                ' another line break. For example, name Shop with path shop/cart gives " - Shop ",
                ' a new line, "(<label> "shop/cart")", and a new line.
                NewPageMessage = AddWithSeparator(NewPageMessage, String.Format(" - {0} {3}({1} ""{2}""){3}", Name, My.Resources.Text.Other._0276, tPair.Value.Info.CategoryAndAutoInfo.PackPagePath, Environment.NewLine), Environment.NewLine)
            Next

            ' Install intro
            For Each tPair As KeyValuePair(Of String, DBPackStored) In _Packs
                Dim Info As DBPackCategoryAndAutoInstallInfo = tPair.Value.Info.CategoryAndAutoInfo
                Dim ThisPackIntroText As String = _GetLS(Info.InstallIntroText)
                If S1(ThisPackIntroText) Then IntroMessage &= ThisPackIntroText & Environment.NewLine
            Next
            ' The resource text is formatted with its first placeholder set to two line breaks
            ' followed by the pack list.
            IntroMessage &= String.Format(My.Resources.Text.Other._0268, Environment.NewLine & Environment.NewLine & NewPageMessage)

            If S1(IntroMessage) Then
                Dim Param As New DBPackParamInfo
                Param.Info.SetValue(IntroMessage)
                Param.AlwaysUseInAutoInstall = True
                Param.ParamOptional = False
                Dim PageName As String = GetPageName(EnuFusionPages.pIntro)

                _FusionPages(PageName) = New List(Of DBPackParamBase)
                _FusionPages(PageName).Add(Param)

                _AddWizardPage(EnuFusionPages.pIntro, True)
            End If
        End Sub


        ''' <summary>
        ''' Mirrors the intro: a fixed resource text plus each pack's final text, appended as the
        ''' last wizard page.
        ''' </summary>
        Private Sub _CreateWizardFinal()
            Dim BR As String = Environment.NewLine & Environment.NewLine
            Dim FinalMessage As String = My.Resources.Text.Other._0269 & BR

            For Each tPair As KeyValuePair(Of String, DBPackStored) In _Packs
                Dim Info As DBPackCategoryAndAutoInstallInfo = tPair.Value.Info.CategoryAndAutoInfo
                Dim ThisPackFinalText As String = _GetLS(Info.InstallFinalText)
                If S1(ThisPackFinalText) Then FinalMessage &= ThisPackFinalText & Environment.NewLine
            Next

            If S1(FinalMessage) Then
                Dim Param As New DBPackParamInfo
                Param.Info.SetValue(FinalMessage)
                Param.AlwaysUseInAutoInstall = True
                Param.ParamOptional = False
                Dim PageName As String = GetPageName(EnuFusionPages.pFinal)

                _FusionPages(PageName) = New List(Of DBPackParamBase)
                _FusionPages(PageName).Add(Param)

                _AddWizardPage(EnuFusionPages.pFinal)
            End If
        End Sub


        ''' <summary>
        ''' An in-memory pack that only carries the fused wizard. InstallPacks does not unpack it;
        ''' only the real packs in _Packs are installed.
        ''' </summary>
        Private _ArtificialPack As DBPackStored

        ''' <summary>
        ''' Builds the fused wizard in the order intro, new pages, shared must, must, shared
        ''' optional, optional, final. The shared pages must come before their merge targets for
        ''' merging to work.
        ''' </summary>
        Private Sub InitFusionWizard()
            If _FusionPages Is Nothing Then Exit Sub

            ' Create artificial pack
            _ArtificialPack = New DBPackStored()
            With _ArtificialPack.Info
                .UniqueID = 1

                ' Install the first found category
                For Each tPair As KeyValuePair(Of String, DBPackStored) In _Packs
                    .Category = tPair.Value.Info.Category.Clone
                    Exit For
                Next
            End With

            ' Intro
            _CreateWizardIntro()

            ' Add "new pages created" page
            _CreateWizardPageForNewPages()

            ' Add pages
            _AddWizardPage(EnuFusionPages.pSharedMust)
            _AddWizardPage(EnuFusionPages.pMust)
            _AddWizardPage(EnuFusionPages.pSharedOptional)
            _AddWizardPage(EnuFusionPages.pOptional)

            ' Final page
            _CreateWizardFinal()
        End Sub


        ''' <summary>
        ''' Sends every param on a non-expert page that is itself non-expert and allowed in auto
        ''' install through _UseParam, then builds the fused wizard from the result.
        ''' </summary>
        Private Sub GatherAllParameters()
            If _Packs Is Nothing OrElse _Packs.Count < 1 Then Exit Sub
            _SharedParams = New List(Of DBPackParamBase)
            _UsedParams = New List(Of DBPackParamBase)
            _FusionPages = New Dictionary(Of String, List(Of DBPackParamBase))

            For Each tPair As KeyValuePair(Of String, DBPackStored) In _Packs
                Dim Info As DBPackInfo = tPair.Value.Info

                ' Loop
                For Each wizardPage As DBPackWizardPage In Info.PackWizardPages
                    ' Expert pages and expert params never reach the fused wizard, nor the shared
                    ' list or ParamsLinksToPage.
                    If wizardPage.Expert Then Continue For

                    For Each Param As DBPackParamBase In wizardPage.Params
                        If Param.Expert OrElse Not Param.UseInAutoInstall Then Continue For

                        ' Use this param
                        _UseParam(tPair.Value, wizardPage, Param)
                    Next
                Next
            Next

            InitFusionWizard()

            ' The index is set to the number of fused pages, which is one past the last page of
            ' the fused wizard.
            If _ArtificialPack IsNot Nothing Then _ArtificialPack.Info.IndexOfFirstWizardPageAfterUnpack = _ArtificialPack.Info.PackWizardPages.Count
        End Sub


#End Region ' Gather info

#Region "Create pages"

        ''' <summary>
        ''' Renames one page before creation: every NewPages value and every pack PackPagePath equal
        ''' to the original path takes the new path, so InstallPack later finds the page under its
        ''' final key. The comparison is exact string equality.
        ''' </summary>
        Private Sub _UpdatePagePathBeforeCreate(oldPagePath As String, newPagePath As String)
            If newPagePath = oldPagePath Then Exit Sub
            ' Enumerates a copy of the keys so that values can be reassigned inside the loop.
            Dim PageUIDs As New List(Of String)(NewPages.Keys)

            ' New pages
            For Each PackUID As String In PageUIDs
                If NewPages(PackUID) = oldPagePath Then
                    NewPages(PackUID) = newPagePath
                End If
            Next

            ' New page links
            For Each tPair As KeyValuePair(Of String, DBPackStored) In _Packs
                Dim PackCat As DBPackCategoryAndAutoInstallInfo = tPair.Value.Info.CategoryAndAutoInfo

                If PackCat.PackPagePath = oldPagePath Then
                    PackCat.PackPagePath = newPagePath
                End If
            Next
        End Sub


        ''' <summary>
        ''' Once a page exists, points every param that should link to it at its final path.
        ''' </summary>
        Private Sub _UpdatePagePathAfterCreate(oldPagePath As String, newPagePath As String, pageConn As WebElement.PageConn)
            ' Params links
            For Each tPair As KeyValuePair(Of DBPackParamDynValue, String) In ParamsLinksToPage
                ' The values in ParamsLinksToPage are original paths, so they are matched against
                ' the original path. This runs even when the path is unchanged, so every diverted
                ' link param gets its link set.
                If DBTools.Link_PagePathsMatch(tPair.Value, oldPagePath) Then
                    tPair.Key.SetConstLinkFromPagePath(newPagePath, True)
                End If
            Next

            ' Params
            If newPagePath = oldPagePath Then Exit Sub

            ' This only runs on a rename: dynamic-value params in any pack that link to the old
            ' path are moved to the new path and resolved against the created page.
            For Each tPair As KeyValuePair(Of String, DBPackStored) In _Packs
                Dim Info As DBPackInfo = tPair.Value.Info

                ' Loop
                For Each wizardPage As DBPackWizardPage In Info.PackWizardPages
                    For Each param As DBPackParamBase In wizardPage.Params
                        If TypeOf param Is DBPackParamDynValue Then
                            Dim dynParam As DBPackParamDynValue = param
                            If dynParam.IsLinkToPage(oldPagePath) Then
                                dynParam.SetConstLinkFromPagePath(newPagePath, True)
                                dynParam.UpdateConstLink(pageConn.Page)
                                DirectCast(dynParam.ConstVal, WebElement.LinksManager.Link).GetLink()
                            End If
                        End If
                    Next
                Next

            Next
        End Sub


        ''' <summary>
        ''' Creates and saves an empty page, first creating its parent directory under the site root
        ''' if needed. It tells the user and returns Nothing if the page already exists or cannot be
        ''' saved. The caller owns the returned connection.
        ''' </summary>
        Private Function _CreatePage(pagePath As String) As WebElement.PageConn
            Dim BasePath As String = Tools.Path.IOSitePath("")
            Dim ParentDir As String = Tools.Path.GetParentDirectory(pagePath)

            ' Create dir / refresh explorer?
            If OEIO.Directory.Exists(Tools.Path.CombinePath(BasePath, ParentDir, "/")) <> OESuccess.Yes Then
                OEIO.Directory.CreateDirectory(Tools.Path.CombinePath(BasePath, ParentDir, "/"))
                ' The site tree is refreshed only when a directory was actually created.
                WebSite.UIAction.Various.Refresch()
            End If

            ' Create page
            If _PagePathExists(pagePath) Then
                Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Other._0270, pagePath), Modules.ModMsgBox.MsgBoxType.Critique)
                Return Nothing
            End If

            Dim Page As WebElement.PageConn = Tools.Common.GlobalConfiguration.WorkingSystem.PageNew(ParentDir, Tools.Path.GetFileOrFolderName(pagePath) & ".dat")
            If Not Tools.Common.GlobalConfiguration.WorkingSystem.PageSave(Page, True, True, False) Then
                ' The failed connection is disposed here because no caller receives it.
                Page.Dispose()
                Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Other._0272, pagePath), Modules.ModMsgBox.MsgBoxType.Err)
                Return Nothing
            End If

            Return Page
        End Function


        ''' <summary>
        ''' Runs before any page is created, so refusing here leaves the site untouched. It fails if
        ''' any target page already exists, listing all of them in one message, or if a pack page
        ''' path starts with "index." in any case, such as "Index.htm". A path like "sub/index.htm"
        ''' passes.
        ''' </summary>
        Private Function TestIfCanInstall()
            ' New pages
            Dim NewPageMessage As String = ""
            For Each tPair As KeyValuePair(Of String, DBPackParamCreatePage) In NewPagesParams
                Dim PagePath As String = tPair.Value.PagePath
                If _PagePathExists(PagePath) Then NewPageMessage = AddWithSeparator(NewPageMessage, " - " & PagePath, Environment.NewLine)
            Next
            If S1(NewPageMessage) Then
                NewPageMessage = Environment.NewLine & NewPageMessage & Environment.NewLine
                Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Other._0271, NewPageMessage), Modules.ModMsgBox.MsgBoxType.Critique)
                Return False
            End If

            ' Index page
            For Each tPair As KeyValuePair(Of String, DBPackStored) In _Packs
                If tPair.Value.Info.CategoryAndAutoInfo.PackPagePath.ToLower.StartsWith("index.") Then
                    Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Other._0273, ""), Modules.ModMsgBox.MsgBoxType.Critique)
                    Return False
                End If
            Next

            Return True
        End Function


        ''' <summary>
        ''' Shows one tip listing each distinct page path that passes S1, separated by blank lines.
        ''' </summary>
        Private Sub NewPageReminder()
            Dim BR As String = Environment.NewLine & Environment.NewLine

            ' Paths:
            Dim PagePathList As New List(Of String)
            For Each tPair As KeyValuePair(Of String, DBPackParamCreatePage) In NewPagesParams
                Dim PagePath As String = tPair.Value.PagePath
                If S1(PagePath) AndAlso Not PagePathList.Contains(PagePath) Then PagePathList.Add(PagePath)
            Next

            Dim PagesString As String = ""
            For Each Path As String In PagePathList
                PagesString = AddWithSeparator(PagesString, String.Format(" - {0}", Path), BR)
            Next

            If S1(PagesString) Then
                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Other._0275 & BR & PagesString, Modules.ModMsgBox.MsgBoxType.Tip)
            End If
        End Sub


        ''' <summary>
        ''' Makes two passes over NewPagesParams, whose key is the original path and whose PagePath
        ''' is the wizard's path. The first pass applies every rename, then the checks run, then the
        ''' pages are created. Renaming first means TestIfCanInstall and InstallPack see the final
        ''' paths.
        ''' </summary>
        Private Function CreateNewPages() As Boolean
            ' Params links / key > page path
            For Each tPair As KeyValuePair(Of String, DBPackParamCreatePage) In NewPagesParams
                Dim PageUID As String = tPair.Key
                If S0(PageUID) Then Continue For
                Dim PagePath As String = tPair.Value.PagePath
                _UpdatePagePathBeforeCreate(PageUID, PagePath)
            Next


            ' Nothing here becomes False for the Boolean result, and no page has been created yet.
            If Not TestIfCanInstall() Then Return Nothing

            ' Create pages
            For Each tPair As KeyValuePair(Of String, DBPackParamCreatePage) In NewPagesParams
                Dim PageUID As String = tPair.Key
                If S0(PageUID) Then Continue For
                Dim PagePath As String = tPair.Value.PagePath

                ' Create page
                Dim Page As WebElement.PageConn = _CreatePage(PagePath)
                ' A failure stops at this page. Pages created earlier stay on disk and in
                ' PageConnections.
                If Page Is Nothing Then Return False
                ' Keyed by the final path, which equals the pack's PackPagePath after the first
                ' pass, so InstallPack can look it up.
                PageConnections(PagePath) = Page
                ' Passes the original path, because that is what the link params recorded.
                _UpdatePagePathAfterCreate(PageUID, PagePath, Page)
            Next

            ' Refresh explorer
            WebSite.UIAction.Various.Refresch()

            ' Remind the user of the newly created pages
            NewPageReminder()


            Return True
        End Function

#End Region ' Create pages

#Region "Shared"

        ''' <summary>
        ''' Pushes each deduplicated shared param into the category's samples in the main database's
        ''' global info. It then pulls the samples back into every shared param of every pack,
        ''' including duplicates hidden from the wizard. Pushing first lets the pull see the values
        ''' from this wizard.
        ''' </summary>
        Private Sub UpdateSharedParams()
            Dim GlobalInfo As DynGlobalInfo = DBSrc.DBDatabase.MainDB.GlobalInfo

            ' Update the "sample" MUST and OPTIONAL in our GlobalInfo
            For Each tParam As DBPackParamBase In _SharedParams
                GlobalInfo.UpdateSharedSample(_Category, tParam, True)
            Next

            ' After a pack has finished auto-install, we want all the shared params it owns to have the updated sample values from all other packs
            ' Add sample to all packs which have shared params
            For Each tPair As KeyValuePair(Of String, DBPackStored) In _Packs
                Dim Info As DBPackInfo = tPair.Value.Info

                ' Loop
                For Each wizardPage As DBPackWizardPage In Info.PackWizardPages
                    For Each PackParam As DBPackParamBase In wizardPage.Params
                        If Not PackParam.SharedInCategory Then Continue For

                        GlobalInfo.SetSharedParamFromSample(_Category, PackParam, False)
                    Next
                Next
            Next

            ' Update shared inputs
            DBForm.FrmDBUnpackWizard.SetAndApplyAllSharedParamsOnOpenPages()
        End Sub

#End Region ' Shared

#Region "Unpack packs"

        ''' <summary>
        ''' Adds a pack element by type name to the page's XBody/Content area and returns it, looked
        ''' up by the id the add returned. An empty id yields Nothing.
        ''' </summary>
        Private Function _AddWEPackOntoPage(pageConn As PageConn, pack As DBPackStored) As WEPack
            Dim WETypeName As String = "WebElement.Elements.Dynamic.WEPack"
            Dim tME As WebSite.SiteMap.ElementMap = Nothing
            Dim UID As String = pageConn.Page.AddElementByType(WETypeName, "XBody", "Content", tME)
            If String.IsNullOrEmpty(UID) Then Return Nothing

            Dim NewPackElement As WEPack = pageConn.Page.FindElementByID(UID)

            Return NewPackElement
        End Function


        ''' <summary>
        ''' Unpacks one pack onto the page CreateNewPages made for it: points its params at the
        ''' page's structure, creates const sources for changed dynamic values, sizes the page, adds
        ''' a pack element, unpacks into it and saves. DBTools.CurrPage holds the page for the whole
        ''' run and is cleared in Finally.
        ''' </summary>
        Private Function InstallPack(pack As DBPackStored) As Boolean
            Try
                ' Set page
                Dim PagePath As String = pack.Info.CategoryAndAutoInfo.PackPagePath
                ' A pack whose page was never created, such as one whose page path failed S1,
                ' fails here and stops InstallPacks.
                If Not PageConnections.ContainsKey(PagePath) Then Return False
                Dim PageConn As PageConn = PageConnections(PagePath)
                DBTools.CurrPage = PageConn.Page

                ' Set param in structures
                For Each wizardPage As DBPackWizardPage In pack.Info.PackWizardPages
                    For Each param As DBPackParamBase In wizardPage.Params
                        param.DynS = PageConn.Page.DB

                        ' Create param, if it's visual page only
                        If param.ModifiedByUserOrSample AndAlso TypeOf param Is DBPackParamDynValue Then
                            Dim dynParam As DBPackParamDynValue = DirectCast(param, DBPackParamDynValue)
                            dynParam.ForceCreateConstSource()
                        End If
                    Next
                Next


                ' Insure min page size
                pack.Info.CategoryAndAutoInfo.InsureMinDimensions(PageConn.Page)

                ' Create WEPack
                Dim PackElement As WEPack = _AddWEPackOntoPage(PageConn, pack)
                If PackElement Is Nothing Then Return False

                ' Unpack it (while checking if user has free access to edit)
                If Not DBPackManager.UnpackByWE(pack.Info.SourceFile, PackElement, , , pack, True) Then Return False

                ' Save the newly made page
                If Not Tools.Common.GlobalConfiguration.WorkingSystem.PageSave(PageConn, True, True, False) Then
                    PageConn.Dispose()
                    Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Other._0272, PagePath), Modules.ModMsgBox.MsgBoxType.Err)
                    Return False
                End If
            Catch ex As Exception
                OEBug.Capture(ex, True, True)
                Return False
            Finally
                DBTools.CurrPage = Nothing
            End Try

            Return True
        End Function


        ''' <summary>
        ''' Installs packs in dictionary order and stops at the first failure, naming that pack in
        ''' an error. Packs installed before it stay installed, and the remaining ones are not
        ''' attempted.
        ''' </summary>
        Private Function InstallPacks()
            For Each tPair As KeyValuePair(Of String, DBPackStored) In _Packs
                If Not InstallPack(tPair.Value) Then
                    Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Other._0274, _GetLS(tPair.Value.Info.Name)), Modules.ModMsgBox.MsgBoxType.Err)
                    Return False
                End If
            Next

            Return True
        End Function

#End Region ' Unpack packs

    End Class
End Namespace
