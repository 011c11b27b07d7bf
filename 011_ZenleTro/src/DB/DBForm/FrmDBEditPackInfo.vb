' Edits a stored pack's metadata (names, author, category, version, ID, wiki links, incompatible
' packs, icon, auto-install texts) and arranges its parameters on ordered wizard pages. OpenDialog
' snapshots the info by serializing it, seeds defaults, shows the form, and on OK writes the
' editors back and serializes again; on Cancel it deserializes to roll back. On Load, _ParamPages
' and _AllParams are built from the info, UpdateUI fills the editors and ApplyUI writes them back
' under the current culture. The page list box holds one extra separator entry at _UnpackLineInd,
' so list indices past it are one higher than page indices. _LockUI keeps selection handlers quiet
' while lists are rebuilt.
Imports zenleTro.Modules
Imports zenleTro.Main
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Tags
Imports zenleTro.WebElement.DataType
Imports zenleTro.DB.Packs
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraSplashScreen

Namespace DB.DBForm
Partial Public Class FrmDBEditPackInfo
    Inherits OEXtraForm

    Friend WithEvents LayoutControlItem48 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem49 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem50 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem47 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TSubCateg As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem51 As DevExpress.XtraLayout.LayoutControlItem

#Region " public entry "
    ''' <summary>
    ''' opens a dialog to edit package info
    ''' </summary>
    ''' <param name="packStored">package to be edited (serialization is automatically managed)</param>
    ''' <param name="ds">page dynastructure</param>
    ''' <param name="parentForm">parent form for dialog</param>
    ''' <param name="existingPackInfo">pack info to copy values from. This can be used to modify package info after it was defined once (because afterwards serialization won't work)</param>
    ''' <param name="modifyOnlyMode">in modify ony mode (for already defined PackInfo instances), adding params and pages, and a few other things aren't allowed</param>
    Public Overloads Shared Function OpenDialog(packStored As DBPackStored, ds As PageDynStructure, Optional parentForm As Object = Nothing, Optional existingPackInfo As DBPackInfo = Nothing, Optional modifyOnlyMode As Boolean = False) As Boolean
        ' Both the pack and the page structure are required; if either is missing, no dialog is
        ' shown and the call reports False.
        If packStored Is Nothing OrElse ds Is Nothing Then Return False
        Dim pi As DBPackInfo = packStored.Info
        If pi Is Nothing Then Return False

        ' Takes the snapshot before InitFrom or the default seeding touches the info, so
        ' DeserializeInfo on Cancel restores the state from before this call.
        packStored.SerializeInfo(Nothing)
        '      o   serialize - dialog
        '      o   dialog - serialize   

        '      o   1st time: new
        '      o              or: clone of existing

        Dim culture As String = "DEFAULT"
        ' With existing info, values are merged into the stored pack's info before the user sees
        ' the form.
        If existingPackInfo IsNot Nothing Then
            'this collects all "existing" data which might exists before
            'and augments / updates means
            '      o   X lang...
            '      o   X existing categories
            '      o   X installed pages (names)
            '      o   all installed Params (types, X names)
            '      o   all icons
            '      o   new autoinstall pages (update)
            '      o   auto install page path
            pi.InitFrom(existingPackInfo, packStored.Pack, ds)
            Dim currPagePath As String = pi.CategoryAndAutoInfo.CurrentPagePath
            ' Asks only when a current page path is present and differs from the stored pack page
            ' path; answering No keeps the stored path.
            If DBTools.S1(currPagePath) AndAlso Not DBTools.StringEqual(currPagePath, pi.CategoryAndAutoInfo.PackPagePath) Then
                Dim res As ModMsgBox.MsgBoxReturn = ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Other._0256, currPagePath), ModMsgBox.MsgBoxType.Question_YesNo, "")
                If res = ModMsgBox.MsgBoxReturn.Yes Then
                    pi.CategoryAndAutoInfo.PackPagePath = currPagePath
                End If
            End If
            ' Page dimensions are recaptured whether or not the path was changed.
            pi.CategoryAndAutoInfo.StoreCurrentPageDimensions()
        Else
            ' With modify-only mode and no existing info, the info is shown exactly as stored,
            ' with no defaults.
            If Not modifyOnlyMode Then
                'new
                pi.OneInstancePerPage = True
                pi.Author.SetValue("QX", Nothing)
                pi.CategoryAndAutoInfo.StorePathFromCurrentPage()
                pi.CategoryAndAutoInfo.StoreCurrentPageDimensions()
            End If
        End If


        ' The form always opens in the "DEFAULT" culture; the language combo can switch it later.
        Dim frm As New FrmDBEditPackInfo(pi, culture)
        frm._PackStored = packStored
        frm._DynS = ds

        frm._ModifyOnlyMode = modifyOnlyMode


        'Category and Author are "global" values
        If Not modifyOnlyMode AndAlso existingPackInfo Is Nothing Then
            If DBTools.S1(_LastCategory) Then
                ' A stored category of "Various" is treated like a missing one and is replaced by
                ' the last category used.
                If DBTools.S0(pi.Category.GetValue(Nothing)) OrElse pi.Category.GetValue(Nothing) = "Various" Then
                    pi.Category.SetValue(_LastCategory, Nothing)
                End If
            End If
            If DBTools.S1(_LastAuthor) AndAlso DBTools.S0(pi.Author.GetValue(Nothing)) Then
                pi.Author.SetValue(_LastAuthor, Nothing)
            End If
        End If

        ' CType on Nothing yields Nothing, so omitting parentForm shows the dialog without an
        ' owner; a non-Nothing object must implement IWin32Window or the cast throws.
        If frm.ShowDialog(CType(parentForm, IWin32Window)) = DialogResult.OK Then
            ' ApplyUI runs after the dialog has closed, because the values are applied only on OK.
            frm.ApplyUI()
            ' An empty picture keeps the existing icon instead of clearing it.
            If frm.PIcon.Image IsNot Nothing AndAlso frm.PIcon.Image.Width > 0 Then
                pi.Icon = CType(frm.PIcon.Image, Bitmap)
            End If
        Else
            ' Cancel rolls back every change made during the dialog, including the merges and
            ' defaults from above.
            packStored.DeserializeInfo()
            Return False
        End If

        ' Serializes the edited state so that a later Cancel in another session restores to this
        ' point.
        packStored.SerializeInfo(Nothing)
        Return True
    End Function

#End Region

    ''' <summary>
    ''' Only stores the info and culture; the lists and editors are filled in Load, not here.
    ''' </summary>
    Protected Sub New(Optional packInfo As DBPackInfo = Nothing, Optional culture As String = "DEFAULT")
        InitializeComponent()
        _PackInfo = packInfo
        _Culture = culture
    End Sub

    ''' <summary>
    ''' Flattens the parameters of every wizard page, in page order, into _AllParams. Example: pages
    ''' holding 2, 0 and 1 parameters give 3 entries.
    ''' </summary>
    Private Sub _InitPageParamLists()
        _AllParams = New List(Of DBPackParamBase)
        _ParamPages = New List(Of DBPackWizardPage)
        If _PackInfo Is Nothing Then Exit Sub
        If _PackInfo.PackWizardPages.Count > 0 Then
            For Each wp As DBPackWizardPage In _PackInfo.PackWizardPages
                _ParamPages.Add(wp)
                For Each p As DBPackParamBase In wp.Params
                    _AllParams.Add(p)
                Next
            Next
        End If
        ' At least one page must exist. An empty page is added with the separator placed after it
        ' at index 1, so the list reads "Page 1", then the separator.
        If _ParamPages.Count < 1 Then
            _ParamPages.Add(New DBPackWizardPage(Nothing, Nothing, Nothing))
            _UnpackLineInd = 1
        Else
            _UnpackLineInd = _PackInfo.IndexOfFirstWizardPageAfterUnpack 'NOT > _ParamPages.Count
        End If
    End Sub

    Private Sub _FillLangList()
        ' The lock stops CBLang_SelectedIndexChanged from running ApplyUI and UpdateUI while the
        ' combo is being filled.
        _LockUI = True
        CBLang.Properties.Items.Clear()
        CBLang.Properties.Items.AddRange(DBTools.LangActiveList(DBTools.EnuLangListMode.lmCodeName))
        ' Selects the entry for _Culture so the combo matches the culture the texts are read in.
        CBLang.SelectedIndex = DBTools.LangIndByCode(_Culture)
        _LockUI = False
    End Sub

    ''' <summary>
    ''' A Nothing value leaves the editor's existing text alone; an empty string clears it.
    ''' </summary>
    Private Sub _SToTF(tf As DevExpress.XtraEditors.TextEdit, st As String)
        If st Is Nothing Then Exit Sub
        tf.Text = st
    End Sub
    Private Function _SFromTF(tf As DevExpress.XtraEditors.TextEdit) As String
        Return tf.Text
    End Function
    ''' <summary>
    ''' Reads the value stored for the current culture; a Nothing result leaves the editor's text
    ''' unchanged.
    ''' </summary>
    Private Sub _LSToTF(tf As DevExpress.XtraEditors.TextEdit, ls As LocalizableString)
        Dim st As String = ls.GetValue(_Culture)
        If st Is Nothing Then Exit Sub
        tf.Text = st
    End Sub
    ''' <summary>
    ''' Always writes under _Culture, so text goes to the language selected in CBLang.
    ''' </summary>
    Private Sub _LSFromTF(tf As DevExpress.XtraEditors.TextEdit, ls As LocalizableString)
        ls.SetValue(tf.Text, _Culture)
    End Sub

    ''' <summary>
    ''' Rebuilds the list while keeping the old selection index, clamped to the new last item.
    ''' Example: index 4 with 3 remaining items selects index 2.
    ''' </summary>
    Private Sub _FillListIncompatiblePacks(listIDs As List(Of String))
        Dim sel As Integer = LBIncompatiblePacks.SelectedIndex
        LBIncompatiblePacks.Items.Clear()
        If listIDs IsNot Nothing AndAlso listIDs.Count >= 1 Then
            For Each id As String In listIDs
                LBIncompatiblePacks.Items.Add(id)
            Next
            If sel >= LBIncompatiblePacks.Items.Count Then sel = LBIncompatiblePacks.Items.Count - 1
            LBIncompatiblePacks.SelectedIndex = sel
        End If
    End Sub

    Private Sub _FillTreeAllPacks()
        TLAllPacks.ClearNodes()
        ' Rebuilt on load and on every language change.
        DBFillLists.FillTreeFromDictionary(TLAllPacks, DBPackManager.GetAllPacksHierarchy(Nothing, Nothing))
    End Sub

    ''' <summary>
    ''' An ID already present is ignored, so the list holds no duplicates added through here.
    ''' </summary>
    Private Sub _AddIncompatibleID(incID As String)
        For Each s As String In _PackInfo.IncompatiblePacks
            If s = incID Then Exit Sub
        Next
        _PackInfo.IncompatiblePacks.Add(incID)
        _FillListIncompatiblePacks(_PackInfo.IncompatiblePacks)
    End Sub

    ''' <summary>
    ''' Returns the first page whose Params contains an entry equal to param, or Nothing when param
    ''' is on no page.
    ''' </summary>
    Private Function _ParamAssignedToPage(param As DBPackParamBase) As DBPackWizardPage
        If param Is Nothing Then Return Nothing

        For Each pag As DBPackWizardPage In _ParamPages
            For Each par As DBPackParamBase In pag.Params
                If param.Equals(par) Then Return pag
            Next
        Next

        'not assigned to a page yet
        Return Nothing
    End Function

    ''' <summary>
    ''' refreshes list of all parameters
    ''' </summary>
    Private Sub _UpdateAllParamList()
        ' The old index is reapplied after the rebuild and clamped to the shorter list.
        Dim sel As Integer = LBAllParams.SelectedIndex

        LBAllParams.Items.Clear()
        If _AllParams Is Nothing Then
            _AllParams = New List(Of DBPackParamBase)
        End If

        ' An empty list still refreshes button states so edit and remove become disabled.
        If _AllParams.Count < 1 Then
            _OnParamSelected()
            Exit Sub
        End If

        Dim pind As Integer = 1
        For Each ap As DBPackParamBase In _AllParams
            ' Labels fall back to a 1-based "(paramN)" when the parameter has no name in the
            ' current culture.
            Dim st As String = "(param" & pind.ToString & ")"
            If DBTools.S1(ap.Name.GetValue(_Culture)) Then
                st = ap.Name.GetValue(_Culture)
            End If
            'assigned to pag?
            Dim pag As DBPackWizardPage = _ParamAssignedToPage(ap)
            If pag IsNot Nothing Then
                'yes
                st = "{" & (_ParamPages.IndexOf(pag) + 1).ToString & "} " & st
            End If
            LBAllParams.Items.Add(st)
            pind += 1
        Next

        If sel >= LBAllParams.Items.Count Then sel = LBAllParams.Items.Count - 1
        LBAllParams.SelectedIndex = sel

        _OnParamSelected()
    End Sub

    Private Sub _OnParamSelected()
        ' Adding parameters is blocked in modify-only mode; editing and removing depend only on
        ' there being a selection.
        BNewParam.Enabled = Not _ModifyOnlyMode
        BAutoAddParams.Enabled = Not _ModifyOnlyMode
        BEditParam.Enabled = (LBAllParams.SelectedIndex >= 0)
        BRemoveParam.Enabled = (LBAllParams.SelectedIndex >= 0)

        ' With no selection, _CurrentParameter gives Nothing and _ParamAssignedToPage returns
        ' Nothing, so the assign button stays enabled.
        Dim pag As DBPackWizardPage = _ParamAssignedToPage(_CurrentParameter)
        BAssignParamToPage.Enabled = (pag Is Nothing)
    End Sub

    Private Sub _UpdatePageList()
        Dim sel As Integer = LBPages.SelectedIndex

        LBPages.Items.Clear()
        If _ParamPages Is Nothing Then
            _ParamPages = New List(Of DBPackWizardPage)
        End If

        ' Clamped so the separator is inserted at most right after the last page.
        If _UnpackLineInd > _ParamPages.Count Then
            _UnpackLineInd = _ParamPages.Count
        End If

        If _ParamPages.Count < 1 Then
            _OnPageSelected()
            Exit Sub
        End If

        Dim pind As Integer = 1
        For Each pag As DBPackWizardPage In _ParamPages
            Dim st As String = "Page " & pind.ToString & ""
            If DBTools.S1(pag.Name.GetValue(_Culture)) Then
                st = pag.Name.GetValue(_Culture)
            End If
            LBPages.Items.Add(st)
            pind += 1
        Next

        ' Inserting at _UnpackLineInd puts the separator before that page; an index equal to the
        ' count appends it. Example: two pages with _UnpackLineInd 1 list "Page 1", separator,
        ' "Page 2". If the insert throws, the exception is swallowed and the list has no
        ' separator.
        Dim wst As String = "(" & My.Resources.Text.Other._0178 & "...)"
        Try
            LBPages.Items.Insert(_UnpackLineInd, wst)
        Catch ex As Exception
        End Try

        If sel >= LBPages.Items.Count Then sel = LBPages.Items.Count - 1
        ' Falls back to the first entry when nothing was selected, so a page or the separator is
        ' always selected.
        If sel < 0 AndAlso LBPages.Items.Count > 0 Then sel = 0
        LBPages.SelectedIndex = sel

        _OnPageSelected()
    End Sub

    '''<summary>should be called after SELECTION CHANGE or PAGE ADD / REMOVE (also when these events do change populated the list but not necessarily the selected index)</summary>
    Private Sub _OnPageSelected()
        ' Disabled when the separator is selected, since _CurrentPage returns Nothing for it.
        BRemovePage.Enabled = (_CurrentPage() IsNot Nothing)
        BUpPage.Enabled = LBPages.SelectedIndex > 0
        ' Counts the separator as an item, so it can also be moved down unless it is last.
        BDownPage.Enabled = LBPages.SelectedIndex < (LBPages.Items.Count - 1)

        _UpdatePageInfoUI()
    End Sub

    ''' <summary>
    ''' current selected page (null if at WAIT / UNPACK separating line)
    ''' </summary>
    Private Function _CurrentPage() As DBPackWizardPage
        If LBPages.SelectedIndex < 0 Then Return Nothing
        Dim ind As Integer = LBPages.SelectedIndex
        ' List indices past the separator are shifted back by one to get page indices. Example:
        ' list "Page 1", separator, "Page 2" with index 2 gives _ParamPages(1).
        If ind = _UnpackLineInd Then Return Nothing
        If ind > _UnpackLineInd Then ind -= 1
        Return _ParamPages(ind)
    End Function
    Private Function _CurrentParameter() As DBPackParamBase
        If LBAllParams.SelectedIndex < 0 Then Return Nothing
        ' The list box is filled from _AllParams in the same order, so its index maps directly.
        Return _AllParams(LBAllParams.SelectedIndex)
    End Function

    Private Sub _UpdatePageInfoUI()
        ' UpdateUI holds the lock while it calls _UpdatePageList, so page details are skipped
        ' there and refreshed only by UpdateUI's final selection step.
        If _LockUI Then Exit Sub
        Try
            _LockUI = True
            Dim sel As Integer = LBPageParams.SelectedIndex
            LBPageParams.Items.Clear()
            Dim pag As DBPackWizardPage = _CurrentPage()
            ' With the separator or no selection, the page fields are cleared and the page's
            ' parameter list is disabled.
            If pag Is Nothing Then
                TPageName.Text = ""
                TPageDescription.Text = ""
                CPageExpert.Checked = False

                LBPageParams.Enabled = False

                _OnPageParamSelected() 'includes _updateselectedparam

                Exit Sub
            End If

            _LSToTF(TPageName, pag.Name)
            _LSToTF(TPageDescription, pag.Description)

            CPageExpert.Checked = pag.Expert

            Dim pind As Integer = 1
            For Each par As DBPackParamBase In pag.Params
                Dim st As String = "(param" & pind.ToString & ")"
                If DBTools.S1(par.Name.GetValue(_Culture)) Then
                    st = par.Name.GetValue(_Culture)
                End If
                LBPageParams.Items.Add(st)
                pind += 1
            Next
            LBPageParams.Enabled = True

            ' The previous parameter selection is kept across pages and clamped to the new page's
            ' count.
            If sel >= LBPageParams.Items.Count Then sel = LBPageParams.Items.Count - 1
            LBPageParams.SelectedIndex = sel
            _OnPageParamSelected() 'includes _updateselectedparam

        Catch ex As Exception
        Finally
            ' Runs even when the early Exit Sub above leaves the Try block, so the lock is always
            ' released.
            _LockUI = False
        End Try

    End Sub

    Private Sub _OnPageParamSelected()
        BPageParamUp.Enabled = LBPageParams.SelectedIndex > 0
        ' Up, down and remove follow the position in the page's parameter list, not the overall
        ' parameter list.
        BPageParamDown.Enabled = LBPageParams.SelectedIndex < (LBPageParams.Items.Count - 1)
        BRemovePageParam.Enabled = LBPageParams.SelectedIndex >= 0
    End Sub

    Private Sub UpdateUI()
        If _LockUI Then Exit Sub
        ' The lock stops the list and combo handlers from reacting to the programmatic changes
        ' below.
        _LockUI = True
        _LSToTF(TName, _PackInfo.Name)
        _LSToTF(TAuthor, _PackInfo.Author)
        _LSToTF(TDescription, _PackInfo.Description)
        _LSToTF(TCategory, _PackInfo.Category)
        _LSToTF(TSubCateg, _PackInfo.SubCategory)

        _UpdateAllParamList()
        _UpdatePageList()

        _SToTF(TID, _PackInfo.UniqueID)
        _SToTF(TVersion, _PackInfo.Version)

        _LSToTF(TWikiCategory, _PackInfo.WikiCategoryLS)
        _LSToTF(TWikiPack, _PackInfo.WikiPackLS)

        COneCopy.Checked = _PackInfo.OneInstancePerPage
        CNoHomePage.Checked = _PackInfo.NoHomePage

        _FillListIncompatiblePacks(_PackInfo.IncompatiblePacks)

        CEEnableAutoInstall.Checked = _PackInfo.IncludeIntoAutoInstall
        ' Called directly because CheckedChanged fires only when the value changes, and the
        ' dependent controls must match the loaded state anyway.
        CEEnableAutoInstall_CheckedChanged(CEEnableAutoInstall, Nothing)

        _SToTF(TPagePath, _PackInfo.CategoryAndAutoInfo.PackPagePath)
        _LSToTF(TInstallIntroText, _PackInfo.CategoryAndAutoInfo.InstallIntroText)
        _LSToTF(TInstallFinalText, _PackInfo.CategoryAndAutoInfo.InstallFinalText)

        _LSToTF(TCategoryDescription, _PackInfo.CategoryAndAutoInfo.Description)

        ' Unlocked before selecting the first page so _UpdatePageInfoUI, skipped while locked, now
        ' fills the page details.
        _LockUI = False
        If _ParamPages IsNot Nothing AndAlso _ParamPages.Count > 0 Then
            LBPages.SelectedIndex = 0
            _OnPageSelected()
        End If
    End Sub

    ''' <summary>
    ''' applies values from current page UI to current page (LBPages selection)
    ''' </summary>
    Private Sub ApplyPageUI()
        Dim pag As DBPackWizardPage = _CurrentPage()
        If pag Is Nothing Then Exit Sub
        _LSFromTF(TPageName, pag.Name)
        _LSFromTF(TPageDescription, pag.Description)

        pag.Expert = CPageExpert.Checked
    End Sub

    Private Sub ApplyUI()
        ' The lock check keeps nested calls from writing back while UpdateUI is still filling the
        ' editors.
        If _LockUI Then Exit Sub
        _LockUI = True

        _LSFromTF(TName, _PackInfo.Name)
        _LSFromTF(TAuthor, _PackInfo.Author)
        _LSFromTF(TDescription, _PackInfo.Description)
        _LSFromTF(TCategory, _PackInfo.Category)
        _LSFromTF(TSubCateg, _PackInfo.SubCategory)

        'check running params defined before
        If _ParamPages.Count = 1 AndAlso _ParamPages(0).Params.Count = 0 AndAlso _AllParams.Count > 0 Then
            If ModMsgBox.OEMsgBox(My.Resources.Text.Other._0191, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.Yes Then
                _ParamPages(0).Params = _AllParams
            End If
        End If


        '_AllParams -> which must be included in _ParamPages...
        _PackInfo.PackWizardPages = _ParamPages
        _PackInfo.IndexOfFirstWizardPageAfterUnpack = _UnpackLineInd

        ' Version and ID are plain strings, so they are not tied to the culture being edited.
        _PackInfo.Version = _SFromTF(TVersion)
        _PackInfo.UniqueID = _SFromTF(TID)
        _LSFromTF(TWikiCategory, _PackInfo.WikiCategoryLS)
        _LSFromTF(TWikiPack, _PackInfo.WikiPackLS)

        _PackInfo.OneInstancePerPage = COneCopy.Checked
        _PackInfo.NoHomePage = CNoHomePage.Checked

        _PackInfo.IncludeIntoAutoInstall = CEEnableAutoInstall.Checked

        _PackInfo.CategoryAndAutoInfo.PackPagePath = _SFromTF(TPagePath)
        _LSFromTF(TInstallIntroText, _PackInfo.CategoryAndAutoInfo.InstallIntroText)
        _LSFromTF(TInstallFinalText, _PackInfo.CategoryAndAutoInfo.InstallFinalText)

        _LSFromTF(TCategoryDescription, _PackInfo.CategoryAndAutoInfo.Description)

        _LockUI = False
    End Sub

    Private Sub FrmDBEditPackInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load order matters: the culture combo is set first, the lists are built before UpdateUI
        ' reads them, and the icon is loaded last.
        TCGPages.SelectedTabPageIndex = 0

        _FillLangList()

        _InitPageParamLists()

        _FillTreeAllPacks()

        UpdateUI()

        ' An icon with zero width is treated as missing and leaves the picture empty.
        If _PackInfo.Icon IsNot Nothing AndAlso _PackInfo.Icon.Width > 0 Then
            PIcon.Image = _PackInfo.Icon
        End If
    End Sub

    Private Sub CBLang_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBLang.SelectedIndexChanged
        ' Ignored while the combo is being filled by _FillLangList.
        If _LockUI Then Exit Sub

        ' Saves the edits under the old culture before switching; otherwise text typed in the
        ' editors would be lost or stored under the new language.
        ApplyUI()

        _Culture = DBTools.LangCodeByInd(CBLang.SelectedIndex, False)

        ' The pack tree is rebuilt because its labels can depend on the selected language.
        _FillTreeAllPacks()

        UpdateUI()
    End Sub

    Private Sub LBIncompatiblePacks_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LBIncompatiblePacks.SelectedIndexChanged
        BRemoveIncompatible.Enabled = LBIncompatiblePacks.SelectedIndex >= 0
    End Sub

    Private Sub BAddIncompatible_Click(sender As Object, e As EventArgs) Handles BAddIncompatible.Click
        ' InputBox returns an empty string on Cancel; that value is filtered out by the check
        ' below.
        Dim newID As String = InputBox("ID:")
        If DBTools.S0(newID) Then Exit Sub
        _AddIncompatibleID(newID)
    End Sub

    Private Sub BRemoveIncompatible_Click(sender As Object, e As EventArgs) Handles BRemoveIncompatible.Click
        If LBIncompatiblePacks.SelectedIndex < 0 Then Exit Sub
        ' The list is filled from IncompatiblePacks in the same order, so the selected index
        ' removes the matching ID.
        _PackInfo.IncompatiblePacks.RemoveAt(LBIncompatiblePacks.SelectedIndex)
        _FillListIncompatiblePacks(_PackInfo.IncompatiblePacks)
    End Sub

    Private Sub LabelLoadFile_Click(sender As Object, e As EventArgs) Handles LabelLoadFile.Click
        PIcon.LoadImage()
    End Sub

    Private Sub PIcon_EditValueChanged(sender As Object, e As EventArgs) Handles PIcon.EditValueChanged
        If PIcon.Image Is Nothing Then Exit Sub
        ' Images of exactly 128 by 128 are kept as they are; any other size is scaled
        ' proportionally to fit 128 by 128.
        If PIcon.Image.Width = 128 And PIcon.Image.Height = 128 Then Exit Sub

        Dim obmpsrc As New OBitmap(CType(PIcon.Image, Bitmap))
        obmpsrc.ProportionalThumbnail(128, 128, False)
        PIcon.Image = obmpsrc.Bitmap
    End Sub

    Private Sub TLAllPacks_MouseDown(sender As Object, e As MouseEventArgs) Handles TLAllPacks.MouseDown
        Dim sel As TreeListNode = TLAllPacks.FocusedNode
        If sel Is Nothing Then Exit Sub

        Dim selPack As Object = sel.Tag
        If selPack Is Nothing Then Exit Sub
        If Not (TypeOf selPack Is DBPackStored) Then Exit Sub

        Dim dbps As DBPackStored = CType(selPack, DBPackStored)
    End Sub

    Private Sub TLAllPacks_MouseUp(sender As Object, e As MouseEventArgs) Handles TLAllPacks.MouseUp
    End Sub

    Private Sub LBAllParams_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LBAllParams.SelectedIndexChanged
        ' Handlers return while _LockUI is set, so rebuilding a list doesn't cascade into
        ' refreshes.
        If _LockUI Then Exit Sub
        _OnParamSelected()
    End Sub

    Private Sub LBPages_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LBPages.SelectedIndexChanged
        If _LockUI Then Exit Sub
        _OnPageSelected()
    End Sub

    Private Sub LBPageParams_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LBPageParams.SelectedIndexChanged
        If _LockUI Then Exit Sub
        _OnPageParamSelected()
    End Sub

    Private Sub BUpPage_Click(sender As Object, e As EventArgs) Handles BUpPage.Click
        Dim sel As Integer = LBPages.SelectedIndex
        ' Moves the selected entry up one slot. If it is the separator, only _UnpackLineInd
        ' changes. If the separator sits just above, the page crosses it by moving the separator
        ' down instead; otherwise the page swaps with the page before it. Example: "Page 1",
        ' separator, "Page 2" with index 2 gives _UnpackLineInd 2 and the list "Page 1", "Page 2",
        ' separator.
        If sel < 1 Then Exit Sub
        _LockUI = True
        Try
            If sel = _UnpackLineInd Then
                _UnpackLineInd -= 1
            ElseIf _UnpackLineInd = sel - 1 Then
                _UnpackLineInd += 1
            Else
                Dim pag As DBPackWizardPage = _CurrentPage()
                If pag Is Nothing Then Exit Sub
                Dim pageInd As Integer = _ParamPages.IndexOf(pag)
                If pageInd > 0 Then
                    _ParamPages.RemoveAt(pageInd)
                    _ParamPages.Insert(pageInd - 1, pag)
                End If
            End If
            ' The selection is moved under the lock so no handler runs, and _UpdatePageList then
            ' rebuilds the list around it.
            LBPages.SelectedIndex -= 1
        Catch ex As Exception
        Finally
            _LockUI = False
        End Try
        _UpdatePageList()
    End Sub

    Private Sub BDownPage_Click(sender As Object, e As EventArgs) Handles BDownPage.Click
        Dim sel As Integer = LBPages.SelectedIndex
        ' The same three cases as moving up, mirrored: move the separator down, move it up past a
        ' page just below it, or swap the page with the next one.
        If sel < 0 OrElse sel >= (LBPages.Items.Count - 1) Then Exit Sub
        _LockUI = True
        Try
            If sel = _UnpackLineInd Then
                _UnpackLineInd += 1
            ElseIf _UnpackLineInd = sel + 1 Then
                _UnpackLineInd -= 1
            Else
                Dim pag As DBPackWizardPage = _CurrentPage()
                If pag Is Nothing Then Exit Sub
                Dim pageInd As Integer = _ParamPages.IndexOf(pag)
                If pageInd >= 0 Then
                    _ParamPages.RemoveAt(pageInd)
                    _ParamPages.Insert(pageInd + 1, pag)
                End If
            End If
            ' Like moving up, the selection follows the moved entry before the list is rebuilt.
            LBPages.SelectedIndex += 1
        Catch ex As Exception
        Finally
            _LockUI = False
        End Try
        _UpdatePageList()
    End Sub

    Private Sub BAddPage_Click(sender As Object, e As EventArgs) Handles BAddPage.Click
        Dim currPageOrWaitLine As DBPackWizardPage = _CurrentPage()
        Dim insertAtPageInd As Integer = _ParamPages.IndexOf(currPageOrWaitLine)
        If LBPages.SelectedIndex = _UnpackLineInd Then insertAtPageInd -= 1
        currPageOrWaitLine = New DBPackWizardPage(Nothing, Nothing, Nothing)
        ' The default name is stored under "DEFAULT", whatever culture is being edited, and uses
        ' the 1-based position of the new page.
        currPageOrWaitLine.Name.SetValue("Page " & (_ParamPages.Count + 1).ToString, "DEFAULT")
        ' The new page is always appended to the end of _ParamPages.
        _ParamPages.Add(currPageOrWaitLine)
        ' If the separator was after the last page, it moves along so the new page is placed
        ' before it. Example: two pages with _UnpackLineInd 2 becomes 3 after the add.
        If _UnpackLineInd = (_ParamPages.Count - 1) Then _UnpackLineInd += 1
        _UpdatePageList()
        LBPages.SelectedIndex += 1
    End Sub

End Class
End Namespace
