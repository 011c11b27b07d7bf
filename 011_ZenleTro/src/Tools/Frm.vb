' Shared helpers for form-level work. They hide and restore the wait indicator as forms change
' visibility, show the library dialog to pick a link, and load the spell checker's custom
' dictionary. They also find open page edit and page view MDI children, build bar item tooltips,
' and swap tooltip text for entries from the tooltip resource set. Two pieces of shared state
' persist across calls: the form that first hid the wait indicator, and a translation cache filled
' on first use.
Imports System.IO
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSpellChecker
Imports zenleTro.Forms
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.WebElement.LinksManager
Namespace Tools
 

  Public NotInheritable Class Frm

    Enum WaitIconType
      Loading
      Download
      Upload
    End Enum

    Friend Shared FrmMainClosing As Boolean
    Public Shared Wait As New Wait
    ''' <summary>
    ''' Holds the first form whose hiding hid the wait indicator; only that same form becoming
    ''' visible again restores the indicator.
    ''' </summary>
    Private Shared _WaitFirstForm As OEXtraForm = Nothing

#Region " Wait"
    ''' <summary>
    ''' Does nothing unless Wait is running. For example, if form A hides, then form B hides, A is
    ''' stored and HideForm runs twice; showing B changes nothing, and only showing A clears the
    ''' field and calls ShowForm.
    ''' </summary>
    Friend Shared Sub WaitOEXtraFormUpdateVisibility(ByVal form As OEXtraForm, ByVal visibility As Boolean)
      If Wait.IsRunning Then
        If visibility = False Then
          If _WaitFirstForm Is Nothing Then _WaitFirstForm = form
          Wait.HideForm()
        Else
          If ReferenceEquals(_WaitFirstForm, form) Then
            _WaitFirstForm = Nothing
            Wait.ShowForm()
          End If
        End If
      End If
    End Sub

    Friend Shared Sub SplashSetText(ByVal text As String)
      My.Forms.FrmSplash2.SetText(text)
    End Sub
#End Region


#Region " Library"
    Public Shared Function GetLibrary(ByVal config As ConfigBiblio) As String
      BaseForm.CurrentFrmLibrary.Config = config
      BaseForm.CurrentFrmLibrary.OpenMode = FrmLibrary.EnuOpenMode.SelectLink

      ' Only a Yes result returns the chosen link value; any other dialog result gives an empty
      ' string.
      If BaseForm.CurrentFrmLibrary.ShowDialog(FrmLibrary.EnuOpenMode.SelectLink) = DialogResult.Yes Then
        Return BaseForm.CurrentFrmLibrary.LinkValue
      End If

      Return String.Empty
    End Function


    ''' <summary>
    ''' When a link is passed, it is updated in place with the chosen type, value and culture and
    ''' returned; on any result other than Yes, Nothing is returned and the passed link is left
    ''' untouched.
    ''' </summary>
    Public Shared Function GetLibrary(ByVal config As ConfigBiblio, culture As String, Optional existingLink As Link = Nothing) As Link
      BaseForm.CurrentFrmLibrary.Config = config
      BaseForm.CurrentFrmLibrary.OpenMode = FrmLibrary.EnuOpenMode.SelectLink

      If BaseForm.CurrentFrmLibrary.ShowDialog(FrmLibrary.EnuOpenMode.SelectLink) = DialogResult.Yes Then
        If existingLink Is Nothing Then existingLink = New Link
        existingLink.UpdateLink(BaseForm.CurrentFrmLibrary.LinkType, BaseForm.CurrentFrmLibrary.LinkValue, culture)
        Return existingLink
      End If

      Return Nothing
    End Function
#End Region


    Public Shared Sub OpenCustomDictionary()

      ' The dictionary is replaced before the load is attempted, so a missing file or a failed
      ' load leaves an empty dictionary.
      CustomDictionary = New SpellCheckerCustomDictionary
      Try
        If OEIO.File.Exists(Path.GetStructurePath(Enu.StructureType.CustomDictionary, "", ""), True, True) = OESuccess.Yes Then
          Using FileStream As New StreamReader(Path.GetStructurePath(Enu.StructureType.CustomDictionary, "", ""))
            CustomDictionary.LoadFromStream(FileStream.BaseStream)
            FileStream.Close()
          End Using
        End If
      Catch ex As Exception
        ' Load errors are passed to OEBug.Capture instead of reaching the caller.
        OEBug.Capture(ex, True, True, "")
      End Try
    End Sub


    Friend Shared Function IsFrmPageEdit(ByVal form As Form) As Boolean
      If form Is Nothing Then Return False
      ' Compares the exact type, so a subclass gives False; when the type differs, the function
      ' ends without Return and yields the default False.
      If form.GetType Is GetType(FrmPageEdit) Then Return True
    End Function


    Friend Shared Function GetAllOpenPageEdit() As List(Of FrmPageEdit)
      Dim L As New List(Of FrmPageEdit)
      ' Checks the exact type of each MDI child of the main form and skips forms whose IsClosing
      ' flag is set.
      For Each Form As Form In BaseForm.CurrentFrmMain.MdiChildren
        If Form.GetType Is GetType(FrmPageEdit) Then
          If CType(Form, FrmPageEdit).IsClosing = False Then
            L.Add(CType(Form, FrmPageEdit))
          End If
        End If
      Next
      Return L
    End Function


    Friend Shared Function GetAllOpenPageView() As List(Of FrmPageView)
      Dim L As New List(Of FrmPageView)
      For Each Form As Form In BaseForm.CurrentFrmMain.MdiChildren
        ' Unlike the edit list, no closing check is made here.
        If Form.GetType Is GetType(FrmPageView) Then L.Add(CType(Form, FrmPageView))
      Next
      Return L
    End Function


    Friend Shared Function FindFrmPageEdit(ByVal dataPagePath As String) As FrmPageEdit

      ' Returns the first open, non-closing edit form whose data page path matches, or Nothing
      ' when none matches.
      For Each Frm As FrmPageEdit In GetAllOpenPageEdit()
        If Frm.PageConnection.DataPagePath = dataPagePath Then Return Frm
      Next

      Return Nothing
    End Function


    Friend Shared Sub CreateToolTip(ByVal baseControl As BarItem, ByVal title As String, Optional ByVal description As String = Nothing)
      ' Any existing tooltip is replaced; the title uses the large glyph when present, otherwise
      ' the small one.
      baseControl.SuperTip = New SuperToolTip
      Dim mainTitle As ToolTipTitleItem = baseControl.SuperTip.Items.AddTitle(title)
      If baseControl.LargeGlyph IsNot Nothing Then
        mainTitle.Image = baseControl.LargeGlyph
      Else
        mainTitle.Image = baseControl.Glyph
      End If
      If Not String.IsNullOrEmpty(description) Then baseControl.SuperTip.Items.Add(description)

    End Sub


    Public Shared Function GetFrmOptimizeImage() As FrmOptimizeImage
      Return My.Forms.FrmOptimizeImage
    End Function


#Region " Localization"

    ''' <summary>
    ''' Maps invariant-culture tooltip text to the culture 1033 text for the same resource key.
    ''' </summary>
    Private Shared _resxTooltipFix As New Dictionary(Of String, String)

    ''' <summary>
    ''' Returns False unless the application culture is EN. Pairs the two resource sets by key: if
    ''' key K has invariant text "X" and culture 1033 text "Y", the cache gets "X" -&gt; "Y". If
    ''' nothing pairs, the cache stays empty and is rebuilt on every call.
    ''' </summary>
    Private Shared Function _CollectTooltipTranslations() As Boolean

      If ApplicationConfig Is Nothing OrElse ApplicationConfig.Culture.ToUpper <> "EN" Then Return False

      If _resxTooltipFix.Count < 1 Then
        Dim defaultCultureInfo As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture
        Dim culture As New System.Globalization.CultureInfo(1033)
        Dim defaultSet As Resources.ResourceSet = My.Resources.Text.TooltipFix.ResourceManager.GetResourceSet(defaultCultureInfo, True, True)
        Dim currectCultureSet As Resources.ResourceSet = My.Resources.Text.TooltipFix.ResourceManager.GetResourceSet(culture, True, True)
        ' Collect english
        Dim englishText As New Dictionary(Of String, String)
        For Each entry In defaultSet
          Dim entryDictionaryEntry As System.Collections.DictionaryEntry = entry
          englishText(entryDictionaryEntry.Key.ToString()) = entryDictionaryEntry.Value.ToString()
        Next
        For Each entry In currectCultureSet
          Dim entryDictionaryEntry As System.Collections.DictionaryEntry = entry
          Dim key As String = entryDictionaryEntry.Key.ToString()
          If englishText.ContainsKey(key) Then
            _resxTooltipFix(englishText(key)) = entryDictionaryEntry.Value.ToString()
          End If
        Next
      End If


      Return _resxTooltipFix.Count > 0
    End Function


    Private Shared Sub _FixTooltipLocalization(ByVal toolTip As SuperToolTip)
      If toolTip IsNot Nothing Then
        For Each tipItem As BaseToolTipItem In toolTip.Items
          ' Only plain tooltip items are checked, not titles, and only exact text matches are
          ' replaced.
          If TypeOf tipItem Is ToolTipItem AndAlso _resxTooltipFix.ContainsKey(CType(tipItem, ToolTipItem).Text) Then
            CType(tipItem, ToolTipItem).Text = _resxTooltipFix(CType(tipItem, ToolTipItem).Text)
          End If
        Next
      End If
    End Sub


    ''' <summary>
    ''' Workaround function - some tooltips are not localized in Windows localization
    ''' </summary>
    ''' <param name="bar"></param>
    Public Shared Sub FixBarTooltipsLocalization(ByVal bar As DevExpress.XtraBars.Bar)
      ' Fix English
      If _CollectTooltipTranslations() Then
        ' EndUpdate sits in Finally so the bar always leaves update mode; exceptions inside the
        ' loop are caught and ignored.
        Try
          bar.BeginUpdate()
          For Each link As BarItemLink In bar.ItemLinks
            If TypeOf link.Item Is BarItem Then
              _FixTooltipLocalization(link.Item.SuperTip)
            End If
          Next
        Catch ex As Exception
        Finally
          bar.EndUpdate()
        End Try
      End If
    End Sub

#End Region

  End Class

End Namespace
