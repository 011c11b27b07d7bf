' Renders page elements into HTML/PHP with editable dynamic parts, and routes the editor's
' database dialogs. Shared members read global switches and open the structure, element, pack and
' translation dialogs. Each instance keeps a DBElement, created on demand, that holds its
' properties, HTML modifiers and iteration zones. Rendering in a subclass calls the DT* methods in
' order: begin tag, attributes and classes, end of the declaration, inner HTML, then end tag.
' Shared fields track a stack of dynamic tag classes and an iteration-zone level, which is kept on
' the page's DB structure. PreRenderToInitialize runs that same render off-screen so the modifiers
' exist before they are edited.
Imports zenleTro.DB.DBElem
Imports zenleTro.DB.DBSrc
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.Common
Imports zenleTro.Forms
Imports zenleTro.DB.DBForm
Imports zenleTro.DB.Packs
Imports zenleTro.Modules
Imports zenleTro.Tools.Enu

Namespace DB.DBElem


''' <summary>
'''    Basisklasse aller dynamischen Elemente
''' </summary>
''' <remarks></remarks>
<Serializable()> Public MustInherit Class WEDynamic
    Inherits ElementBase

    ''' <summary>
    ''' Latched to True by OnStartOE and never reset here; once set, it overrides the application
    ''' configuration.
    ''' </summary>
    Private Shared _DBFunctionalityActivated As Boolean = False
    ''' <summary>
    ''' The latched flag wins; otherwise the configured DBEngine value decides, and a missing
    ''' configuration counts as off.
    ''' </summary>
    Public Shared ReadOnly Property DBFunctionalityActivated As Boolean
        Get
            If _DBFunctionalityActivated Then Return True
            If zenleTro.Tools.Common.ApplicationConfig Is Nothing Then Return False
            Return zenleTro.Tools.Common.ApplicationConfig.DBEngine
        End Get
    End Property
    ''' <summary>
    ''' Set only by OnStartOE, and only when the ExpertOn directory exists; the debug and OC flags
    ''' below depend on it.
    ''' </summary>
    Public Shared DBFunctionalityExpert As Boolean = False
    Public Shared DBFunctionalityDebug As Boolean = False
    Public Shared DBFunctionalityOC As Boolean = False

    ''' <summary>
    ''' The order of checks matters: the debug and OC flags need both the activated and the expert
    ''' flag, so those two must be settled first. Every flag can only be switched on here, never
    ''' off.
    ''' </summary>
    Friend Shared Sub OnStartOE()
        'global OE aktivieren
        If Not DBFunctionalityActivated Then
            If OEIO.Directory.Exists("C:\OETestDynamicOn", True, True) = OESuccess.Yes Then
                _DBFunctionalityActivated = True
            End If
        End If

        If Not DBFunctionalityExpert Then
            If OEIO.Directory.Exists("C:\OETestDynamicOn\ExpertOn", True, True) = OESuccess.Yes Then
                DBFunctionalityExpert = True
                ' Turning on expert mode also sets the global production mode flag.
                zenleTro.Tools.Common.ModeProd = True
            End If
        End If

        If DBFunctionalityActivated AndAlso DBFunctionalityExpert AndAlso Not DBFunctionalityDebug Then
            If OEIO.Directory.Exists("C:\OETestDynamicOn\PHPDebugOn", True, True) = OESuccess.Yes Then
                DBFunctionalityDebug = True
            End If
        End If

        If DBFunctionalityActivated AndAlso DBFunctionalityExpert AndAlso Not DBFunctionalityOC Then
            If OEIO.Directory.Exists("C:\OETestDynamicOn\OCOn", True, True) = OESuccess.Yes Then
                DBFunctionalityOC = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Closes the main database. It then clears the current page, form and editor in DBTools,
    ''' because the next page or form opened must not see the old ones.
    ''' </summary>
    Friend Shared Sub OnCloseProject()
        '### Datenbank schliessen
        zenleTro.DB.DBSrc.DBDatabase.MainDB.Dispose()

        '### DB-Tools zuruecksetzen, da nun andere Seite/Formular geoeffnet wird
        DBTools.CurrPage = Nothing
        DBTools.CurrForm = Nothing
        DBTools.CurrFrmPageEdit = Nothing
    End Sub

    ''' <summary>
    ''' With exactly one selected element that is a WEDynamic, edits that element's modifiers. With
    ''' none, several, or a non-dynamic element, it falls back to the page-wide structure dialog.
    ''' Exits early if the feature is off, no page editor is open, or the given page has DB
    ''' inactive.
    ''' </summary>
    Friend Shared Sub ElementEditDialog(selected As SelectedInfos, Optional page As Page = Nothing, Optional parentForm As Object = Nothing)
        If TempOnCtrlShiftD(page) Then Exit Sub
        If Not DBFunctionalityActivated Then Exit Sub

        If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub

        If page IsNot Nothing AndAlso Not page.DB.Activated Then Exit Sub

        If selected.Elements Is Nothing OrElse selected.Elements.Count <> 1 Then
            DBStructureEditDialog(page.DB, parentForm)
        Else
            Dim el As ElementBase = selected.Elements(0)
            If TypeOf el IsNot WEDynamic Then
                DBStructureEditDialog(page.DB, parentForm)
                Exit Sub
            End If
            ' Snapshots before and after bracket the edit. Dynamic mode and a pre-render must come
            ' first so the DBElement and its modifiers exist when the modifier editor opens.
            BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(EnuSnapShootType.Before)
            CType(el, WEDynamic).ActivateDynamicMode()
            CType(el, WEDynamic).PreRenderToInitialize()
            DBFormEditElement.EditModifiers(DirectCast(el, WEDynamic).DBEl)
            BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(EnuSnapShootType.After)
            If parentForm IsNot Nothing AndAlso TypeOf parentForm Is FrmPageEdit Then
                DirectCast(parentForm, FrmPageEdit).PageUpdated = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Needs an active structure. The editor dialog is wrapped in before and after page snapshots,
    ''' and the calling page editor, if any, is then flagged as updated.
    ''' </summary>
    Friend Shared Sub DBStructureEditDialog(ds As PageDynStructure, Optional parentForm As Object = Nothing)
        If Not DBFunctionalityActivated Then Exit Sub
        If ds Is Nothing OrElse Not ds.Activated Then Exit Sub
        BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(EnuSnapShootType.Before)
        FrmDBStructureEditor.OpenEditDialog(ds, parentForm)
        BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(EnuSnapShootType.After)
        If parentForm IsNot Nothing AndAlso TypeOf parentForm Is FrmPageEdit Then
            DirectCast(parentForm, FrmPageEdit).PageUpdated = True
        End If
    End Sub
    ''' <summary>
    ''' Saves the page, or only the selected elements when a selection is given, as a pack. The
    ''' target comes from the last created pack, else from a history choice, else a new pack with no
    ''' source file.
    ''' </summary>
    Friend Shared Sub DBSavePack(selected As SelectedInfos, page As Page, Optional parentForm As Object = Nothing)
        If Not DBFunctionalityActivated Then Exit Sub
        If page Is Nothing OrElse page.DB Is Nothing OrElse Not page.DB.Activated Then Exit Sub
        Dim ds As PageDynStructure = page.DB

        Dim elements As List(Of ElementBase) = Nothing
        If selected IsNot Nothing Then elements = selected.Elements

        Dim pi As DBPackInfo = DBPackManager.GetPackInfoById(ds.LastCreatedPackID)
        Dim pfn As String = Nothing

        ' Yes keeps the last created pack as the target, Cancel aborts the whole save, and any
        ' other answer drops it so a history choice or a new pack follows.
        If pi IsNot Nothing Then
            Select Case ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Other._0228, pi.Category.GetValue(Nothing) & "/" & pi.Name.GetValue(Nothing)), ModMsgBox.MsgBoxType.Question_YesNoCancel, "")
                Case ModMsgBox.MsgBoxReturn.Cancel : Exit Sub
                Case ModMsgBox.MsgBoxReturn.Yes
                Case Else : pi = Nothing
            End Select
        End If

        'soll sichergestellt werden, dass auch auf dem neuen system ein neuer pfad vorgeschlagen wird? (die AlphaVersion wird nun wohl nicht genutzt)
        If pi Is Nothing AndAlso ds.HistoryPackIDs.Count > 0 Then
            ' The prompt text stays first. Each history entry is inserted at index 1, so the
            ' entries appear in reverse order of enumeration: A then B shows as prompt, B, A.
            Dim lst As New List(Of String)
            Dim s0 = My.Resources.Text.Other._0251
            lst.Add(s0)
            For Each kvp In ds.HistoryPackIDs
                lst.Insert(1, kvp.Key & ": " & kvp.Value)
            Next
            ' Only a confirmed choice of the form "id: text" selects a pack. The part before the
            ' first ": " is the id, so "12: Header" looks up "12"; the bare prompt text is skipped
            ' when it has no ": ".
            If FrmDBInputChoice.Input(BaseForm.CurrentFrmPageEdit, s0, True, lst, Nothing, FrmDBInputChoice.EnuType.Text, Nothing, "", My.Resources.Text.Other._0250, False) AndAlso s0.Contains(": ") Then
                pi = DBPackManager.GetPackInfoById(s0.Substring(0, s0.IndexOf(": ")))
            End If
        End If

        ' Without a pack, pfn stays Nothing and CreateAndSavePack gets no file name.
        If pi IsNot Nothing Then pfn = pi.SourceFile

        If DBPackManager.CreateAndSavePack(page, elements, pfn, pi) Then
            'soll pi irgendwo gespeichert werden?
            BaseForm.CurrentFrmPageEdit.PageUpdated = True
        End If
    End Sub
    ''' <summary>
    ''' Opens the translation dialog for the page being edited; on confirmation the page is flagged
    ''' as changed and the editor reloads to show the result.
    ''' </summary>
    Friend Shared Sub TranslatePageLS()
        If FrmDBTranslatePageLS.OpenDialog(BaseForm.CurrentFrmPageEdit.PageConnection.Page, BaseForm.CurrentFrmPageEdit) Then
            BaseForm.CurrentFrmPageEdit.PageUpdated = True
            BaseForm.CurrentFrmPageEdit.ReloadCurrentEditor()
        End If
    End Sub


    ''' <summary>
    ''' Stays Nothing until ActivateDynamicMode runs; every dynamic-code path checks it or creates
    ''' it first.
    ''' </summary>
    Private _DBEl As DBElement
    <ComponentModel.Browsable(False)> Public ReadOnly Property DBEl As DBElement
        Get
            Return _DBEl
        End Get
    End Property

    ''' <summary>
    ''' Liefert zurück,ob Element einen Dynamischen HtmlModifier besitzt
    ''' </summary>
    ''' <param name="advancedTestAfterRender">Gibt an, ob vor der Abfrage bereits ein Render durchgeführt wurde</param>
    ''' <remarks></remarks>
    <ComponentModel.Browsable(False)> Public Overrides ReadOnly Property IsDynamic(Optional advancedTestAfterRender As Boolean = False) As Boolean
        Get
            ' Without the advanced test, having a DBElement is enough. After a render, the element
            ' counts as dynamic only if it opened an iteration zone or has a modifier with a
            ' formatted item.
            If Not DBFunctionalityActivated OrElse _DBEl Is Nothing Then Return False
            If Not advancedTestAfterRender Then Return True
            If _DBEl.IterationZones.Count > 0 Then Return True
            If _DBEl.HtmlModifiers.Count < 1 Then Return False
            For Each hm In _DBEl.HtmlModifiers
                If hm.FormattedItem(False, False) IsNot Nothing Then Return True
            Next
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Stored on the page's DB structure, not on the element, so nested elements rendered on the
    ''' same page share one level. Without a page, it reads as 0 and writes are ignored.
    ''' </summary>
    <ComponentModel.Browsable(False)> Protected Property IterZoneLevel As Integer
        Get
            If Page Is Nothing Then Return 0
            Return Page.DB.DynCurrentIterZoneLevel
        End Get
        Set(value As Integer)
            If Page Is Nothing Then Exit Property
            Page.DB.DynCurrentIterZoneLevel = value
        End Set
    End Property
    <ComponentModel.Browsable(False)> Protected ReadOnly Property NoRenderDynamicCode As Boolean
        Get
            ' Dynamic code is emitted only when IsDynamic(False) is set, the page uses PHP and the page
            ' renders for export.
            Return Not IsDynamic(False) OrElse Not PageIsPHP() OrElse Not IsExportMode()
        End Get
    End Property

    ''' <summary>
    ''' Subclasses override this to declare their properties. DTWriteBeginTag calls it while the
    ''' DBElement still has no properties and no modifiers.
    ''' </summary>
    Protected Overridable Sub DynInitialize()
        'Um alle properties etc. anzulegen
        'Hier Code einfügen (überschreiben)
    End Sub
    ''' <summary>
    ''' Idempotent: an existing DBElement is kept, so its properties and modifiers survive repeated
    ''' calls.
    ''' </summary>
    Public Sub ActivateDynamicMode()
        If _DBEl IsNot Nothing Then Exit Sub
        _DBEl = New DBElement(Me)
    End Sub

    Protected Function PageIsPHP()
        Return Page.ServerSiteScripting = Page.EnuServerSiteScripting.Php
    End Function
    ''' <summary>
    ''' A missing page counts as not exporting, so no dynamic code is produced.
    ''' </summary>
    Public Function IsExportMode() As Boolean
        If Page Is Nothing Then Return False
        Return Page.RenderMode = Page.EnuTypeRenderMode.Export
    End Function

    Public Sub New(ByVal ElementType As ElementBase.EnuElementType, ByVal UniqueName As String, ByRef Page As WebElement.Page, ByVal ParentID As String, ByVal TemplateName As String)
        MyBase.New(ElementType, UniqueName, Page, ParentID, TemplateName)
    End Sub

    Protected Friend Overrides Sub OnOpen(ByVal configStylesZones As List(Of WebElement.StylesManager.ConfigStylesZone), Optional ByVal deleteOldZones As Boolean = True)
        MyBase.OnOpen(configStylesZones, deleteOldZones)
    End Sub
    Protected Friend Overrides Sub OnInitExternalFiles()
        If DBFunctionalityActivated Then
        End If
        MyBase.OnInitExternalFiles()
    End Sub
    ''' <summary>
    ''' The base handling runs first, then counters and iteration zones are cleared so each render
    ''' starts numbering tags afresh.
    ''' </summary>
    Protected Friend Overrides Sub OnPageBeforeRender(ByVal mode As WebElement.Page.EnuTypeRenderMode)
        MyBase.OnPageBeforeRender(mode)
        DynResetBeforeRender()
    End Sub
    ''' <summary>
    ''' Modifiers are disposed only on an actual delete that the base accepted; a non-actual delete
    ''' check leaves them intact.
    ''' </summary>
    Protected Friend Overrides Function OnDelete(ByVal actualDeteleAction As Boolean) As Boolean
        If Not MyBase.OnDelete(actualDeteleAction) Then Return False
        If actualDeteleAction AndAlso DBEl IsNot Nothing Then
            For Each hm In DBEl.HtmlModifiers
                hm.Dispose(False)
            Next
        End If
        Return True
    End Function
    ''' <summary>
    ''' When the ID changes, each modifier updates its references. The page structure then gets the
    ''' old-to-new mapping as a one-entry dictionary, so other references can follow the rename.
    ''' </summary>
    Protected Overrides Sub OnIDUpdated(ByVal oldID As String)
        MyBase.OnIDUpdated(oldID)
        If IsDynamic AndAlso _DBEl IsNot Nothing Then
            For Each hm In _DBEl.HtmlModifiers
                If hm IsNot Nothing Then hm.FItemApplyUpdatedID()
            Next
            If Page IsNot Nothing AndAlso Page.DB IsNot Nothing Then
                Dim upd As New Dictionary(Of String, String)
                upd.Add(oldID, ID)
                Page.DB.OnListOfIDsUpdated(upd)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when the feature is off; otherwise it creates the DBElement on demand before
    ''' registering the property, with text as the default type.
    ''' </summary>
    Protected Sub AddProperty(ByVal pName As String, Optional pType As EnuDBType = EnuDBType.tText)
        If Not DBFunctionalityActivated Then Exit Sub
        ActivateDynamicMode()
        DBEl.AddProperty(pName, pType)
    End Sub


    #Region "############### [CODE GENERATION] ###############"

    ''' <summary>
    ''' IterationZones is cleared here, which is why IsDynamic(True) only reflects zones opened
    ''' during the latest render.
    ''' </summary>
    Protected Sub DynResetBeforeRender()
        If Not IsDynamic(False) Then Exit Sub
        DynResetCounters()
        DBEl.IterationZones.Clear()
    End Sub
    ''' <summary>
    ''' _TagCounter feeds OnAddDynamicTag, so resetting it makes the tag classes of each render
    ''' count from 0 again.
    ''' </summary>
    Private Sub DynResetCounters()
        If Not IsDynamic(False) Then Exit Sub
        _TagCounter = 0
        _CounterDynHtml = 0
        _ClassesWrittenForCurrTag = False
        If _DynTagClassList IsNot Nothing Then _DynTagClassList.Clear()
    End Sub

    ''' <summary>
    ''' Render-time state is marked NonSerialized; it only lives from DTWriteBeginTag to the end of
    ''' the render.
    ''' </summary>
    <NonSerialized()> Private _writer As HtmlWriter
    <NonSerialized()> Private _CurrDynTagClass As String
    <NonSerialized()> Private _DynTagClassList As List(Of String)
    <NonSerialized()> Private _OENamesForTags As Dictionary(Of String, String)
    <NonSerialized()> Private _ClassesWrittenForCurrTag As Boolean
    <NonSerialized()> Private _TagCounter As Integer

    ''' <summary>
    ''' Writes the class attribute once per tag. A later call with no classes is ignored once
    ''' classes were written, while a call that brings classes still writes them.
    ''' </summary>
    Private Sub _AddDynTagClass(Optional classes As String = "")
        If _writer Is Nothing Then Exit Sub
        If _ClassesWrittenForCurrTag AndAlso S0(classes) Then Exit Sub
        _ClassesWrittenForCurrTag = True
        '#### load static classes
        If S0(_CurrDynTagClass) Then
            'nur die statischen Klassen in den Writer schreiben
            If S1(classes) Then _writer.WriteAttribute("class", classes)
            Exit Sub
        End If
        'dyn classes an statische anhängen
        classes = AddWithSeparator(classes, _CurrDynTagClass, " ")
        ' _TagCounter only advances when a dynamic class is really emitted, so the next
        ' OnAddDynamicTag call gets a new number.
        _TagCounter += 1
        '#### write classes
        _writer.WriteAttribute("class", classes)
    End Sub
    ''' <summary>
    ''' Pops the tag-class stack pushed by DTWriteBeginTag; the current class falls back to the
    ''' enclosing tag's class, or to empty at the outermost level.
    ''' </summary>
    Private Sub _OnDynTagEnd()
        If _DynTagClassList IsNot Nothing AndAlso _DynTagClassList.Count > 0 Then
            _DynTagClassList.RemoveAt(_DynTagClassList.Count - 1)
            If _DynTagClassList.Count > 0 Then
                _CurrDynTagClass = _DynTagClassList(_DynTagClassList.Count - 1)
            Else
                _CurrDynTagClass = ""
            End If
        Else
            _CurrDynTagClass = ""
        End If
    End Sub

    ''' <summary>
    ''' Counts inner-HTML modifiers within the current tag and is reset by DTWriteBeginTag, so the
    ''' first "html" modifier of a tag is named html1, the second html2.
    ''' </summary>
    <NonSerialized()> Private _CounterDynHtml As Integer
    <NonSerialized()> Private _LastUsedHtmlModifier As DynHTMLModifier
    ''' <summary>
    ''' Finds or resets the modifier for an attribute of the current dynamic tag. On first creation
    ''' it adds the comma-separated property names, then applies format and default. Returns PHP
    ''' code only when dynamic code is rendered and the modifier has a formatted item; otherwise it
    ''' returns the default value.
    ''' </summary>
    Protected Function InsertDynHTMLModifier(attrName As String, propertyNamesCS As String, Optional format As String = "", Optional defaultVal As String = "") As String
        _LastUsedHtmlModifier = Nothing
        If S0(_CurrDynTagClass) Then Return defaultVal
        Dim aName = attrName
        If attrName.ToLower() = "html" Then
            _CounterDynHtml += 1
            aName += _CounterDynHtml.ToString()
        End If
        ' Existence is checked before AddOrResetHtmlModifier, because that call creates the
        ' modifier and would hide whether it is new.
        Dim exists = DBEl.HTMLModifierExistsForAttibute(aName)
        Dim htmlMod As DynHTMLModifier = DBEl.AddOrResetHtmlModifier(aName, False)
        If htmlMod Is Nothing Then Return defaultVal
        If _OENamesForTags IsNot Nothing AndAlso _OENamesForTags.ContainsKey(_CurrDynTagClass) Then
            htmlMod.SetNameForEditor(_OENamesForTags(_CurrDynTagClass) & "." & attrName)
        End If
        _LastUsedHtmlModifier = htmlMod
        ' Properties are added only on first creation, so existing modifiers keep edits made in
        ' the editor.
        If Not exists AndAlso S1(propertyNamesCS) Then
            Dim lastPos = -1
            Dim startPos = 0
            ' The trailing comma lets the loop take the last name too: "a, b" becomes "a, b," and
            ' yields "a" and "b" after trimming.
            propertyNamesCS = propertyNamesCS & ","
            While True
                lastPos = propertyNamesCS.IndexOf(",", startPos)
                If lastPos < 0 Then Exit While
                Dim pn = propertyNamesCS.Substring(startPos, lastPos - startPos).Trim()
                htmlMod.AddProperty(pn)
                startPos = lastPos + 1
            End While
        End If
        If exists Then
            If S1(format) Then htmlMod.Format = format
            ' For an existing modifier, a default value set by hand in the editor is never
            ' overwritten by the render's default.
            If htmlMod.FormattedItem(False, False) IsNot Nothing AndAlso Not htmlMod.DefValueSetManually AndAlso (S1(defaultVal) OrElse S1(htmlMod.DefaultValue)) Then htmlMod.DefaultValue = defaultVal
        Else
            If S1(format) Then htmlMod.Format = format
            If S1(defaultVal) AndAlso htmlMod.FormattedItem(False, False) IsNot Nothing Then htmlMod.DefaultValue = defaultVal
        End If
        If NoRenderDynamicCode OrElse htmlMod.FormattedItem(False, False) Is Nothing Then Return defaultVal
        ' At iteration level 2 or more the code is inside a PHP heredoc, which PHPInlineCode is
        ' told through its argument.
        Return htmlMod.PHPInlineCode(Page.DB.DynCurrentIterZoneLevel >= 2)
    End Function

    Public Sub SetWriter(ByVal writer As HtmlWriter)
        _writer = writer
    End Sub
    ''' <summary>
    ''' Without the feature, it writes a plain open tag and leaves the class empty. Otherwise it
    ''' pushes a new dynamic class and records an optional editor name used in modifier names, such
    ''' as "Title.href". Each tag starts a fresh html1, html2 count, and inside a zone it raises the
    ''' level for nesting.
    ''' </summary>
    Public Sub DTWriteBeginTag(tagName As String, writer As HtmlWriter, Optional nameForEditor As String = Nothing)
        SetWriter(writer)
        _ClassesWrittenForCurrTag = False
        If Not DBFunctionalityActivated Then
            If writer IsNot Nothing AndAlso S1(tagName) Then writer.WriteOpenTag(tagName)
            _CurrDynTagClass = ""
            Exit Sub
        End If
        If _DBEl Is Nothing Then ActivateDynamicMode()
        If DBEl.Properties.Count < 1 AndAlso DBEl.HtmlModifiers.Count < 1 Then DynInitialize()

        _CurrDynTagClass = DBEl.OnAddDynamicTag(_TagCounter)
        If _DynTagClassList Is Nothing Then _DynTagClassList = New List(Of String)
        _DynTagClassList.Add(_CurrDynTagClass)
        If S1(nameForEditor) Then
            If _OENamesForTags Is Nothing Then _OENamesForTags = New Dictionary(Of String, String)
            _OENamesForTags.Item(_CurrDynTagClass) = nameForEditor
        End If
        _CounterDynHtml = 0
        writer.WriteOpenTag(tagName)
        If IterZoneLevel >= 2 Then IterZoneLevel += 1
    End Sub
    ''' <summary>
    ''' Marks level 1 only when dynamic code is rendered and no zone is open yet, so
    ''' DTTagEndDeclaration opens the zone after this tag's declaration.
    ''' </summary>
    Public Sub DTWriteBeginTagWithIterators(tagName As String, writer As HtmlWriter, Optional nameForEditor As String = Nothing)
        If Not NoRenderDynamicCode AndAlso IterZoneLevel < 1 Then
            IterZoneLevel = 1
        End If
        DTWriteBeginTag(tagName, writer, nameForEditor)
    End Sub
    Public Sub DTWriteClassesStatic(classNames As String)
        If _writer IsNot Nothing Then _AddDynTagClass(classNames)
    End Sub
    Public Function DTWriteClassesDynamic(Optional propertyNamesCS As String = "", Optional formatClasses As String = "", Optional defaultClasses As String = "") As DynHTMLModifier
        Return DTWriteAttrDynamic("class", propertyNamesCS, formatClasses, defaultClasses)
    End Function
    ''' <summary>
    ''' Class values go through the merged class writer rather than being written directly, so
    ''' static and dynamic classes end up in one class attribute.
    ''' </summary>
    Public Sub DTWriteAttrStatic(attrName As String, val As String)
        If S0(val) OrElse _writer Is Nothing Then Exit Sub
        If attrName.ToLower() = "class" Then
            DTWriteClassesStatic(val)
        ElseIf attrName.ToLower() = "checked" AndAlso S0(val) Then
            Exit Sub
        Else
            _writer.WriteAttribute(attrName, val)
        End If
    End Sub
    ''' <summary>
    ''' Routes to the static or dynamic writer. For dynamic attributes, val serves as the default
    ''' and onlyIfNotEmpty becomes writeOnlyIfNotNull.
    ''' </summary>
    Public Sub DTWriteAttribute(attrName As String, val As String, Optional onlyIfNotEmpty As Boolean = False, Optional dynamic As Boolean = False)
        If Not dynamic Then
            If onlyIfNotEmpty AndAlso S0(val) Then Exit Sub
            DTWriteAttrStatic(attrName, val)
        Else
            DTWriteAttrDynamic(attrName, "", "", val, onlyIfNotEmpty)
        End If
    End Sub
    ''' <summary>
    ''' The class attribute is never given a modifier here; its default classes go to the merged
    ''' class writer. In export mode other attributes take their value from InsertDynHTMLModifier,
    ''' which is PHP code or the default.
    ''' </summary>
    Public Function DTWriteAttrDynamic(attrName As String, Optional propertyNamesCS As String = "", Optional format As String = "", Optional defaultVal As String = "", Optional writeOnlyIfNotNull As Boolean = False) As DynHTMLModifier
        If _writer Is Nothing Then Return Nothing
        Dim val As String = defaultVal
        If val Is Nothing Then val = ""
        If IsExportMode And Not attrName = "class" Then val = InsertDynHTMLModifier(attrName, propertyNamesCS, format, defaultVal)
        If writeOnlyIfNotNull AndAlso S0(val) Then Return _LastUsedHtmlModifier
        ' Checked and selected are written as bare inline text. A plain value v becomes ` v="v" `,
        ' while a value containing "=" or "__OEI[" is written unchanged.
        If attrName.ToLower() = "checked" OrElse attrName.ToLower() = "selected" Then
            If S1(val) Then
                If val.Contains("=") OrElse val.Contains("__OEI[") Then
                    _writer.WriteInlineText(" " & val & " ")
                Else
                    _writer.WriteInlineText(" " & val & "=""" & val & """ ")
                End If
            End If
        Else
            DTWriteAttrStatic(attrName, val)
        End If
        Return _LastUsedHtmlModifier
    End Function
    ''' <summary>
    ''' Flushes the pending class attribute before closing the declaration. At level 1 it then opens
    ''' the PHP iteration zone right after the tag's declaration.
    ''' </summary>
    Public Sub DTTagEndDeclaration()
        If _writer Is Nothing Then Exit Sub
        _AddDynTagClass()
        _writer.WriteCloseTag()
        If IterZoneLevel = 1 Then _StartIterationZone()
    End Sub
    ''' <summary>
    ''' Pops the tag class and, inside a zone, lowers the level before the end tag is written, so a
    ''' zone closes before the tag that opened it.
    ''' </summary>
    Public Sub DTWriteEndTag(tagName As String)
        If _writer Is Nothing Then Exit Sub
        _OnDynTagEnd()
        If IterZoneLevel > 0 Then _EndIterationZone()
        _writer.WriteEndTag(tagName, False)
    End Sub
    ''' <summary>
    ''' A self-closing tag has no separate end call, so it does the class flush, stack pop and zone
    ''' exit together.
    ''' </summary>
    Public Sub DTSelfClosingTagEnd()
        If _writer Is Nothing Then Exit Sub
        _AddDynTagClass()
        _OnDynTagEnd()
        If IterZoneLevel > 0 Then _EndIterationZone()
        _writer.WriteSelfCloseTag()
    End Sub
    ''' <summary>
    ''' The inner HTML is given the next numbered "html" modifier in export mode; otherwise the
    ''' default text is written.
    ''' </summary>
    Public Function DTWriteInnerHtmlDynamic(Optional propertyNamesCS As String = "", Optional format As String = "", Optional defaultVal As String = "") As DynHTMLModifier
        If _writer Is Nothing Then Return Nothing
        Dim val As String = defaultVal
        If IsExportMode Then val = InsertDynHTMLModifier("html", propertyNamesCS, format, defaultVal)
        _writer.WriteInlineText(val)
        Return _LastUsedHtmlModifier
    End Function
    Public Sub DTWriteInnerHTMLStatic(html As String)
        If _writer Is Nothing Then Exit Sub
        _writer.WriteInlineText(html)
    End Sub

    ''' <summary>
    ''' Opens a zone only from level 1 or below. It registers an iteration zone with the current tag
    ''' class and emits a PHP heredoc start assigned to $oeIter under the zone's full name, then
    ''' sets level 2. When dynamic code is off, it resets the level to 0.
    ''' </summary>
    Private Sub _StartIterationZone()
        If NoRenderDynamicCode Then
            IterZoneLevel = 0
            Exit Sub
        End If
        If IterZoneLevel <= 1 Then
            Dim WithClass As Boolean = IterZoneLevel = 1
            Dim ca As String = ""
            If WithClass Then ca = _CurrDynTagClass
            Dim ITer = DBEl.AddIterationZone(ca)
            If _writer IsNot Nothing Then _writer.WriteInlineText("<?php $oeIter['" & ITer.FullName & "'] = <<<__OEITERZONE" & Environment.NewLine)
            IterZoneLevel = 2
            Exit Sub
        End If
        If IterZoneLevel >= 2 Then
            IterZoneLevel += 1
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Trace: begin-with-iterators sets 1, the end declaration opens the zone at 2, a nested tag
    ''' raises it to 3, its end lowers it to 2, and the outer end writes the heredoc terminator and
    ''' resets to 0.
    ''' </summary>
    Private Sub _EndIterationZone()
        If NoRenderDynamicCode Then
            IterZoneLevel = 0
            Exit Sub
        End If
        If IterZoneLevel > 2 Then
            IterZoneLevel -= 1
        ElseIf IterZoneLevel = 2 Then
            If _writer IsNot Nothing Then _writer.WriteInlineText(Environment.NewLine & "__OEITERZONE;" & Environment.NewLine & "?>")
            IterZoneLevel = 0
        Else
            IterZoneLevel = 0
        End If
    End Sub

    ''' <summary>
    ''' Synchronises the DBElement with the page, then writes a start marker comment. An iterBasis
    ''' of "x" gives "&lt;!--__OEITSTART BASIS=x;--&gt;", and no basis gives
    ''' "&lt;!--__OEITSTART--&gt;".
    ''' </summary>
    Public Sub DTIteratorBegin(Optional iterBasis As String = Nothing)

        If NoRenderDynamicCode Then Exit Sub
        If _writer Is Nothing Then Exit Sub
        If _DBEl IsNot Nothing Then _DBEl.SynchroniseWithCurrentPage(False)

        Dim iFnName As String = ""

        If S1(iterBasis) Then iFnName &= "BASIS=" & iterBasis & ";"

        If S1(iFnName) Then iFnName = " " & iFnName

        Dim s As String = "<!--__OEITSTART" & iFnName & "-->"

        _writer.WriteInlineText(s)

    End Sub
    Public Sub DTIteratorEnd()
        If NoRenderDynamicCode Then Exit Sub
        If _writer Is Nothing Then Exit Sub
        Dim s As String = "<!--__OEITEND-->"
        _writer.WriteInlineText(s)
    End Sub

    ''' <summary>
    ''' Returns the code unchanged when dynamic code is off; otherwise it wraps it in even-start and
    ''' even-end marker comments.
    ''' </summary>
    Public Function DTIteratorWrapEvenOnlyCode(code As String) As String
        If NoRenderDynamicCode Then Return code
        code = "<!--__OEITEVENSTART=-->" & code & "<!--__OEITEVENEND=-->"
        Return code
    End Function

    ''' <summary>
    ''' True only while PreRenderToInitialize runs its off-screen render, so subclasses can tell it
    ''' apart from a real render.
    ''' </summary>
    <NonSerialized()> Protected PreRenderModeOn As Boolean


    #End Region

    ''' <summary>
    ''' Renders into a discarded writer in Export mode so the DT* calls create the modifiers and
    ''' zones. Errors are captured, not rethrown, and the Finally block always restores the previous
    ''' render mode and clears the pre-render flag.
    ''' </summary>
    Public Sub PreRenderToInitialize()
        Using hw As New HtmlWriter
            DynResetBeforeRender()
            Dim prevMode = Page.RenderMode
            Try
                Page.RenderMode = Page.EnuTypeRenderMode.Export
                PreRenderModeOn = True
                Render(hw)
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            Finally
                PreRenderModeOn = False
                Page.RenderMode = prevMode
            End Try
        End Using
    End Sub

    Protected Overrides Sub OnAfterEndRender()
        DynResetCounters()
    End Sub


    ''' <summary>
    ''' Returns the bounding size of the non-parent-positioned children of the Content template, and
    ''' also passes back its edges by reference. Zero sizes count as 16px. Two children at (10,20)
    ''' 0x0 and (50,5) 100x30 give min (10,5), max (150,36), so the result is (140,31).
    ''' </summary>
    Protected Overridable Function DetectChildElementsDims(ByRef minX As Integer, ByRef minY As Integer, ByRef maxX As Integer, ByRef maxY As Integer) As Point
        minX = 1000000 : minY = minX : maxX = -100000 : maxY = maxX
        For Each Zl In Templates("Content").TemplateLines
            For Each el In Zl.Elements
                If el.PositionType = ElementBase.EnuElementPositionType.parent Then Continue For
                Dim st = el.StylesSkin.BaseDiv([DEFAULT])
                Dim x As Integer = st.Left.GetNumberPx(el, Nothing),
                    y As Integer = st.Top.GetNumberPx(el, Nothing),
                    w As Integer = st.Width.GetNumberPx(el, Nothing),
                    h As Integer = st.Height.GetNumberPx(el, Nothing)
                If w = 0 Then w = 16
                If h = 0 Then h = 16
                If minX > x Then minX = x
                If minY > y Then minY = y
                x += w
                y += h
                If maxX < x Then maxX = x
                If maxY < y Then maxY = y
            Next
        Next
        ' With no counted children, the starting values leave max below min, so both edges become
        ' 0 and the size is (0,0).
        If maxX < minX Then
            minX = 0
            maxX = 0
        End If
        If maxY < minY Then
            minY = 0
            maxY = 0
        End If
        Return New Point(maxX - minX, maxY - minY)
    End Function

    Protected Function GetTemplateLineCount(ByVal TemplateName As String)
        Return Templates(TemplateName).TemplateLines.Count
    End Function

    '#########################################################

    Public Shared Sub InitDBStructure()
        If Not DBFunctionalityActivated Then Exit Sub
    End Sub
    ''' <summary>
    ''' Soll für datenbankabhängige weitere tests (unit/acceptance) und debugging ausgelagert werden
    ''' </summary>
    ''' <remarks>Wird in wpETest aufgerufen</remarks>
    Public Shared Sub InitDBTest(page As Page)
        If Not DBFunctionalityActivated Then Exit Sub
    End Sub
    ''' <summary>
    ''' Test (und löschen)
    ''' Kommt wohl irgendwann in eine moduleTests.vb Datei
    ''' </summary>
    ''' <remarks></remarks>
    <NonSerialized()> Private Shared _TestDBStructInitialised As Boolean
    <NonSerialized()> Private Shared _TestDBInit As Boolean

    ''' <summary>
    ''' Always returns False, so ElementEditDialog never stops at this check.
    ''' </summary>
    Private Shared Function TempOnCtrlShiftD(page As Page) As Boolean
        Return False
    End Function
    Private Shared Function TempOnCtrlShiftD_Old(page As Page) As Boolean
        Dim r As Boolean = False
        Return r
    End Function

End Class
End Namespace
