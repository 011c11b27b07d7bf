' Page-editor element that embeds one block of an integrated page, plus the data object that
' records which block it shows and which of its sub-blocks are hidden. AddElementFromBlock adds
' the element to the current page, can fix its size, and binds it to a block through InitByBlock.
' Toolbar actions from the rendered HTML arrive as "action:params" strings in
' OnShortActionUpdateMode and OnShortAction. Those actions hide sub-blocks, copy them out as new
' elements, turn them all back on or open a CSS style zone, and edits are wrapped in before/after
' undo snapshots. Before each render the element's style zones are pushed to its skin, and
' rendering writes either the block's HTML with script tags removed or a PHP call naming the
' block. The element and its data object point at each other, a link set up by SetParentElement.
Imports System.Drawing
Imports zenleTro.WebElement
Imports zenleTro.manager
Imports zenleTro.DB
Imports zenleTro.Webelement.Page
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.WebElement.Common.Attributes.PageEdAtt
Imports zenleTro.WebElement.Common.Attributes.PageEdAtt.MultiData
Imports zenleTro.WebElement.Common.Attributes.PageEdAtt.MultiTypes
Imports zenleTro.WebElement.Common.Attributes.WeDynAtt
Imports zenleTro.PagePlugin
Imports zenleTro.Tools
Imports zenleTro.Controls.CtlElementMap

Namespace Integration.Elements
<Serializable>
Public Class WEIntegratedBlockDBG
    Inherits ElementBase

    ''' <summary>
    ''' The "before" snapshot is taken first. On success an "after" snapshot and an editor reload
    ''' follow; on failure the "before" snapshot is removed so the undo history gets no empty step.
    ''' </summary>
    Public Shared Sub AddElementFromBlock_WithUndoAndRefresh(blockID As String, Optional pos As Point = Nothing, Optional size As Size = Nothing)
        CurrentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)
        If AddElementFromBlock(blockID, pos, size) Then
            CurrentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)
            CurrentFrmPageEdit.ReloadCurrentEditor()
        Else
            CurrentFrmPageEdit.RemoveLastSnapShoot()
        End If
    End Sub

    ''' <summary>
    ''' Ajoute un nouvel élément reprenant le contenu du block avec l'ID spécifié
    ''' </summary>
    ''' <param name="size">Si la taille est définie (size.Width > 0), la taille résultante sera figée</param>
    Public Shared Function AddElementFromBlock(blockID As String, Optional pos As Point = Nothing, Optional size As Size = Nothing) As Boolean
        '- get block
        Dim block = _GetBlock(blockID)
        ' The block is first looked up by short ID and then by full ID, both in the first
        ' integrated page's current variant, so either form of ID is accepted.
        If (block Is Nothing) Then
            block = CurrentFrmPageEdit.PageConnection.Page.IntegratedPage(0).CurrentVariant.Blocks.GetBlockByFullID(blockID)
        End If
        If (block Is Nothing) Then
            Return False
        End If

        ' With no position the element is placed at x=0, y=40. Because pos is compared with
        ' Nothing (Point.Empty), an explicit (0,0) is also treated as "no position".
        Dim px As Integer = 0
        Dim py As Integer = 40
        If (pos <> Nothing) Then
            px = pos.X
            py = pos.Y
        End If

        '---------- add element & init by block
        Dim _elo As New List(Of WebSite.SiteMap.ElementMap)
        Dim _eldtl As WebSite.SiteMap.ElementMap = Nothing
        ' The page creates the element from its type name inside XBody/Content and passes back its
        ' element-map entry in _eldtl, which may stay Nothing.
        Dim newID = CurrentFrmPageEdit.PageConnection.Page.AddElementByType("Integration.Elements.WEIntegratedBlockDBG", "XBody", "Content", _eldtl, -1, -1, -1, px, py)
        If (String.IsNullOrEmpty(newID)) Then
            Return False
        End If
        ' If the new ID does not resolve to an element of this type, the method returns False.
        Dim itgBl As WEIntegratedBlockDBG = CType(CurrentFrmPageEdit.PageConnection.Page.FindElementByID(newID), WEIntegratedBlockDBG)
        If (itgBl Is Nothing) Then
            Return False
        End If

        ' A size with width 0, Size.Empty included, keeps the default TypeResize None set by the
        ' constructor.
        If (size <> Nothing AndAlso size.Width > 0) Then
            itgBl.SetElSize(size)
        End If

        itgBl.InitByBlock(block)

        ' The element map is updated only when the page supplied an entry for the new element.
        If (_eldtl IsNot Nothing) Then
            _elo.Add(_eldtl)
            CurrentFrmPageEdit.ControlElementMap.RunElementMap(EnuElementMapAction.Add, _elo)
        End If
        ' The new element's BaseDiv is selected so that the editor focuses on it.
        CurrentFrmPageEdit.SelectElements(itgBl.ID, "BaseDiv")
        Return True
    End Function


    ''' <summary>
    ''' Created on first access. The WEIntegratedBlockData constructor calls SetParentElement, which
    ''' assigns this property itself, so the element and its data always refer to each other.
    ''' </summary>
    Friend Property Data As WEIntegratedBlockData
        Get
            If (_Data Is Nothing) Then
                _Data = New WEIntegratedBlockData(Me)
            End If
            Return _Data
        End Get
        Set(value As WEIntegratedBlockData)
            _Data = value
        End Set
    End Property
    Private _Data As WEIntegratedBlockData

    Friend ReadOnly Property BlockFullID As String
        Get
            Return Data.BlockFullID
        End Get
    End Property

    ''' <summary>
    ''' While the element is not yet bound to a block the system name is empty, and Nothing is
    ''' returned without a lookup.
    ''' </summary>
    Friend ReadOnly Property IntegratedPage As IntegratedPage
        Get
            If (String.IsNullOrEmpty(Data.IntegratedSystemName)) Then
                Return Nothing
            End If
            Return Page.IntegratedPageOfSystem(Data.IntegratedSystemName)
        End Get
    End Property

    ''' <summary>
    ''' Zones are keyed by the name given to AddStyleZone and created on first access, so callers
    ''' never get Nothing.
    ''' </summary>
    Friend Property ConfigStyleZones As Dictionary(Of String, WebElement.StylesManager.ConfigStylesZone)
        Get
            If (_StyleZones Is Nothing) Then
                _StyleZones = New Dictionary(Of String, WebElement.StylesManager.ConfigStylesZone)
            End If
            Return _StyleZones
        End Get
        Set(value As Dictionary(Of String, WebElement.StylesManager.ConfigStylesZone))
            _StyleZones = value
        End Set
    End Property
    Private _StyleZones As Dictionary(Of String, WebElement.StylesManager.ConfigStylesZone)

    Public Sub New(page As Page, parentID As String, templateName As String)
        ' The element starts as not resizable; SetElSize later fixes either the width or both
        ' dimensions.
        MyBase.New(ElementBase.EnuElementType.PageEdit, "WEIntegratedBlock", page, parentID, templateName)
        '- default values
        TypeResize = ElementBase.EnuTypeResize.None
    End Sub

    Public Sub InitByBlock(block As Parsed.Block)
        If (block Is Nothing) Then Return

        Data.InitByBlock(block)
    End Sub

    Protected Overrides Function OnGetInfo() As WebElement.Elements.ElementInfo
        Dim _i As New ElementInfo(Me)
        _i.Group = ElementInfo.EnuGroup.Containers
        _i.UserInfos.CurrentCaption = "Integrated block"
        _i.UserInfos.CurrentGroup = "NBGroupContainers"
        _i.ToolBoxIco = My.Resources.Image.Common.window_gear
        _i.UserInfos.CurrentDescription = "TODO Description"

        Dim _oc = DBElem.WEDynamic.DBFunctionalityOC

        Return _i
    End Function

    Protected Friend Overrides Function OnDelete(actualDeteleAction As Boolean) As Boolean
        If Not (MyBase.OnDelete(actualDeteleAction)) Then Return False

        Return True
    End Function

    ''' <summary>
    ''' The style zones are pushed to the skin before the base render so that the current CSS
    ''' selectors are included in the output.
    ''' </summary>
    Protected Friend Overrides Sub OnPageBeforeRender(mode As Page.EnuTypeRenderMode)
        '- refresh
        UpdateStyleZones()

        MyBase.OnPageBeforeRender(mode)
    End Sub

    Private Sub UpdateStyleZones()
        ' A copy of the zone values is passed to the skin rather than the dictionary itself.
        Dim l As New List(Of WebElement.StylesManager.ConfigStylesZone)(Me.ConfigStyleZones.Values)
        StylesSkin.SetConfig(Me, l, False)
    End Sub


    ''' <summary>
    ''' Only the text before the first ":" is compared. Cut, copy and off return None because
    ''' OnShortAction reloads the editor itself. Style needs only an element update, and any other
    ''' action, SwitchSubs included, refreshes the whole page.
    ''' </summary>
    Protected Friend Overrides Function OnShortActionUpdateMode(actionName As String) As PageUpdateMode.EnuUpdateMode
        If (String.IsNullOrEmpty(actionName)) Then Return MyBase.OnShortActionUpdateMode(actionName)

        Dim action As String = DBTools.FirstInSplit(actionName, ":")
        Select Case (action)
            Case "OEIntTBIcon_CutAsElement"
                Return PageUpdateMode.EnuUpdateMode.None

            Case "OEIntTBIcon_CopyAsElement"
                Return PageUpdateMode.EnuUpdateMode.None

            Case "OEIntTBIcon_Off"
                Return PageUpdateMode.EnuUpdateMode.None

            Case "OEIntTBIcon_Style"
                ' show styleZone
                Return PageUpdateMode.EnuUpdateMode.Element

            Case Else
                Return PageUpdateMode.EnuUpdateMode.Page

        End Select
    End Function

    Protected Friend Overrides Function OnShortAction(actionName As String) As Boolean
        If (String.IsNullOrEmpty(actionName)) Then Return MyBase.OnShortAction(actionName)

        Dim action As String = DBTools.FirstInSplit(actionName, ":")
        ' The remaining parameters are comma-separated name=value pairs, read with _GetJSParam.
        Dim params = DBTools.AllExceptFirstInSplit(actionName, ":")
        Dim blockID = _GetJSParam(params, "id")
        Dim title = _GetJSParam(params, "title")

        If (String.IsNullOrEmpty(blockID)) Then Return False  'return false to react but return true without action

        Select Case (action)
            Case "OEIntTBIcon_CutAsElement", "OEIntTBIcon_CopyAsElement", "OEIntTBIcon_Off" ' cut
                Dim ok = False
                ' The flags come from the action name. Cut both hides the sub-block and creates an
                ' element from it, Copy only creates the element, and Off only hides the
                ' sub-block. The ok flag combines the two results with Or, so the snapshots are
                ' kept if either step succeeds.
                Dim actionOff = action.Contains("_Cut") OrElse action.Contains("_Off")
                Dim actionAsEl = action.Contains("AsElement")

                '- undo
                CurrentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)

                '- action
                If (actionOff) Then
                    ok = ok Or TurnOffSubblock(blockID)
                End If
                If (actionAsEl) Then
                    ok = ok Or CreateElementFromSubblock(blockID, params)
                End If

                '- undo
                If (ok) Then
                    CurrentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)
                    CurrentFrmPageEdit.ReloadCurrentEditor()
                Else
                    CurrentFrmPageEdit.RemoveLastSnapShoot()
                    Return False
                End If

            ' The user is asked to confirm. The editor is reloaded only when at least one hidden
            ' sub-block was switched back on, and declining returns False.
            Case "OEIntTBIcon_SwitchSubs"
                ' réactiver tous les sous blocks
                If (Modules.ModMsgBox.OEMsgBox("Temporairement:" & vbNewLine & vbNewLine & "Réactiver tous les sous-blocs masqués?", Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.Yes) Then
                    If (Data.AllSubblocksOn(blockID) = True) Then
                        CurrentFrmPageEdit.ReloadCurrentEditor()
                    End If
                Else
                    Return False
                End If

            Case "OEIntTBIcon_Style"
                ' show styleZone
                Dim selector = GetCSSSelector(blockID, False)
                Dim blk = _GetBlock(blockID)
                If Not (String.IsNullOrEmpty(selector)) AndAlso (blk IsNot Nothing) Then
                    '- add style zone + selector if necessary
                    If (ContainsStyleZone(blk.Name) = False) Then
                        Dim name As String = blk.Name
                        Dim fullName As String = blk.Name
                        ' When a title parameter is present it replaces the block name as both the
                        ' zone's name and its full name.
                        If Not (String.IsNullOrEmpty(title)) Then
                            name = title
                            fullName = title
                        End If
                        '- standard
                        AddStyleZone(blockID, name, fullName, selector)
                    End If
                    '- show zone
                    ShowEditStyleZone(blk.Name)
                    Return True
                Else
                    Return False
                End If

            Case Else
                Return False
        End Select
        ' Reached after a successful cut, copy or off action, or after a confirmed SwitchSubs.
        Return True
    End Function

    ''' <summary>
    ''' Example: with params "id=b12,pos=30:40" and name "pos", the result is "30:40"; a missing
    ''' name returns Nothing. Because params is typed Object, Split is resolved at run time.
    ''' </summary>
    Private Function _GetJSParam(params As Object, paramName As Object) As String
        For Each prm As String In params.Split(","c)
            If (Object.Equals(DBTools.FirstInSplit(prm, "="), paramName)) Then
                Return DBTools.AllExceptFirstInSplit(prm, "=")
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' True when the parameter exists and has a non-empty value, for example "relsize=relsize".
    ''' </summary>
    Private Function _GetJSParamBool(params As Object, paramName As Object) As Boolean
        Return Not (String.IsNullOrEmpty(_GetJSParam(params, paramName)))
    End Function

    ''' <summary>
    ''' The search covers only the current variant of the first integrated page and matches the
    ''' short ID only.
    ''' </summary>
    Private Shared Function _GetBlock(blockID As String) As Parsed.Block
        Return CurrentFrmPageEdit.PageConnection.Page.IntegratedPage(0).CurrentVariant.Blocks.GetBlockByID(blockID)
    End Function

    ''' <summary>
    ''' True si le sous block a été désactivé
    ''' </summary>
    Private Function TurnOffSubblock(blockID As Object) As Boolean
        ' The sub-block is marked as off in Data. For any non-empty ID the method returns True.
        If (String.IsNullOrEmpty(blockID)) Then Return False
        Me.Data.SwitchSubblock(blockID, False)
        Return True
    End Function

    Private Function CreateElementFromSubblock(blockID As String, params As String) As Boolean
        '- get params
        Dim pos As Point = Nothing
        Dim strPos = _GetJSParam(params, "pos")
        If Not (String.IsNullOrEmpty(strPos)) Then
            Dim dPos = strPos.Split(":"c)
            ' The new element is offset 10 px from the source: "30:40" gives Point(40, 50).
            pos = New Point(Integer.Parse(dPos(0)) + 10, Integer.Parse(dPos(1)) + 10)
        End If
        Dim size As Size = Nothing
        If (_GetJSParamBool(params, "relsize")) Then  'le parametre est "relsize"='relsize'... ("r" de la fonction js genToJSParam())
            Dim strSize = _GetJSParam(params, "size")
            If Not (String.IsNullOrEmpty(strSize)) Then
                Dim dSize = strSize.Split(":"c)
                size = New Size(Integer.Parse(dSize(0)), Integer.Parse(dSize(1)))
                ' The height is cleared so that SetElSize fixes only the width: "200:80" gives a
                ' fixed width of 200 px and a free height.
                size.Height = 0
            End If
        End If

        '- create
        If Not (AddElementFromBlock(blockID, pos, size)) Then
            Return False
        End If

        Return True
    End Function

    Private Sub SetElSize(size As Size)
        If (size <> Nothing AndAlso size.Width > 0) Then
            ' A positive height fixes both dimensions; otherwise only the width is fixed and
            ' TypeResize becomes Width.
            If (size.Height > 0) Then
                TypeResize = ElementBase.EnuTypeResize.Both
                _SetCSSMetricProperty(Me.StylesSkin.BaseDiv([DEFAULT]).Height, $"{size.Height.ToString}px")
            Else
                TypeResize = ElementBase.EnuTypeResize.Width
            End If

            _SetCSSMetricProperty(Me.StylesSkin.BaseDiv([DEFAULT]).Width, $"{size.Width.ToString}px")
        End If
    End Sub
    Private Sub _SetCSSMetricProperty(prop As WebElement.StylesManager.CssItems.CssUnit, val_with_unit As String)
        prop.SetCss(val_with_unit)
    End Sub

    Private Function GetCSSSelector(blockID As String, withID As Boolean) As String
        If (String.IsNullOrEmpty(blockID)) Then Return Nothing

        ' With withID True, element "el5" and block "b12" give "#el5 .oe-int-b12". IIf returns
        ' Object, and that value is used as the format string.
        Return String.Format(IIf(withID, "#{0} .{1}{2}", ".{1}{2}"), Me.ID, "oe-int-", blockID)
    End Function

    Private Function AddStyleZone(name As String, fullName As String, descr As String, selector As String) As WebElement.StylesManager.ConfigStylesZone
        Dim zone As New WebElement.StylesManager.ConfigStylesZone(name, fullName, descr)
        zone.Level = WebElement.StylesManager.StylesZone.EnuLevel.Standard
        ' The zone is marked Standard level and is not saved into the model.
        zone.NoSaveInModel = True
        zone.CustomCSSSelector = selector
        ' Using the indexer replaces any existing zone with the same name instead of throwing.
        ConfigStyleZones(name) = zone
        Return zone
    End Function
    Private Function ContainsStyleZone(name As String) As Boolean
        Return ConfigStyleZones.ContainsKey(name)
    End Function
    Private Sub ShowEditStyleZone(name As String)
        If (ContainsStyleZone(name)) Then
            ' The zone is activated first, then the styles panel is shown and switched to its CSS
            ' tab.
            WebElement.StylesManager.StylesUtils.ActivateStylesZone(ConfigStyleZones(name).Name, False)
            CurrentFrmMain.DockPanelStyles.Show()
            CurrentFrmMain.CtlStyles.TabStyles.SelectedTabPage = CurrentFrmMain.CtlStyles.TabCSS
            ' fix sel changed not fired even if prop changed
            CurrentFrmPageEdit.Selected.PropertyName = New System.Random().Next.ToString
        End If
    End Sub

    Protected Friend Overrides Sub Render(writer As HtmlWriter)
        ' Nothing is written unless the integrated page and its parent system both resolve.
        If Not (Me.IntegratedPage IsNot Nothing AndAlso Me.IntegratedPage.ParentSystem IsNot Nothing) Then Return

        '- get mode
        Dim std = (Page.RenderMode <> Page.EnuTypeRenderMode.Export)

        RenderBeginTag(writer, "", "oe-int-element")

        RenderBlocks(writer, std)

        RenderEndTag(writer)
    End Sub

    Protected Sub RenderBlocks(writer As WebElement.Common.HtmlWriter, export As Boolean)
        If (Me.Data.IsEmpty) Then Return

        Dim block = Me.Data.Block
        ' The block's instance counters are reset on every render, before its output is produced.
        block.ResetInstanceCounters(True)
        Dim html = ""
        If Not (export) Then
            ' The map of hidden sub-blocks is passed to the block's HTML generator, and script
            ' tags are removed from the resulting HTML.
            html = block.GetHTMLOutput(Me.Data.SubBlocksOff)
            html = ItgTools.RemoveScriptTags(html)
        Else
            html = PHPRender()
        End If
        If Not (String.IsNullOrEmpty(html)) Then
            writer.WriteHtmlBlock(html, False, False)
        End If
    End Sub


    Protected Function PHPRender() As String
        ' For a block whose full ID is X the output is "<?php oeint_renderBlock('X') ?>".
        Return "" &
                String.Format("<?php oeint_renderBlock('{0}') ?>",
                              Me.BlockFullID)
    End Function

    Friend Function PHPRenderParams() As Dictionary(Of String, Object)
        Dim d As New Dictionary(Of String, Object)

        '- soubblocks_off
        If (Me.Data.SubBlocksOff.Count > 0) Then
            Dim l As New List(Of String)
            For Each kp In Me.Data.SubBlocksOff
                If (kp.Value = True) Then
                    l.Add(kp.Key)
                End If
            Next
            Dim th(Me.Data.SubBlocksOff.Count - 1) As String
            l.CopyTo(th, 0)
            d("subblocks_off") = th
        End If

        Return d
    End Function

    ''' <summary>
    ''' The data handed to the page script contains only the block's full ID.
    ''' </summary>
    Friend Function GetInfoForJS() As Dictionary(Of String, Object)
        Return New Dictionary(Of String, Object) From {
            {"blockFullID", Me.BlockFullID}
        }
    End Function

End Class

<Serializable>
Public Class WEIntegratedBlockData
    ''' <summary>
    ''' Back-reference to the owning element; it is used to reach the page through IsSet and
    ''' IntegratedPage.
    ''' </summary>
    Private _ParentEl As WEIntegratedBlockDBG

    Public Sub New(Optional parent As WEIntegratedBlockDBG = Nothing)
        SetParentElement(parent)
    End Sub

    Public Sub SetParentElement(parent As WEIntegratedBlockDBG)
        _ParentEl = parent
        ' This assignment makes the element's lazy Data getter return this same instance instead
        ' of creating a new one.
        If (parent IsNot Nothing) Then parent.Data = Me
    End Sub

    Public ReadOnly Property IntegratedSystemName As String
        Get
            Return _IntegratedSystemName
        End Get
    End Property
    Private _IntegratedSystemName As String

    Public Property BlockFullID As String
        Get
            Return _BlockFullID
        End Get
        Set(value As String)
            _BlockFullID = value
        End Set
    End Property
    Private _BlockFullID As String

    Public Property SubBlocksOff As Dictionary(Of String, Boolean)
        Get
            If (_SubBlocksOff Is Nothing) Then
                _SubBlocksOff = New Dictionary(Of String, Boolean)
            End If
            Return _SubBlocksOff
        End Get
        Set(value As Dictionary(Of String, Boolean))
            _SubBlocksOff = value
        End Set
    End Property
    Private _SubBlocksOff As Dictionary(Of String, Boolean)

    ''' <summary>
    ''' Default indexer over SubBlocksOff. Reading an empty or unknown ID gives False, and writing
    ''' with an empty ID is ignored.
    ''' </summary>
    Default Public Property BlockOff(shortID As String) As Boolean
        Get
            Dim b As Boolean = False
            If (String.IsNullOrEmpty(shortID)) Then
                Return False
            End If
            If (Not (SubBlocksOff.TryGetValue(shortID, b))) Then
                Return False
            End If
            Return b
        End Get
        Set(value As Boolean)
            If (String.IsNullOrEmpty(shortID)) Then Return
            SubBlocksOff(shortID) = value
        End Set
    End Property

    ''' <summary>
    ''' The data counts as bound only when the parent element is on a page and InitByBlock has set
    ''' the system name.
    ''' </summary>
    Public ReadOnly Property IsSet As Boolean
        Get
            Return _ParentEl IsNot Nothing AndAlso _ParentEl.Page IsNot Nothing AndAlso Not (String.IsNullOrEmpty(_IntegratedSystemName))
        End Get
    End Property
    Public ReadOnly Property IsEmpty As Boolean
        Get
            ' The data also counts as empty when the stored full ID no longer resolves in the
            ' current variant.
            Return Not (Me.IsSet) OrElse (Me.Block Is Nothing)
        End Get
    End Property

    Friend ReadOnly Property IntegratedPage As IntegratedPage
        Get
            If (Not (Me.IsSet)) Then Return Nothing
            Return _ParentEl.Page.IntegratedPageOfSystem(Me.IntegratedSystemName)
        End Get
    End Property

    Public ReadOnly Property PageBlocks As Parsed.ParsedBlocks
        Get
            Dim pg = Me.IntegratedPage
            If (pg Is Nothing) Then Return Nothing
            Return pg.CurrentVariant.Blocks
        End Get
    End Property

    Public ReadOnly Property Block As Parsed.Block
        Get
            Dim blocks = Me.PageBlocks
            If (blocks Is Nothing) Then Return Nothing
            Return blocks.GetBlockByFullID(_BlockFullID)
        End Get
    End Property

    ''' <summary>
    ''' Only the block page's system name and the block's full ID are stored, not the block object,
    ''' so Block resolves the block again on each access.
    ''' </summary>
    Public Sub InitByBlock(block As Parsed.Block)
        If (block Is Nothing) Then Return

        Me._IntegratedSystemName = block.Blocks.PageVariant.Page.ParentSystem.Name
        Me._BlockFullID = block.FullID
    End Sub

    Public Sub SwitchSubblock(shortID As String, enable As Boolean)
        ' Enabling stores False under the ID instead of removing the entry, so the key stays in
        ' SubBlocksOff.
        Me.BlockOff(shortID) = Not (enable)
    End Sub

    ''' <summary>
    ''' Every descendant sub-block that is marked off is switched back on. The result is True only
    ''' if at least one was switched: with two of five sub-blocks off, cnt ends at 2 and the method
    ''' returns True.
    ''' </summary>
    Public Function AllSubblocksOn(shortID As String) As Boolean
        Dim bl As Parsed.Block = Me.PageBlocks.GetBlockByID(shortID)
        If (bl IsNot Nothing) Then
            Dim cnt As Integer = 0
            For Each subBl As Parsed.Block In bl.GetAllSubblocks(Nothing)
                If (Me.BlockOff(subBl.ID)) Then
                    Me.SwitchSubblock(subBl.ID, True)
                    cnt += 1
                End If
            Next
            Return cnt > 0
        End If
        Return False
    End Function

End Class
End Namespace
