' Shows the data sources of a page's dynamic structure as a tree (TLMain) grouped by container,
' and lets the user pick, add, rename, modify, remove or inspect a source. Init stores the
' structure and an optional parent formatted item, then I_UpdateUI rebuilds the tree and can
' reselect a source by its full "container.id" string. I_CurrentContainer and I_CurrentSrc resolve
' the selection by reading either the focused node or the node last right-clicked, depending on
' the shared _UseNodeUnderCursor flag. Context-menu handlers set that flag around each action so
' it applies to the right-clicked node. Every change reloads the tree, and the host hears about
' selection, mouse and double-click activity through the control's events.
Imports zenleTro.WebElement
Imports zenleTro.DB.Exchange
Imports zenleTro.Modules
Imports ZenleTro.My.Resources.Text

Namespace DB.DBForm
Public Class CtlDBTreeSrc
    ''' <summary>
    ''' Page structure whose containers fill the tree and receive new sources; stays Nothing until
    ''' Init runs, and I_SelectSrc returns early in that case.
    ''' </summary>
    Private Property DynS As WebElement.PageDynStructure
    ''' <summary>
    ''' Compared against tree nodes in I_UpdateUI, used as the ID prefix for new constants, and
    ''' passed to the usage and info lookups.
    ''' </summary>
    Private _ParentFItem As DBValues.DBFormattedItem ' Si objet parent dans lequel on brosse les sources on ne veut pas se rajouter nous-mêmes



#Region "Langage dynamique"
    ''' <summary>
    ''' Language override; Nothing until something assigns it through the default property.
    ''' </summary>
    Private _CurrLanguage As String

    ''' <summary>
    ''' Default property, so Me(x) returns the stored language if one was set and otherwise the
    ''' given fallback; AddNewSrc reads it as Me(CurrCulture(container)).
    ''' </summary>
    Default Public Property I_CurrLanguage(ByVal langIfNotSet As String) As String
        Get
            If _CurrLanguage IsNot Nothing Then Return _CurrLanguage
            Return langIfNotSet
        End Get
        Set(ByVal value As String)
            _CurrLanguage = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Raised from TLMain_FocusedNodeChanged with the full source ID string as sender, not the
    ''' control itself.
    ''' </summary>
    Event OnSrcChange As EventHandler
    Event OnTreeMouseEnter As EventHandler
    Event OnTreeMouseLeave As EventHandler
    Event OnTreeDoubleClick As EventHandler

    ''' <summary>
    ''' Node recorded by focus changes and by right-click MouseUp; context-menu actions read it
    ''' instead of the focused node.
    ''' </summary>
    Private _NodeUnderCursor As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
    ''' <summary>
    ''' When True, I_CurrentContainer and I_CurrentSrc use _NodeUnderCursor; every handler that sets
    ''' it resets it to False afterwards.
    ''' </summary>
    Private _UseNodeUnderCursor As Boolean = False

    ''' <summary>
    ''' Must run before any other member that reads DynS; it fills the tree once without selecting
    ''' anything.
    ''' </summary>
    Friend Overloads Sub Init(ds As WebElement.PageDynStructure, Optional parentFItem As DBValues.DBFormattedItem = Nothing)
        DynS = ds 'set properties 
        _ParentFItem = parentFItem

        ' Fill the TreeViews and TLStructure with the complete list of all current sources.
        I_UpdateUI()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from DynS, so node references held from before the call no longer
    ''' belong to the tree; a non-Nothing fullSrcID is then reselected.
    ''' </summary>
    Friend Sub I_UpdateUI(Optional ByVal fullSrcID As String = Nothing)
        ' Fill the TreeViews and TLStructure with the complete list of all current sources.
        DBFillLists.FillTreeSources(TLMain, DynS, True)

        ' Removing the parent item's own node keeps a formatted item from choosing itself as one
        ' of its own sources.
        If _ParentFItem IsNot Nothing Then
            ' Remove current elt from list
            Dim eltNode As DevExpress.XtraTreeList.Nodes.TreeListNode = DBFillLists.FindNodeWithObject(TLMain, _ParentFItem, Nothing)
            If eltNode IsNot Nothing Then TLMain.DeleteNode(eltNode)
        End If

        ' expand by default first node
        TLMain.Nodes.FirstNode.Expanded = True

        ' Si une source est sélectionnée, on l'affiche
        If fullSrcID IsNot Nothing Then I_SelectSrc(fullSrcID)
    End Sub

    ''' <summary>
    ''' Finds the container node first, then the leaf under it by its short ID, expands the
    ''' container and focuses the leaf; the focus change fires FocusedNodeChanged and so
    ''' OnSrcChange.
    ''' </summary>
    Friend Sub I_SelectSrc(fullSrcID As String)
        Try
            If S0(fullSrcID) OrElse DynS Is Nothing Then Return

            Dim srcID As String = AllExceptFirstInSplit(fullSrcID, ".")

            Dim cont As DataContainerBase = DynS.DynGetSrcContainer(fullSrcID)
            If cont Is Nothing Then Return

            Dim parentNode As DevExpress.XtraTreeList.Nodes.TreeListNode = DBFillLists.FindNodeWithObject(TLMain, cont, Nothing)
            If parentNode Is Nothing Then Return

            ' Plain sources are tagged with their ID string, so the search first uses srcID as the
            ' tag value.
            Dim src As DevExpress.XtraTreeList.Nodes.TreeListNode = DBFillLists.FindNodeWithObject(TLMain, srcID, parentNode)
            ' Formatted-item leaves are tagged with the item object rather than a string, so the
            ' search falls back to the item that GetItem returns for the same ID.
            If src Is Nothing AndAlso TypeOf (cont) Is FormattedItemContainer Then
                src = DBFillLists.FindNodeWithObject(TLMain, DirectCast(cont, FormattedItemContainer).GetItem(srcID), parentNode)
            End If
            If src Is Nothing Then Return

            parentNode.Expanded = True
            TLMain.FocusedNode = src
        Catch ex As Exception
            ' Failures are captured and swallowed, so a bad ID leaves the current selection
            ' unchanged.
            OEBug.Capture(ex, True, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Walks up from the chosen node to the first ancestor, or itself, whose Tag is a
    ''' DataContainerBase; it returns Nothing when no node is chosen or no such ancestor exists.
    ''' </summary>
    Friend Function I_CurrentContainer() As DataContainerBase
        Dim fnode As DevExpress.XtraTreeList.Nodes.TreeListNode = TLMain.FocusedNode
        If _UseNodeUnderCursor Then fnode = _NodeUnderCursor
        If fnode Is Nothing Then Return Nothing

        Do While Not (TypeOf (fnode.Tag) Is DataContainerBase)
            fnode = fnode.ParentNode
            If fnode Is Nothing Then Return Nothing
        Loop
        Return fnode.Tag
    End Function


    ''' <summary>
    ''' Returns "containerName.id" only for leaf nodes tagged with a string or a DBFormattedItem;
    ''' group and add nodes return Nothing.
    ''' </summary>
    Friend Function I_CurrentSrc() As String
        Try
            Dim fnode As DevExpress.XtraTreeList.Nodes.TreeListNode = TLMain.FocusedNode
            If _UseNodeUnderCursor Then fnode = _NodeUnderCursor
            If fnode Is Nothing Then Return Nothing
            ' AndAlso binds tighter than OrElse: the node is rejected when its tag is neither
            ' type, or when it has any child nodes, which excludes string-tagged group nodes such
            ' as "CONSTNUM".
            If Not (TypeOf (fnode.Tag) Is String) AndAlso Not (TypeOf (fnode.Tag) Is DBValues.DBFormattedItem) _
                OrElse fnode.Nodes IsNot Nothing AndAlso fnode.Nodes.Count > 0 Then Return Nothing 'this is not a child src

            ' Reads the same node choice, because it checks the same _UseNodeUnderCursor flag.
            Dim container As DataContainerBase = I_CurrentContainer()
            If container Is Nothing Then Return Nothing

            Dim ret As String = ""
            If TypeOf (fnode.Tag) Is DBValues.DBFormattedItem Then
                ret = DirectCast(fnode.Tag, DBValues.DBFormattedItem).ID
            Else ' string
                ret = fnode.Tag.ToString
            End If

            ' For example, a container named "Session" and a leaf tagged "user" give
            ' "Session.user".
            Return container.Name & "." & ret
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Only constant containers are inspected: their value at row 0 is mapped from its runtime type
    ''' to an EnuDBType, and everything else, strings included, stays tText.
    ''' </summary>
    Friend Function I_CurrentSrcType() As DBSrc.EnuDBType
        Dim retType As DBSrc.EnuDBType = DBSrc.EnuDBType.tText
        Dim srcID As String = I_CurrentSrc()
        If S0(srcID) Then Return retType

        Dim container As DataContainerBase = I_CurrentContainer()
        If container Is Nothing Then Return retType
        Dim shortSrcID As String = AllExceptFirstInSplit(srcID, ".")

        If TypeOf container Is ConstSrcContainer Then
            Dim c As ConstSrcContainer = TryCast(container, ConstSrcContainer)
            Dim o As Object = c.GetValue(shortSrcID, 0)
            If o IsNot Nothing Then
                If TypeOf o Is Integer Then Return DBSrc.EnuDBType.tInt
                If TypeOf o Is Double Then Return DBSrc.EnuDBType.tDouble
                If TypeOf o Is Boolean Then Return DBSrc.EnuDBType.tBoolean
                If TypeOf o Is DataType.LocalizableString Then Return DBSrc.EnuDBType.tLocalizable
                If TypeOf o Is LinksManager.Link Then Return DBSrc.EnuDBType.tLink
            End If
        End If

        Return retType
    End Function

    ''' <summary>
    ''' Falls back to "DEFAULT" whenever the container, its structure or its page is missing.
    ''' </summary>
    Private Function CurrCulture(container As DataContainerBase) As String
        If container Is Nothing OrElse container.DynS Is Nothing OrElse container.DynS.Page Is Nothing Then
            Return "DEFAULT"
        Else
            Return container.DynS.Page.Culture
        End If
    End Function

    ''' <summary>
    ''' Creates one constant of type srcType in DynS.DynConstContainer and returns its full ID, or
    ''' Nothing if the dialog is cancelled or the type is unsupported. srcType is ByRef and receives
    ''' the type the new value actually got. With setImmediatelyWithoutDialog the given
    ''' existingValue is stored without prompting. With existingShortSrcID the old entry is
    ''' replaced. keyPressed and regexp are passed on to the input dialogs.
    ''' </summary>
    Public Shared Function AddNewConstantSrc(container As ConstSrcContainer, ByRef srcType As DBSrc.EnuDBType, Optional parentFItem As DBValues.DBFormattedItem = Nothing, Optional parentForm As Object = Nothing, Optional currLang As String = Nothing, Optional existingShortSrcID As String = Nothing, Optional existingValue As Object = Nothing, Optional reuseExistingConst As Boolean = False, Optional setImmediatelyWithoutDialog As Boolean = False, Optional ByVal keyPressed As Char = Char.MinValue, Optional ByVal regexp As String = Nothing) As String
        If container Is Nothing Then Return Nothing
        Dim DynS As WebElement.PageDynStructure = container.DynS
        If DynS Is Nothing Then Return Nothing
        ' currLang is only used further down, by the link selection form.
        If currLang Is Nothing Then currLang = DBTools.CurrCulture(DynS)

        Dim parentFItemID As String = ""
        If parentFItem IsNot Nothing Then parentFItemID = parentFItem.ID

        ' add the current element
        Dim newA As DBValues.DBValue = Nothing
        Dim srcID As String = ""

        ' The text ID is "txt", or "<parentID>_Txt", plus "_" and a name derived from the text
        ' when the text is at most 16 characters. For example, parent "F1" with text "Hello" gives
        ' "F1_Txt_Hello" if SafeSourceName returns "Hello".
        If srcType = DBSrc.EnuDBType.tText Then
            ' Forced to create a new text entry

            Dim txt As String = ""
            If existingValue IsNot Nothing Then txt = existingValue.ToString
            If Not setImmediatelyWithoutDialog AndAlso Not FrmDBEnterValue.InputString(parentForm, txt, Other._0116 & ":", Other._0116, keyPressed, regexp) Then Return Nothing
            If S1(parentFItemID) Then
                srcID = parentFItemID & "_Txt"
            Else
                srcID = "txt"
            End If

            ' Add extension name
            If txt.Length <= 16 Then
                Dim name As String = SafeSourceName(txt, True)
                ' A derived name made only of underscores adds nothing useful, so it is not
                ' appended.
                If name <> StrRepeat("_", name.Length) Then
                    srcID &= "_" & name
                End If
            End If

            ' reuseExistingConst is passed straight through to the container's creation call.
            newA = DynS.DynConstContainer.NewDText(srcID, txt, reuseExistingConst)

        ElseIf srcType = DBSrc.EnuDBType.tLocalizable Then ' TEXTE MULTILANGUE
            ' Passed to InputLS as the language key to edit.
            Dim dS As String = "DEFAULT"

            Dim newVal As DataType.LocalizableString = New DataType.LocalizableString
            If existingValue IsNot Nothing Then newVal = DirectCast(existingValue, DataType.LocalizableString).Clone
            If Not setImmediatelyWithoutDialog AndAlso Not FrmDBEnterValue.InputLS(parentForm, newVal, dS, Other._0116 & ":", Other._0116, keyPressed, regexp) Then Return Nothing

            ' Without a parent item, srcID stays "" for this type and is passed as-is to
            ' NewDBValue1Row.
            If S1(parentFItemID) Then srcID = parentFItemID & "_TxtML"
            newA = DynS.DynConstContainer.NewDBValue1Row(srcID, newVal, srcType, reuseExistingConst)

        ElseIf srcType = DBSrc.EnuDBType.tLink Then
            Dim lk As LinksManager.Link = Nothing
            ' An existing link is cloned and given a new ID before it is offered in the dialog.
            If existingValue IsNot Nothing Then
                lk = Serialization.Clone(Of LinksManager.Link)(existingValue)
                lk.NewID()
            End If
            ' Repeats the link dialog until the user confirms a link whose path passes the check,
            ' accepts a failing path at the question, or closes the dialog with anything but Yes.
            ' The loop is skipped entirely when no dialog is wanted.
            Do While Not setImmediatelyWithoutDialog
                Dim frmLink As WebElement.Editors.Form.FrmSelectLink = New WebElement.Editors.Form.FrmSelectLink(currLang, lk)
                If frmLink.ShowDialog(parentForm) = DialogResult.Yes Then
                    Dim bContinue As Boolean = Not Tools.Path.InvalidLinkCharCheck(frmLink.SelectedLink.GetSitePath(Nothing))
                    If Not bContinue Then bContinue = Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0233 & Environment.NewLine & Environment.NewLine & frmLink.SelectedLink.GetSitePath(Nothing), MsgBoxType.Question_YesNo, "") = MsgBoxReturn.Yes
                    If bContinue Then
                        lk = frmLink.SelectedLink
                        Exit Do
                    End If
                Else
                    Exit Do
                End If
            Loop
            ' Cancelling the first dialog with no existing link leaves lk Nothing and creates
            ' nothing.
            If lk Is Nothing Then Return Nothing

            If S1(parentFItemID) Then srcID = parentFItemID & "_Link"
            newA = DynS.DynConstContainer.NewDBValue1Row(srcID, lk, srcType, reuseExistingConst)

        ElseIf srcType = DBSrc.EnuDBType.tDouble Then
            Dim v As Double = 0
            If existingValue IsNot Nothing Then v = CDbl(existingValue)
            If Not setImmediatelyWithoutDialog AndAlso Not FrmDBEnterValue.InputDouble(parentForm, v, existingValue Is Nothing, Other._0117 & ":", Other._0117, keyPressed, regexp) Then Return Nothing
            ' The value's text forms the ID with both "." and "," turned into "_", so 3.5 gives
            ' "nd_3_5" whichever decimal separator the culture uses.
            srcID = "nd_" & v.ToString.Replace(".", "_").Replace(",", "_")
            If DynS.DynConstContainer.DataExists(srcID) Then
                ' On a clash, the parent ID is prefixed ("F1_nd_3_5"), or "-2" is appended when
                ' there is no parent.
                If S1(parentFItemID) Then srcID = parentFItemID & "_" & srcID Else srcID &= "-2"
            End If
            newA = DynS.DynConstContainer.NewDBValue1Row(srcID, v, srcType, reuseExistingConst)

        ElseIf srcType = DBSrc.EnuDBType.tInt Then
            Dim v As Integer = 0
            If existingValue IsNot Nothing Then v = CType(existingValue, Integer)
            If Not setImmediatelyWithoutDialog AndAlso Not FrmDBEnterValue.InputInteger(parentForm, v, existingValue Is Nothing, Other._0117 & ":", Other._0117, keyPressed, regexp) Then Return Nothing
            ' For example, 42 gives "n_42" and -3 gives "n_-3", with the same clash handling as
            ' doubles.
            srcID = "n_" & v.ToString
            If DynS.DynConstContainer.DataExists(srcID) Then
                If S1(parentFItemID) Then srcID = parentFItemID & "_" & srcID Else srcID &= "-2"
            End If
            newA = DynS.DynConstContainer.NewDBValue1Row(srcID, v, srcType, reuseExistingConst)

        ElseIf srcType = DBSrc.EnuDBType.tBoolean Then
            Dim v As Boolean = False
            If existingValue IsNot Nothing AndAlso TypeOf existingValue Is Boolean Then v = CType(existingValue, Boolean)
            If Not setImmediatelyWithoutDialog AndAlso Not FrmDBEnterValue.InputBoolean(parentForm, v, Nothing, Nothing) Then Return Nothing
            ' The value is spelled into the ID, for example "b(+)True" or "F1_b(-)False".
            If S1(parentFItemID) Then srcID = parentFItemID & "_b" Else srcID = "b"
            If v Then
                srcID &= "(+)True"
            Else
                srcID &= "(-)False"
            End If
            newA = DynS.DynConstContainer.NewDBValue1Row(srcID, v, srcType, reuseExistingConst)

        Else ' En fait ça ne devrait pas arriver puisqu'on ne peut normalement pas ajouter de constante dynamiquement…
            Return Nothing
        End If

        If newA Is Nothing Then Return Nothing

        ' When modifying, the old entry is removed from container, and the new one is renamed to a
        ' unique ID relative to the old short ID.
        If S1(existingShortSrcID) Then
            ' Remove current existing data
            container.Remove(existingShortSrcID)
            ' Ensure new name is unique (can be done by RenameUnique() methods too)
            newA.SrcID = container.RenameUnique(newA.SrcID, existingShortSrcID, False)
        End If

        ' The ID and type are read before Dispose, because newA is disposed right after.
        Dim ret As String = newA.GetFullSrcID
        srcType = newA.Type
        newA.Dispose()
        Return ret
    End Function

    ' Ajoute une nouvelle source
    Private Sub AddNewSrc(container As DataContainerBase, Optional srcType As DBSrc.EnuDBType = DBSrc.EnuDBType.tUndefined)
        Dim srcID As String = ""
        Dim shortSrcID As String = ""
        If TypeOf container Is ConstSrcContainer Then
            ' With no type given, a yes/no question decides: Yes makes an integer constant,
            ' anything else a text constant.
            If srcType = DBSrc.EnuDBType.tUndefined Then
                srcType = DBSrc.EnuDBType.tText
                If Modules.ModMsgBox.OEMsgBox(Other._0127, MsgBoxType.Question_YesNo, "") = MsgBoxReturn.Yes Then srcType = DBSrc.EnuDBType.tInt
            End If
            ' Passes the control as dialog owner, and the language from the default property,
            ' falling back to the page culture.
            srcID = AddNewConstantSrc(container, srcType, _ParentFItem, Me, Me(CurrCulture(container)), Nothing, Nothing, False)

        ElseIf TypeOf container Is PageParamContainer Then
            Dim n As String = "URLParams"
            ' Each named container has its own remembered-name list, keyed by n, which the choice
            ' dialog offers.
            Dim rememberedList As List(Of String) = DBSrc.DBDatabase.MainDB.GlobalInfo.GetRememberedNames(n)
            If Not FrmDBInputChoice.Input(Me, shortSrcID, True, rememberedList, n, FrmDBInputChoice.EnuType.Text, Nothing, Other._0118 & ":", Other._0118, False) Then Exit Sub
            srcID = DynS.DynPageParamsContainer.Name & "." & DynS.DynPageParamsContainer.AddData(shortSrcID, Nothing, True) ' on utilise pas src.srcformula qui est pas au bon format

        ElseIf TypeOf container Is SessionContainer Then
            Dim n As String = "SessionVals"
            Dim rememberedList As List(Of String) = DBSrc.DBDatabase.MainDB.GlobalInfo.GetRememberedNames(n)
            If Not FrmDBInputChoice.Input(Me, shortSrcID, True, rememberedList, n, FrmDBInputChoice.EnuType.Text, Nothing, Other._0119 & ":", Other._0119, False) Then Exit Sub
            srcID = DynS.DynSessionContainer.Name & "." & DynS.DynSessionContainer.AddData(shortSrcID, Nothing, True) ' on utilise pas src.srcformula qui est pas au bon format

        ElseIf TypeOf container Is CookieContainer Then
            Dim n As String = "CookieVals"
            Dim rememberedList As List(Of String) = DBSrc.DBDatabase.MainDB.GlobalInfo.GetRememberedNames(n)
            If Not FrmDBInputChoice.Input(Me, shortSrcID, True, rememberedList, n, FrmDBInputChoice.EnuType.Text, Nothing, Other._0105 & ":", Other._0105, False) Then Exit Sub
            srcID = DynS.DynCookieContainer.Name & "." & DynS.DynCookieContainer.AddData(shortSrcID, Nothing, True) ' on utilise pas src.srcformula qui est pas au bon format

        ElseIf TypeOf container Is HTMLValSrcContainer Then
            Dim n As String = "POSTVals"
            Dim rememberedList As List(Of String) = DBSrc.DBDatabase.MainDB.GlobalInfo.GetRememberedNames(n)
            If Not FrmDBInputChoice.Input(Me, shortSrcID, True, rememberedList, n, FrmDBInputChoice.EnuType.Text, Nothing, Other._0123 & ":", Other._0123, False) Then Exit Sub
            ' The "POST." prefix is what RenameSrc and CMenu_Opening later look for before
            ' allowing a rename.
            shortSrcID = "POST." & shortSrcID
            srcID = DynS.DynHTMLInputContainer.Name & "." & DynS.DynHTMLInputContainer.AddData(shortSrcID, Nothing, True) ' on utilise pas src.srcformula qui est pas au bon format

        ElseIf TypeOf container Is FormattedItemContainer Then
            ' A formatted item is created through its own edit dialog, and its FullID is used
            ' directly.
            Dim itm As DBValues.DBFormattedItem = FrmDBEditFormattedItem.OpenEditDialog(Me, DynS, Nothing, False, True)
            If itm Is Nothing Then Exit Sub
            srcID = itm.FullID
        End If

        If S1(srcID) Then
            ' Reload TreeView to see new element
            I_UpdateUI(srcID)
        End If
    End Sub

    ' Rename current SRC, with entered new ID
    Private Sub RenameSrc(fullSrcID As String)
        ' Only NamedDataContainer sources are renamed. For the HTML input container, only
        ' "POST."-prefixed IDs are renamed, with the prefix hidden in the prompt and added back.
        ' For example, "POST.email" shows "email", and typing "mail" renames to "POST.mail" or a
        ' unique variant of it.
        Dim srcID As String = AllExceptFirstInSplit(fullSrcID, ".")

        Dim container As DataContainerBase = I_CurrentContainer()

        If TypeOf container Is NamedDataContainer Then ' Only allow renaming in named containers (not in constants)
            Dim b As Boolean = S0(fullSrcID) AndAlso container IsNot Nothing

            Dim s As String = srcID
            Dim regexpID As String = ""
            If TypeOf container Is HTMLValSrcContainer Then
                If Not srcID.StartsWith("POST.") Then Exit Sub
                s = AllExceptFirstInSplit(srcID, ".")
                regexpID = "POST."
            End If

            ' Get new ID
            Dim newID As String = InputBox(Other._0105 & ":", , s)
            ' An empty answer, or one equal to the current name, aborts without any change.
            If S0(newID) OrElse s = newID Then Exit Sub

            ' Apply changes
            newID = DirectCast(container, NamedDataContainer).RenameUnique(srcID, regexpID & (newID), True)
            ' Reload TreeView to see new element name
            I_UpdateUI(container.Name & "." & newID)
        End If
    End Sub

    ' Modify current SRC (change type for constants, or informations for formatted items)
    Private Sub ModifySrc(fullSrcID As String)
        ' For constants, the value's runtime type is detected and AddNewConstantSrc is reopened
        ' with the old short ID and value, so the edited constant replaces the old entry;
        ' formatted items open their edit dialog instead.
        Dim srcID As String = AllExceptFirstInSplit(fullSrcID, ".")

        ' Get current DBType, if not found, exit immediately
        Dim container As DataContainerBase = I_CurrentContainer()

        If TypeOf container Is ConstSrcContainer Then
            Dim t As DBSrc.EnuDBType = DBSrc.EnuDBType.tText
            Dim c As ConstSrcContainer = TryCast(container, ConstSrcContainer)
            Dim o As Object = c.GetValue(srcID, 0)
            ' A constant with no value at row 0, or of an unlisted type, is left untouched.
            If o Is Nothing Then Exit Sub
            If TypeOf o Is String Then
                t = DBSrc.EnuDBType.tText
            ElseIf TypeOf o Is Integer Then
                t = DBSrc.EnuDBType.tInt
            ElseIf TypeOf o Is Double Then
                t = DBSrc.EnuDBType.tDouble
            ElseIf TypeOf o Is Boolean Then
                t = DBSrc.EnuDBType.tBoolean
            ElseIf TypeOf o Is LinksManager.Link Then
                t = DBSrc.EnuDBType.tLink
            ElseIf TypeOf o Is DataType.LocalizableString Then
                t = DBSrc.EnuDBType.tLocalizable
            Else
                Exit Sub
            End If
            AddNewConstantSrc(c, t, , Me, CurrCulture(container), srcID, o)
            ' Reload TreeView to see new element name
            I_UpdateUI(container.Name & "." & srcID)

        ElseIf TypeOf container Is FormattedItemContainer Then
            ' Get item to modify
            Dim itm As DBValues.DBFormattedItem = DirectCast(container, FormattedItemContainer).GetItem(srcID)
            If itm Is Nothing Then Exit Sub

            ' Open edit dialog for this formatted item
            itm = FrmDBEditFormattedItem.OpenEditDialog(Me, Me.DynS, itm, False, True)

            ' Reload TreeView to see new element name
            I_UpdateUI(container.Name & "." & srcID)
        End If
    End Sub

    ' Remove current SRC
    Private Sub RemoveSrc(fullSrcID As String)
        ' Named containers drop the entry directly. A formatted item is first checked for users,
        ' the listed users need a Yes from the user, and then the item is disposed instead of
        ' being removed through its container. The tree is then reloaded with no selection.
        Dim srcID As String = AllExceptFirstInSplit(fullSrcID, ".")

        Dim container As DataContainerBase = I_CurrentContainer()

        If TypeOf container Is NamedDataContainer Then
            DirectCast(container, NamedDataContainer).Remove(srcID)

        ElseIf TypeOf container Is FormattedItemContainer Then
            ' Get item to remove
            Dim itm As DBValues.DBFormattedItem = DirectCast(container, FormattedItemContainer).GetItem(srcID)
            If itm Is Nothing Then Exit Sub

            Dim fullID As String = itm.FullID

            ' The names of everything that uses this item are joined with ", " into the
            ' confirmation message.
            Dim srcUsers As List(Of String) = DynS.DynFindSrcUsersNames(fullID, True, Nothing)
            If srcUsers IsNot Nothing AndAlso srcUsers.Count > 0 Then
                Dim lstOfUsers As String = ""
                For Each s As String In srcUsers
                    lstOfUsers = AddWithSeparator(lstOfUsers, s, ", ")
                Next
                If Modules.ModMsgBox.OEMsgBox(String.Format(Other._0249, lstOfUsers), MsgBoxType.Question_YesNo, "") <> MsgBoxReturn.Yes Then
                    Exit Sub
                End If
            End If

            itm.Dispose()   ' Dispose item when removed
        End If


        ' Reload TreeView to remove deleted element
        I_UpdateUI()
    End Sub

    ' Show some information about current src to the user
    Private Sub ShowInfoSrc(fullSrcID As String)
        ' Info is printed relative to _ParentFItem; an empty result shows a fixed "not used"
        ' message instead.
        Dim srcID As String = AllExceptFirstInSplit(fullSrcID, ".")
        Dim info As String = I_CurrentContainer.PrintDetailedInfo(srcID, 0, _ParentFItem)

        If S1(info) Then
            Modules.ModMsgBox.OEMsgBox(info, MsgBoxType.Info, fullSrcID)
        Else
            Modules.ModMsgBox.OEMsgBox("Not used outside of current Formatted Item", MsgBoxType.Info, "")
        End If
    End Sub

#Region "Tree Management"
#Region "Interface events to host"
    Private Sub CtlDBTreeSrc_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub
#End Region

    Private Sub ToolTipController1_GetActiveObjectInfo(sender As Object, e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController1.GetActiveObjectInfo

    End Sub

    ''' <summary>
    ''' Keeps _NodeUnderCursor equal to the focus for later menu use. A real source leaf notifies
    ''' the host with its ID, and any other node (group or container) is expanded.
    ''' </summary>
    Private Sub TLMain_FocusedNodeChanged(sender As Object, e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles TLMain.FocusedNodeChanged
        _NodeUnderCursor = TLMain.FocusedNode
        If I_CurrentSrc() IsNot Nothing Then
            RaiseEvent OnSrcChange(I_CurrentSrc(), e)
        ElseIf TLMain.FocusedNode IsNot Nothing Then
            TLMain.FocusedNode.Expanded = True
        End If
    End Sub

    ''' <summary>
    ''' Add placeholder nodes are recognised by their display text equal to DBFillLists.AddNodeName.
    ''' For constants, the parent group's string tag picks the type, and an unknown tag falls back
    ''' to the yes/no type question. A double click on a real source is forwarded to the host.
    ''' </summary>
    Private Sub TLMain_DoubleClick(sender As Object, e As EventArgs) Handles TLMain.DoubleClick
        ' Si une ligne vide est cliquée (pour ajouter une nouvelle source)
        Dim n As DevExpress.XtraTreeList.Nodes.TreeListNode = TLMain.FocusedNode
        If n Is Nothing Then Exit Sub
        Dim container As DataContainerBase = I_CurrentContainer()
        If container Is Nothing Then Exit Sub
        If n.GetDisplayText(0) = DBFillLists.AddNodeName Then
            If Not TypeOf (container) Is ConstSrcContainer Then ' Type inconnu
                AddNewSrc(container)
            Else    ' On a besoin de savoir quel type de constante veut être créé. On va entrer dans le parent et rechercher son type.
                Dim nparent = n.ParentNode
                If TypeOf (nparent.Tag) Is String Then
                    Select Case CType(nparent.Tag, String)
                        Case "CONSTNUM"
                            AddNewSrc(container, DBSrc.EnuDBType.tInt)
                        Case "CONSTDBL"
                            AddNewSrc(container, DBSrc.EnuDBType.tDouble)
                        Case "CONSTBOOL"
                            AddNewSrc(container, DBSrc.EnuDBType.tBoolean)
                        Case "CONSTTXT"
                            AddNewSrc(container, DBSrc.EnuDBType.tText)
                        Case "CONSTLST"
                            AddNewSrc(container, DBSrc.EnuDBType.tLocalizable)
                        Case "CONSTLNK"
                            AddNewSrc(container, DBSrc.EnuDBType.tLink)
                        Case Else
                            AddNewSrc(container)
                    End Select
                End If
            End If
        ElseIf S1(I_CurrentSrc()) Then
            RaiseEvent OnTreeDoubleClick(sender, e)
        End If
    End Sub

    Private Sub TLMain_MouseEnter(sender As Object, e As EventArgs) Handles TLMain.MouseEnter
        RaiseEvent OnTreeMouseEnter(sender, e)
    End Sub

    Private Sub TLMain_MouseLeave(sender As Object, e As EventArgs) Handles TLMain.MouseLeave
        RaiseEvent OnTreeMouseLeave(sender, e)
    End Sub


    ''' <summary>
    ''' Each of these menu items adds to a fixed container of DynS, whatever node is selected.
    ''' </summary>
    Private Sub ValeurFixeTextuelleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ValeurFixeTextuelleToolStripMenuItem.Click
        AddNewSrc(DynS.DynConstContainer, DBSrc.EnuDBType.tText)
    End Sub
    Private Sub NombreEntiereFixeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NombreEntiereFixeToolStripMenuItem.Click
        AddNewSrc(DynS.DynConstContainer, DBSrc.EnuDBType.tInt)
    End Sub
    Private Sub ConstanteNombreToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConstanteNombreToolStripMenuItem.Click
        AddNewSrc(DynS.DynConstContainer, DBSrc.EnuDBType.tDouble)
    End Sub
    Private Sub ConstanteTexteMultilangueToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConstanteTexteMultilangueToolStripMenuItem.Click
        AddNewSrc(DynS.DynConstContainer, DBSrc.EnuDBType.tLocalizable)
    End Sub
    Private Sub ConstanteLienToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConstanteLienToolStripMenuItem.Click
        AddNewSrc(DynS.DynConstContainer, DBSrc.EnuDBType.tLink)
    End Sub
    Private Sub ParametreURLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ParametreURLToolStripMenuItem.Click
        AddNewSrc(DynS.DynPageParamsContainer)
    End Sub
    Private Sub ValeurDelementDuFormulaireinputViaGETOuPOSTToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ValeurDelementDuFormulaireinputViaGETOuPOSTToolStripMenuItem.Click
        AddNewSrc(DynS.DynHTMLInputContainer)
    End Sub
    Private Sub ValeurDeLaSessionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ValeurDeLaSessionToolStripMenuItem.Click
        AddNewSrc(DynS.DynSessionContainer)
    End Sub
    Private Sub ValeurFormatteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ValeurFormatteToolStripMenuItem.Click
        AddNewSrc(DynS.DynFormattedItemContainer)
    End Sub

    ''' <summary>
    ''' Uses the right-clicked node if one was recorded, otherwise the focused node, only while the
    ''' menu items are enabled; the Finally resets the flag, so each menu action must set it again.
    ''' </summary>
    Private Sub CMenu_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles CMenu.Opening
        If _NodeUnderCursor Is Nothing Then _NodeUnderCursor = TLMain.FocusedNode Else _UseNodeUnderCursor = True

        Try
            Dim srcID As String = I_CurrentSrc()
            Dim shortSrcID As String = AllExceptFirstInSplit(srcID, ".")

            Dim container As DataContainerBase = I_CurrentContainer()
            Dim bValid As Boolean = S1(srcID) AndAlso container IsNot Nothing
            Dim bInfo As Boolean = bValid AndAlso S1(container.PrintDetailedInfo(shortSrcID, 0, Nothing))
            Dim bRenamed As Boolean = False         ' Si cette source peut être renommée
            Dim bDuplicated As Boolean = True       ' Si cette source peut être dupliquée
            Dim bForceRemove As Boolean = False     ' Si cette source peut être supprimée bien qu'elle soit utilisée
            Dim bModified As Boolean = False        ' Si l'option modifier la source est active

            ' For example, a formatted item used elsewhere gets bForceRemove, so Rename and Remove
            ' are disabled and Modify is enabled; an unused one can be removed. No formatted item
            ' can be renamed, because bDuplicated is False for them.
            If bValid Then
                If TypeOf (container) Is HTMLValSrcContainer AndAlso shortSrcID.StartsWith("POST.") Then
                    bRenamed = True
                ElseIf TypeOf (container) Is ConstSrcContainer Then
                    bRenamed = True
                    bModified = True
                ElseIf TypeOf (container) Is PageParamContainer OrElse TypeOf (container) Is SessionContainer Then
                    bRenamed = True
                ElseIf TypeOf (container) Is FormattedItemContainer Then

                    ' Get source usage count
                    Dim srcUsers As List(Of String) = DynS.DynFindSrcUsersNames(srcID, False, _ParentFItem)
                    If srcUsers IsNot Nothing AndAlso srcUsers.Count > 0 Then bForceRemove = True Else bRenamed = True
                    bModified = True
                    bDuplicated = False
                End If
            End If

            ' Containers matching none of the branches, such as cookies, leave bRenamed False, so
            ' Rename and Remove stay disabled.
            MIRename.Enabled = bValid And bRenamed And bDuplicated
            MIRemove.Enabled = bValid And bRenamed And Not bForceRemove
            MIModify.Enabled = bValid And bModified
            MIInfo.Enabled = bInfo
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        Finally
            _UseNodeUnderCursor = False
        End Try
    End Sub

    Private Sub MIRename_Click(sender As Object, e As EventArgs) Handles MIRename.Click
        ' The flag was reset when the menu finished opening, so it is set again here so that the
        ' action targets the right-clicked node.
        _UseNodeUnderCursor = True
        RenameSrc(I_CurrentSrc)
        _UseNodeUnderCursor = False
    End Sub

    Private Sub MIModify_Click(sender As Object, e As EventArgs) Handles MIModify.Click
        _UseNodeUnderCursor = True
        ModifySrc(I_CurrentSrc)
        _UseNodeUnderCursor = False
    End Sub

    Private Sub MIRemove_Click(sender As Object, e As EventArgs) Handles MIRemove.Click
        ' Confirmation is asked before the flag is set, so a No leaves the state untouched.
        If Modules.ModMsgBox.OEMsgBox(Other._0128, MsgBoxType.Question_YesNo, "") = MsgBoxReturn.Yes Then
            _UseNodeUnderCursor = True
            RemoveSrc(I_CurrentSrc)
            _UseNodeUnderCursor = False
        End If
    End Sub

    Private Sub MIInfo_Click(sender As Object, e As EventArgs) Handles MIInfo.Click
        _UseNodeUnderCursor = True
        ShowInfoSrc(I_CurrentSrc)
        _UseNodeUnderCursor = False
    End Sub

    Private Sub TLMain_TreeListMenuItemClick(sender As Object, e As DevExpress.XtraTreeList.TreeListMenuItemClickEventArgs) Handles TLMain.TreeListMenuItemClick

    End Sub

    ''' <summary>
    ''' A right click records the node under the pointer before the context menu opens; a click on
    ''' empty space keeps the previously recorded node.
    ''' </summary>
    Private Sub TLMain_MouseUp(sender As Object, e As MouseEventArgs) Handles TLMain.MouseUp
        If e.Button = MouseButtons.Right Then
            Dim hi As DevExpress.XtraTreeList.TreeListHitInfo = TLMain.CalcHitInfo(New Point(e.X, e.Y))
            If hi IsNot Nothing AndAlso hi.Node IsNot Nothing Then _NodeUnderCursor = hi.Node
        End If
    End Sub

    ''' <summary>
    ''' Saves the active page through the page-edit actions; no tree state is involved.
    ''' </summary>
    Private Sub EnregistrerLaPageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnregistrerLaPageToolStripMenuItem.Click
        WebSite.UIAction.PageEdit.SaveActive()
    End Sub
#End Region
End Class
End Namespace
