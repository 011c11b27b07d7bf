' Lets the user browse, open, edit and delete an element's external code blocks, which are held in
' GData.ExternalCodes and grouped by script type in toolbar menus. A single embedded code editor
' shows one block at a time. _CurrentScriptBlock is the shared state that nearly every handler
' checks, and opening another block first writes the editor text back into the previous block
' through ApplyChange. Toolbar menus insert generated JavaScript or PHP snippets at the editor
' through CmdWriteCode. Changes and save requests reach the host through the IsChanged and
' UserSave events. LoadData must run before the Load event, or no editor is created.
Imports ElementGeneric
Imports zenleTro
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Common.Attributes

''' <summary>
''' At most one block is open in _CodeEditBase at a time, and the editor stays hidden until a block
''' is opened.
''' </summary>
Public Class CtlExternalCode
    Inherits UserControl

#Region "Start-up"

    ''' <summary>
    ''' Create the code editor
    ''' </summary>
    Private Sub CtlScripts_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' _GData is the only condition checked, so the editor exists only if LoadData already ran
        ' when Load fires.
        If _GData IsNot Nothing Then
            _CodeEditBase = New CtlCodeEditBase
            _CodeEditBase.Dock = DockStyle.Fill
            Me.Controls.Add(_CodeEditBase)
            _CodeEditBase.BringToFront()
            ' CreateEditor runs while the editor is still visible; the editor is hidden right
            ' after and becomes visible again in OpenCode.
            _CodeEditBase.CreateEditor()
            _CodeEditBase.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Resets the control for a new data set: it hides the editor and the block toolbar, then
    ''' rebuilds the code, position and height menus from the data. Pending editor text is not
    ''' applied here, so a caller that wants it kept must call ApplyChange first.
    ''' </summary>
    Friend Sub LoadData(data As GData)
        _GData = data
        If _CodeEditBase IsNot Nothing Then _CodeEditBase.Visible = False
        ' This runs while _CurrentScriptBlock still holds the previous block, so UpdateMenuLists
        ' (reached through ActivateDesign) rebuilds the insert lists from the new _GData.
        DesactivateToolBarCode()
        LoadScriptBlock()
        LoadBtnPosition()
        LoadBtnHeight()
        ' Cleared last, so every handler guarded by _CurrentScriptBlock does nothing until a block
        ' is opened again.
        _CurrentScriptBlock = Nothing
    End Sub

#End Region

#Region "Data Handling"

    ''' <summary>
    ''' Apply code to the structure
    ''' </summary>
    Friend Sub ApplyChange()
        ' Does nothing when no block is open. The editor's own ApplyChange runs first so that
        ' SourceCode holds the latest text before it is stored in the block's Code. IsChanged is
        ' then reset. OpenCode calls this before switching blocks.
        If _CurrentScriptBlock IsNot Nothing Then
            _CodeEditBase.ApplyChange()
            _CurrentScriptBlock.Code.SetValue(_CodeEditBase.SourceCode, Nothing)
            _CodeEditBase.IsChanged = False
        End If
    End Sub

    ''' <summary>
    ''' The block currently loaded in the editor, or Nothing when none is open.
    ''' </summary>
    Private _CurrentScriptBlock As GScriptBlock
    Private _GData As GData

#End Region

#Region "Script Block"

    ''' <summary>
    ''' Each pair from GetHeightNames gives the enum in Key and the display text in Value. The enum
    ''' goes into the button's Tag, so BtnHeight_Click and UpdateBtnHeight can read it back.
    ''' </summary>
    Private Sub LoadBtnHeight()
        BtnHeight.DropDownItems.Clear()
        For Each item In GScriptBlock.GetHeightNames
            BtnHeight.DropDownItems.Add(NewHeightButton(item.Value, item.Key))
        Next
    End Sub

    ''' <summary>
    ''' The enum is boxed in Tag; UpdateBtnHeight matches it with Equals against the block's
    ''' StartUpHeight.
    ''' </summary>
    Private Function NewHeightButton(weightName As String, value As EnuScriptWeight) As ToolStripButton
        Dim btn = New ToolStripButton With {.Text = weightName, .Tag = value}
        AddHandler btn.Click, AddressOf BtnHeight_Click
        Return btn
    End Function

    ''' <summary>
    ''' Built the same way as the height menu, with Key as the EnuScriptPosition stored in Tag and
    ''' Value as the caption.
    ''' </summary>
    Private Sub LoadBtnPosition()
        BtnPosition.DropDownItems.Clear()
        For Each item In GScriptBlock.GetPositionNames
            BtnPosition.DropDownItems.Add(NewPositionButton(item.Value, item.Key))
        Next
    End Sub

    Private Function NewPositionButton(positionName As String, value As EnuScriptPosition) As ToolStripButton
        Dim btn = New ToolStripButton With {.Text = positionName, .Tag = value}
        AddHandler btn.Click, AddressOf BtnPosition_Click
        Return btn
    End Function

    ''' <summary>
    ''' Besides storing the new position, this rebuilds the code menus because GetScriptBlockName,
    ''' which gives each menu caption, changes form depending on whether Position is set.
    ''' </summary>
    Private Sub BtnPosition_Click(sender As Object, e As EventArgs)
        If _CurrentScriptBlock IsNot Nothing Then
            ' Tag is typed Object, so the boxed enum is converted on assignment to the Position
            ' property.
            _CurrentScriptBlock.Position = DirectCast(sender, ToolStripButton).Tag
            UpdateBtnPosition()
            LabelName.Text = GetScriptBlockName(_CurrentScriptBlock)
            LoadScriptBlock()
            RaiseEvent IsChanged(Me)
        End If
    End Sub

    ''' <summary>
    ''' Height does not appear in block names, so the code menus are not rebuilt here, unlike a
    ''' position change.
    ''' </summary>
    Private Sub BtnHeight_Click(sender As Object, e As EventArgs)
        If _CurrentScriptBlock IsNot Nothing Then
            _CurrentScriptBlock.StartUpHeight = DirectCast(sender, ToolStripButton).Tag
            UpdateBtnHeight()
            RaiseEvent IsChanged(Me)
        End If
    End Sub

    ''' <summary>
    ''' With a position set, the matching item is checked and its text becomes the button caption;
    ''' every other item is unchecked. A set nullable Position boxes to its plain enum value, so
    ''' Equals against the boxed Tag compares the enum values.
    ''' </summary>
    Private Sub UpdateBtnPosition()
        If _CurrentScriptBlock IsNot Nothing AndAlso _CurrentScriptBlock.Position.HasValue Then
            For Each tsItem As ToolStripButton In BtnPosition.DropDownItems
                If tsItem.Tag.Equals(_CurrentScriptBlock.Position) Then
                    BtnPosition.Text = tsItem.Text
                    tsItem.Checked = True
                Else
                    tsItem.Checked = False
                End If
            Next
        Else
            ' With no position, only the caption changes; the items keep whatever check marks they
            ' had.
            BtnPosition.Text = My.Resources.Other.mnuWECodeInitModeAll
        End If
    End Sub

    ''' <summary>
    ''' Reads _CurrentScriptBlock without a guard; its callers BtnHeight_Click and ActiveToolBarCode
    ''' only reach it once a block is set.
    ''' </summary>
    Private Sub UpdateBtnHeight()
        For Each tsItem As ToolStripButton In BtnHeight.DropDownItems
            If tsItem.Tag.Equals(_CurrentScriptBlock.StartUpHeight) Then
                tsItem.Checked = True
            Else
                tsItem.Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the five type menus from _GData.ExternalCodes, and each block is placed in the menu
    ''' of its Type. Empty menus are hidden, and allCount counts them. For example, one JavaScript
    ''' and one CSS block leave JS and CSS visible, give allCount = 3, and keep the separator shown.
    ''' </summary>
    Private Sub LoadScriptBlock()
        MenuItemJS.DropDownItems.Clear()
        MenuItemPHP.DropDownItems.Clear()
        MenuItemCSS.DropDownItems.Clear()
        MenuItemHTML.DropDownItems.Clear()
        MenuItemOther.DropDownItems.Clear()

        Dim allCount As Integer = 0
        ' Requires _GData to be set; LoadData assigns it before calling this.
        For Each scriptBlock In _GData.ExternalCodes
            Select Case scriptBlock.Type
                Case EnuScriptType.JavaScript : MenuItemJS.DropDownItems.Add(NewCodeButton(scriptBlock))
                Case EnuScriptType.PHP : MenuItemPHP.DropDownItems.Add(NewCodeButton(scriptBlock))
                Case EnuScriptType.CSS : MenuItemCSS.DropDownItems.Add(NewCodeButton(scriptBlock))
                Case EnuScriptType.HTML : MenuItemHTML.DropDownItems.Add(NewCodeButton(scriptBlock))
                Case EnuScriptType.Other : MenuItemOther.DropDownItems.Add(NewCodeButton(scriptBlock))
            End Select
        Next
        If MenuItemJS.DropDownItems.Count = 0 Then
            MenuItemJS.Visible = False
            allCount += 1
        Else
            MenuItemJS.Visible = True
        End If
        If MenuItemPHP.DropDownItems.Count = 0 Then
            MenuItemPHP.Visible = False
            allCount += 1
        Else
            MenuItemPHP.Visible = True
        End If
        If MenuItemCSS.DropDownItems.Count = 0 Then
            MenuItemCSS.Visible = False
            allCount += 1
        Else
            MenuItemCSS.Visible = True
        End If
        If MenuItemHTML.DropDownItems.Count = 0 Then
            MenuItemHTML.Visible = False
            allCount += 1
        Else
            MenuItemHTML.Visible = True
        End If
        If MenuItemOther.DropDownItems.Count = 0 Then
            MenuItemOther.Visible = False
            allCount += 1
        Else
            MenuItemOther.Visible = True
        End If
        ' 5 means every one of the five type menus above is empty, so the separator before them is
        ' hidden.
        If allCount = 5 Then
            ScriptSeperator.Visible = False
        Else
            ScriptSeperator.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Must run after _CurrentScriptBlock is set, because UpdateBtnHeight and ActivateDesign read
    ''' that field rather than the argument.
    ''' </summary>
    Private Sub ActiveToolBarCode(scriptBlock As GScriptBlock)
        Separator1.Visible = True
        LabelName.Text = GetScriptBlockName(scriptBlock)
        LabelName.Visible = True
        Separator2.Visible = True
        BtnPosition.Visible = True
        BtnProperties.Visible = True
        Separator3.Visible = True
        BtnDelete.Visible = True
        UpdateBtnPosition()
        UpdateBtnHeight()
        ActivateDesign(True)
        ' The special-snippet group is shown only for JavaScript; the main-loop button is shown
        ' for JavaScript and PHP alike.
        Dim isJs = scriptBlock.Type = EnuScriptType.JavaScript
        Dim isPhp = scriptBlock.Type = EnuScriptType.PHP
        BtnGroupSpecial.Visible = isJs
        BtnAddMainLoop.Visible = isJs Or isPhp
    End Sub

    ''' <summary>
    ''' Hides every block-specific control. ActivateDesign(False) also hides the design button and
    ''' Separator3.
    ''' </summary>
    Private Sub DesactivateToolBarCode()
        Separator1.Visible = False
        LabelName.Text = ""
        LabelName.Visible = False
        Separator2.Visible = False
        BtnPosition.Visible = False
        BtnProperties.Visible = False
        Separator3.Visible = False
        BtnDelete.Visible = False
        ActivateDesign(False)
    End Sub

    ''' <summary>
    ''' When nothing is open, active is forced to False. For an open block, the Select decides what
    ''' can be inserted. JavaScript enables every insert menu, and PHP enables only the main loop
    ''' and user properties. Any other type turns design off. For example, a CSS block ends with
    ''' Separator3 and BtnDesign hidden, even though ActiveToolBarCode showed Separator3 just
    ''' before.
    ''' </summary>
    Private Sub ActivateDesign(active As Boolean)
        If _CurrentScriptBlock Is Nothing Then active = False
        If active Then
            Dim prop As Boolean = False
            Dim rsText As Boolean = False
            Dim editor As Boolean = False
            Select Case _CurrentScriptBlock.Type
                Case EnuScriptType.JavaScript
                    prop = True
                    rsText = True
                    editor = True
                Case EnuScriptType.PHP
                    prop = True
                Case Else : active = False
            End Select
            BtnAddMainLoop.Enabled = prop
            BtnAddEditor.Enabled = editor
            BtnAddStylesZone.Enabled = editor
            BtnUsersProperties.Enabled = prop
            BtnAddResXText.Enabled = rsText
            BtnAddResXImages.Enabled = rsText
        End If
        Separator3.Visible = active
        BtnDesign.Visible = active
        UpdateMenuLists()
    End Sub

    ''' <summary>
    ''' The order of steps matters. ApplyChange runs while _CurrentScriptBlock still points at the
    ''' previous block, so that block's text is saved before the editor is loaded with the new one.
    ''' If _CurrentScriptBlock were set first, the old editor text would be written into the new
    ''' block.
    ''' </summary>
    Private Sub OpenCode(scriptBlock As GScriptBlock)
        If _CodeEditBase.Visible = False Then _CodeEditBase.Visible = True
        ApplyChange()
        _CodeEditBase.ScriptType = scriptBlock.Type
        ' Code and Collapse are loaded together, so the editor restores the block's folded regions
        ' along with its text.
        _CodeEditBase.UpdateSourceCode(scriptBlock.Code.GetValue(Nothing), scriptBlock.Collapse.GetValue(Nothing))
        _CurrentScriptBlock = scriptBlock
        ActiveToolBarCode(scriptBlock)
        UpdateActiveInEditor()
    End Sub

    ''' <summary>
    ''' A block without a position is shown as Name plus Extension. A block with a position is shown
    ''' with its type instead; for example, Name "Init" with Type JavaScript gives "Init
    ''' (JavaScript)".
    ''' </summary>
    Private Function GetScriptBlockName(scriptBlock As GScriptBlock) As String
        If scriptBlock.Position Is Nothing = True Then
            GetScriptBlockName = scriptBlock.Name & scriptBlock.Extension
        Else
            GetScriptBlockName = scriptBlock.Name & " (" & scriptBlock.Type.ToString & ")"
        End If
    End Function

    ''' <summary>
    ''' The block itself goes into Tag, so BtnCode_Click can open it without a lookup.
    ''' </summary>
    Private Function NewCodeButton(scriptBlock As GScriptBlock) As ToolStripMenuItem
        Dim newBtn As New ToolStripMenuItem
        newBtn.Text = GetScriptBlockName(scriptBlock)
        newBtn.Tag = scriptBlock
        AddHandler newBtn.Click, AddressOf BtnCode_Click
        Return newBtn
    End Function

#End Region

#Region "Button Action"

    Private Sub BtnCode_Click(sender As Object, e As EventArgs)
        Dim scriptBlock As GScriptBlock = DirectCast(sender, ToolStripMenuItem).Tag
        OpenCode(scriptBlock)
    End Sub

    ''' <summary>
    ''' After OK, IsChanged is raised and the menus are rebuilt from _GData.ExternalCodes; the
    ''' dialog's NewScriptBlock is then seeded with starter code and opened. JavaScript and PHP
    ''' blocks get the main-loop template, and other types start empty.
    ''' </summary>
    Private Sub BtnAddNew_Click(sender As Object, e As EventArgs) Handles BtnAddNew.Click
        Dim frmNewScript As New FrmNewExternalCode(_GData)
        Dim result = frmNewScript.ShowDialog()
        If result = DialogResult.OK Then
            RaiseEvent IsChanged(Me)
            LoadScriptBlock()
            Dim code = ""
            Select Case frmNewScript.NewScriptBlock.Type
                Case EnuScriptType.JavaScript : code = GenerateCodeMainLoop_JS()
                Case EnuScriptType.PHP : code = GenerateCodeMainLoop_PHP()
            End Select
            ' The generators write the two-character sequences \n and \t, which are turned here
            ' into real CRLF line breaks and tabs before the text is stored.
            code = code.Replace("\n", vbCrLf).Replace("\t", vbTab)
            ' Stored before OpenCode, because OpenCode loads the editor from the block's Code
            ' value.
            frmNewScript.NewScriptBlock.Code.SetValue(code, Nothing)
            OpenCode(frmNewScript.NewScriptBlock)
        End If
    End Sub

    ''' <summary>
    ''' Flags the open block as changed and passes the event up to the host; the text itself is only
    ''' stored later, by ApplyChange.
    ''' </summary>
    Private Sub _CodeEditBase_EdIsChanged(sender As Object) Handles _CodeEditBase.EdIsChanged
        _CurrentScriptBlock.IsChanged = True
        RaiseEvent IsChanged(Me)
    End Sub

    ''' <summary>
    ''' The collapse state is written to the block at once, unlike the code text, which waits for
    ''' ApplyChange.
    ''' </summary>
    Private Sub _CodeEditBase_EdMemoCollapseChanged(sender As CtlCodeEditBase, value As String) Handles _CodeEditBase.EdMemoCollapseChanged
        If _CurrentScriptBlock IsNot Nothing Then
            _CurrentScriptBlock.Collapse.SetValue(value, Nothing)
        End If
    End Sub

    Private Sub _CodeEditBase_EdUserSave(sender As Object) Handles _CodeEditBase.EdUserSave
        RaiseEvent UserSave(Me)
    End Sub

    ''' <summary>
    ''' Hides the editor and the block toolbar. ActivateDesign(False) then also hides the design
    ''' controls and refreshes the insert lists.
    ''' </summary>
    Private Sub CloseCode()
        _CodeEditBase.Visible = False
        LabelName.Visible = False
        BtnPosition.Visible = False
        BtnDelete.Visible = False
        Separator1.Visible = False
        Separator2.Visible = False
        Separator3.Visible = False
        Separator3.Visible = False
        BtnDesign.Visible = False
        ActivateDesign(False)
    End Sub

    ''' <summary>
    ''' After a Yes answer, the open block is removed from ExternalCodes, the editor is hidden and
    ''' the type menus are rebuilt, so the deleted block drops out of them. Its pending editor text
    ''' is not applied.
    ''' </summary>
    Private Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click
        If _CurrentScriptBlock IsNot Nothing Then
            If MsgBox(My.Resources.MsgBox.deleteCode, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                _GData.ExternalCodes.Remove(_CurrentScriptBlock)
                CloseCode()
                LoadScriptBlock()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the property, style zone and resource insert lists from _GData, but only while a
    ''' block is open.
    ''' </summary>
    Private Sub UpdateMenuLists()
        If _CurrentScriptBlock IsNot Nothing Then
            LoadProperty()
            LoadStylesZone()
            LoadResXText()
            LoadResXImages()
            LoadResXFiles()
        End If
    End Sub

    ''' <summary>
    ''' Refreshing on visibility changes keeps the insert lists current with data that was edited
    ''' elsewhere while this control was hidden.
    ''' </summary>
    Private Sub CtlElementCode_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        UpdateMenuLists()
    End Sub

    ''' <summary>
    ''' Adds a disabled placeholder item, so an empty list still opens and shows that nothing is
    ''' available.
    ''' </summary>
    Private Sub AddBtnNone(button As ToolStripMenuItem)
        Dim btn As New ToolStripMenuItem
        btn.Text = My.Resources.Resources.ctlElementCodeBtnNone
        btn.Enabled = False
        button.DropDownItems.Add(btn)
    End Sub

#End Region

#Region "Design : Add Code Block"

    ''' <summary>
    ''' Initialize the list of all zones available designed with StylesZone()
    ''' </summary>
    Private Sub LoadStylesZone()
        ' Only JavaScript blocks get zone entries. For other types, the menu is left cleared with
        ' no placeholder. BtnZone_Click reads the item's Text, not its Tag, as the zone name.
        BtnAddStylesZone.DropDownItems.Clear()
        If _CurrentScriptBlock.Type = EnuScriptType.JavaScript Then
            If _GData.StylesZones.Count > 0 Then
                For Each objStyleZone In _GData.StylesZones
                    Dim tmBtn As New ToolStripMenuItem
                    tmBtn.Text = objStyleZone.Name
                    tmBtn.Tag = objStyleZone
                    BtnAddStylesZone.DropDownItems.Add(tmBtn)
                    AddHandler tmBtn.Click, AddressOf BtnZone_Click
                Next
            Else
                AddBtnNone(BtnAddStylesZone)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Initialize the list of all properties available in this element
    ''' </summary>
    Private Sub LoadProperty()
        ' Each listed item is captioned "Name (FormatName)" and carries its GProperty in Tag for
        ' BtnProp_Click.
        Dim neededGType As ExportVar.EnuVarType
        Dim addedProp As Integer
        If _CurrentScriptBlock Is Nothing Then Exit Sub
        BtnUsersProperties.DropDownItems.Clear()
        ' Types other than JavaScript and PHP leave the list cleared, without the none
        ' placeholder.
        If _CurrentScriptBlock.Type <> EnuScriptType.JavaScript And _CurrentScriptBlock.Type <> EnuScriptType.PHP Then Exit Sub
        Dim giveModeEditor As Boolean = (_CurrentScriptBlock.Type = EnuScriptType.JavaScript)
        ' JavaScript blocks list properties exported as Js, and PHP blocks list those
        ' exported as Php. Properties exported as All appear for either.
        neededGType = If(giveModeEditor, ExportVar.EnuVarType.Js, ExportVar.EnuVarType.Php)
        addedProp = 0
        For Each propGen As GProperty In _GData.GenericProperties
            ' For example, with properties exported as All, Js and Php, a JavaScript block lists
            ' the first two and a PHP block lists the first and third.
            If propGen.ExportValue = ExportVar.EnuVarType.All OrElse propGen.ExportValue = neededGType Then
                addedProp += 1
                Dim itmProp As New ToolStripMenuItem
                itmProp.Text = propGen.Name & " (" & propGen.Format.Name & ")"
                itmProp.Tag = propGen
                BtnUsersProperties.DropDownItems.Add(itmProp)
                AddHandler itmProp.Click, AddressOf BtnProp_Click
                BtnUsersProperties.DropDownItems.Add(itmProp)
            End If
        Next
        ' addedProp counts the matches, and the placeholder is added only when none matched.
        If addedProp <= 0 Then AddBtnNone(BtnUsersProperties)
    End Sub

    ''' <summary>
    ''' Initialize the list of all ResXText
    ''' </summary>
    Private Sub LoadResXText()
        ' The resource key serves as both the caption and the Tag; the click handlers read Tag
        ' back as the name to insert.
        BtnAddResXText.DropDownItems.Clear()
        If _GData.ResXListTextUser.Count > 0 Then
            For Each objText In _GData.ResXListTextUser
                Dim tmBtn As New ToolStripMenuItem
                tmBtn.Text = objText.Key
                tmBtn.Tag = objText.Key
                BtnAddResXText.DropDownItems.Add(tmBtn)
                AddHandler tmBtn.Click, AddressOf BtnResXText_Click
            Next
        Else
            AddBtnNone(BtnAddResXText)
        End If
    End Sub

    ''' <summary>
    ''' Initialize the list of all ResX images
    ''' </summary>
    Private Sub LoadResXImages()
        ' Built like the text list, but from the image resources, with BtnResXImg_Click as the
        ' click handler.
        BtnAddResXImages.DropDownItems.Clear()
        If _GData.ResXListFileImage.Count > 0 Then
            For Each objImage In _GData.ResXListFileImage
                Dim tmBtn As New ToolStripMenuItem
                tmBtn.Text = objImage.Key
                tmBtn.Tag = objImage.Key
                BtnAddResXImages.DropDownItems.Add(tmBtn)
                AddHandler tmBtn.Click, AddressOf BtnResXImg_Click
            Next
        Else
            AddBtnNone(BtnAddResXImages)
        End If
    End Sub

    ''' <summary>
    ''' Initialize the list of all ResX files
    ''' </summary>
    Private Sub LoadResXFiles()
        ' Built like the text list, but from the other file resources, with BtnResXFile_Click as
        ' the click handler.
        BtnAddResXFiles.DropDownItems.Clear()
        If _GData.ResXListFileOther.Count > 0 Then
            For Each objFiles In _GData.ResXListFileOther
                Dim tmBtn As New ToolStripMenuItem
                tmBtn.Text = objFiles.Key
                tmBtn.Tag = objFiles.Key
                BtnAddResXFiles.DropDownItems.Add(tmBtn)
                AddHandler tmBtn.Click, AddressOf BtnResXFile_Click
            Next
        Else
            AddBtnNone(BtnAddResXFiles)
        End If
    End Sub

#End Region

#Region "Code Generator"

    ''' <summary>
    ''' Builds the JavaScript starter. A document-ready call runs Init on an object named after
    ''' UniqueName. Init walks the object named by ScriptVarName, whose keys are element IDs and
    ''' whose values are property sets, and calls InitElement for each element. Line breaks and tabs
    ''' are emitted as the literal \n and \t sequences.
    ''' </summary>
    Private Function GenerateCodeMainLoop_JS() As String
        Dim elementUniqueName As String = _GData.Info.UniqueName
        Dim elementVarName As String = _GData.Info.ScriptVarName
        Dim code As String
        code = ""
        ' {0} is the \n sequence and {1} the unique name; the doubled braces come out as single
        ' ones. For example, the name "MyEl" gives "$(function(){ MyEl.Init(); });" followed by
        ' two \n.
        code = code & String.Format("$(function(){{ {1}.Init(); }});{0}{0}var {1} = {{{0}{0}", "\n", elementUniqueName)
        code = code & String.Format("\tInit: function() {{{0}\t\tif (typeof({1}) === undefined) return;{0}\t\tvar allElements = {1};{0}{0}", "\n", elementVarName)
        code = code & "\t\tfor(var ID in allElements) {\n"
        code = code & "\t\t\tvar $el = $('#'+ID); // " & My.Resources.Other.DOMElementFound & "\n"
        code = code & "\t\t\tvar properties = allElements[ID]; // " & My.Resources.Other.ElementPropsValues & "\n"
        code = code & "\t\t\tthis.InitElement(ID, $el, properties);\n"
        code = code & "\t\t}\n"
        code = code & "\t},\n"
        code = code & "\n"
        code = code & "\tInitElement: function(ID, $el, properties) {\n"
        code = code & "\t\t" & "\n"
        ' The comment texts come from localized resources. The lines that follow are emitted
        ' already commented out, as examples only.
        code = code & "\t\t// " & My.Resources.Other.ModeEditorStuff & "\n"
        code = code & "\t\t" & "\n"
        code = code & "\t\t// " & My.Resources.Other.ModeRenderStuff & "\n"
        code = code & "\t\t// var elWd = parseInt($el.width()); // " & My.Resources.Other.StartUpModeWidth & "\n"
        code = code & "\t\t// var bgIm = $el.find('.OESZ_Zone1').css('background-image'); // " & My.Resources.Other.StartUpModeImgZone1 & "\n"
        code = code & "\t\t" & "\n"
        code = code & "\t}\n"
        code = code & "\n"
        code = code & "};\n"
        code = code & "\n"
        Return code
    End Function

    ''' <summary>
    ''' Builds the PHP starter. It upper-cases $_SERVER keys when only lowercase ones exist,
    ''' includes the page's variable file if the element global is not set, and then JSON-decodes
    ''' that global into objects. Finally it loops over each element ID with its properties.
    ''' </summary>
    Private Function GenerateCodeMainLoop_PHP() As String
        Dim elementUniqueName = _GData.Info.UniqueName
        Dim elementVarName = _GData.Info.ScriptVarName
        Dim code As String = ""
        code = code & "" & "// DON'T FORGET TO SET PAGE EXTENSION TO PHP! (see menu Page=>Extention in zenleTro)" & "\n"
        code = code & "" & "\n"
        code = code & "" & "// Fix lowercase keys in $_SERVER array - needed mostly for OE local webserver:" & "\n"
        code = code & "" & "if (!isset($_SERVER['PHP_SELF']) && isset($_SERVER['php_self'])) { foreach($_SERVER as $key=>$value) { $_SERVER[strtoupper($key)] = $value; } }" & "\n"
        code = code & "" & "\n"
        code = code & "" & "// ATTENTION: the following line DOES NOT work if script is saved in an external file; use one of inside-the-page types (e.g. StartDocument)!" & "\n"
        code = code & "" & "if (!isset($GLOBALS['" & elementVarName & "'])) { include preg_replace('/(\\.[a-z-]+)?\\.php$/', '(var).php', __FILE__); } // if not done yet, include page(var).php - properties' values are stored there" & "\n"
        code = code & "" & "\n"
        ' An empty global yields null, so the loop that follows is skipped.
        code = code & String.Format("$allElements = (empty($GLOBALS['{0}'])) ? null : $GLOBALS['{0}'];{1}", elementVarName, "\n")
        code = code & "" & "if ($allElements && ($allElements = json_decode($allElements, false))) {" & "\n"
        code = code & "" & "\tforeach($allElements as $ID=>$properties) {" & "\n"
        code = code & "" & "    " & "\n"
        code = code & "" & "\t\t// " & My.Resources.Other.ModeEditorStuff & "\n"
        code = code & "" & "    " & "\n"
        code = code & "" & "\t\t// " & My.Resources.Other.ModeRenderStuff & "\n"
        code = code & "" & "\t\t// $prop1_value = $properties->Property1; // " & My.Resources.Other.StartUpModeProp & "\n"
        code = code & "" & "\t\t" & "\n"
        code = code & "" & "\t}" & "\n"
        code = code & "" & "" & "\n"
        code = code & "" & "}" & "\n"
        code = code & "" & "" & "\n"
        Return code
    End Function

    ''' <summary>
    ''' Produces a jQuery selection of the first zone element inside $el. For example, "Zone1" gives
    ''' "$el.find('.OESZ_Zone1').first()".
    ''' </summary>
    Private Function GenerateCodeStyleZone_JS(zoneName As String) As String
        Dim code As String
        code = ""
        code = code & String.Format("$el.find('.OESZ_{0}').first()", zoneName)
        Return code
    End Function

    ''' <summary>
    ''' A format-specific snippet is chosen by the lowercased prefix of the property's format name.
    ''' List-of-object formats get a loop over each line and field, localizable strings and links
    ''' get helper calls, and element-of-page formats get a guarded read of the first List entry.
    ''' For example, a format starting with "link" and the name "Url" give
    ''' "WEEdSiteCommon.LinkGetPath(properties.Url)".
    ''' </summary>
    Private Function GenerateCodeProperty_JS(propName As String, Optional prop As GProperty = Nothing) As String
        Dim code As String
        code = ""

        If prop IsNot Nothing Then
            Dim format As String = prop.Format.Name.ToLower
            If format.StartsWith("listofobject") Then
                code = code & String.Format("var {0}_numLines = properties.{0}.length;\n\t\tfor (var lineInd in properties.{0}) {{ var currObj = properties.{0}[lineInd]; for (var lField in currObj) {{ var value = currObj[lField]; }} }}", propName)
            ElseIf format.StartsWith("localizablestring") Then
                code = code & "WEEdSiteCommon.GetLocalizableString(properties." & propName & ")"
            ElseIf format.StartsWith("link") Then
                code = code & "WEEdSiteCommon.LinkGetPath(properties." & propName & ")"
            ElseIf format.StartsWith("elementofpage") Then
                code = "if(properties." & propName & "!==null){if (properties." & propName & ".List.length !==0){var value=properties." & propName & ".List[0];}}"
            End If
            ' When no prefix matched, or prop is Nothing, code is still empty and the plain
            ' "properties.Name" access below is returned.
            If code <> "" Then Return code
        End If

        code = code & "properties." & propName
        GenerateCodeProperty_JS = code
    End Function

    ''' <summary>
    ''' Guards the read with isset. For example, "Title" gives "(isset($properties-&gt;Title) ?
    ''' $properties-&gt;Title : null)".
    ''' </summary>
    Private Function GenerateCodeProperty_PHP(propName As String) As String
        Dim code As String
        code = ""
        code = code & String.Format("(isset($properties->{0}) ? $properties->{0} : null)", propName)
        Return code
    End Function

    ''' <summary>
    ''' Produces a block that runs only when the page's render mode is 'Editor'.
    ''' </summary>
    Private Function GenerateCodeModeEditor_JS() As String
        Dim code As String
        code = ""
        code = code & "  if (WEInfoPage.RenderMode == 'Editor') {\n"
        code = code & "    // " & My.Resources.Other.ModeEditorStuff & "\n"
        code = code & "  }\n"
        Return code
    End Function

    ''' <summary>
    ''' The shared variable name comes from replacing "OEConf" inside ScriptVarName. For example,
    ''' "OEConfAbc" becomes "OEConfSharedAbc", and a name without that substring is unchanged. The
    ''' text entry is wrapped in the localizable-string helper.
    ''' </summary>
    Private Function GenerateCodeResText_JS(propName As String) As String
        Dim elementUniqueName = _GData.Info.UniqueName
        Dim elementVarName = _GData.Info.ScriptVarName.Replace("OEConf", "OEConfShared")
        Dim code As String
        code = ""
        code = code & "WEEdSiteCommon.GetLocalizableString(" & elementVarName & ".Text." & propName & ")"
        Return code
    End Function

    ''' <summary>
    ''' Uses the same shared name as the text snippet, but reads the Images entry through the
    ''' link-path helper.
    ''' </summary>
    Private Function GenerateCodeResImage_JS(propName As String) As String
        Dim elementUniqueName = _GData.Info.UniqueName
        Dim elementVarName = _GData.Info.ScriptVarName.Replace("OEConf", "OEConfShared")
        Dim code As String
        code = ""
        code = code & "WEEdSiteCommon.LinkGetPath(" & elementVarName & ".Images." & propName & ")"
        Return code
    End Function

    ''' <summary>
    ''' Uses the same shared name, but reads the Files entry through the link-path helper.
    ''' </summary>
    Private Function GenerateCodeResFile_JS(propName As String) As String
        Dim elementUniqueName = _GData.Info.UniqueName
        Dim elementVarName = _GData.Info.ScriptVarName.Replace("OEConf", "OEConfShared")
        Dim code As String
        code = ""
        code = code & "WEEdSiteCommon.LinkGetPath(" & elementVarName & ".Files." & propName & ")"
        Return code
    End Function

    ''' <summary>
    ''' Builds an isset ternary around the Text entry of the shared global, which is addressed by
    ''' the same derived name.
    ''' </summary>
    Private Function GenerateCodeResText_PHP(propName As String) As String
        Dim elementUniqueName = _GData.Info.UniqueName
        Dim elementVarName = _GData.Info.ScriptVarName.Replace("OEConf", "OEConfShared")
        Dim code As String
        Dim tmpVar As String
        code = ""
        tmpVar = "$_GLOBALS['" & elementVarName & "']->Text->" & propName
        code = code & String.Format("(isset(${0}) ? {0} : null)", tmpVar)
        Return code
    End Function

    ''' <summary>
    ''' Same pattern as the PHP text snippet, applied to the Images entry.
    ''' </summary>
    Private Function GenerateCodeResImage_PHP(propName As String) As String
        Dim elementUniqueName = _GData.Info.UniqueName
        Dim elementVarName = _GData.Info.ScriptVarName.Replace("OEConf", "OEConfShared")
        Dim code As String
        Dim tmpVar As String
        code = ""
        tmpVar = "$_GLOBALS['" & elementVarName & "']->Images->" & propName
        code = code & String.Format("(isset(${0}) ? {0} : null)", tmpVar)
        Return code
    End Function

    ''' <summary>
    ''' A fixed snippet that adds a CSS rule scoped to the element's ID.
    ''' </summary>
    Private Function GenerateCodeSpecial_AddCSS() As String
        Dim code As String
        code = ""
        code = code & "OE.GETools.addCSSToHead(""#"" + ID + "" .some-class { display: none; }""); // you can use any CSS code, not necessarily with ID " & "\n"
        Return code
    End Function

    ''' <summary>
    ''' A fixed snippet that adds a custom class to the element, with its removal call included
    ''' commented out.
    ''' </summary>
    Private Function GenerateCodeSpecial_CustomClass() As String
        Dim code As String
        code = ""
        code = code & "OE.GETools.addCustomClassToElement(ID, ""my-class""); // to add (memorize) a custom class to this element in OE Editor mode " & "\n"
        code = code & "// OE.GETools.removeCustomClassFromElement(ID, ""my-class""); // to remove a custom class " & "\n"
        Return code
    End Function

#End Region

#Region "Code Generator : Button Click"

    ''' <summary>
    ''' Inserts the main-loop template that fits the open block's type; any other type exits without
    ''' writing.
    ''' </summary>
    Private Sub BtnAddMainLoop_Click(sender As Object, e As EventArgs) Handles BtnAddMainLoop.Click
        If _CurrentScriptBlock IsNot Nothing Then
            Dim code As String
            code = ""
            Select Case _CurrentScriptBlock.Type
                Case EnuScriptType.JavaScript : code = GenerateCodeMainLoop_JS()
                Case EnuScriptType.PHP : code = GenerateCodeMainLoop_PHP()
                Case Else : Exit Sub
            End Select
            If String.IsNullOrEmpty(code) = False Then _CodeEditBase.CmdWriteCode(code)
        End If
    End Sub

    ''' <summary>
    ''' Inserts the editor-mode block only for JavaScript.
    ''' </summary>
    Private Sub BtnAddEditor_Click(sender As Object, e As EventArgs) Handles BtnAddEditor.Click
        If _CurrentScriptBlock IsNot Nothing Then
            Dim code As String
            code = ""
            Select Case _CurrentScriptBlock.Type
                Case EnuScriptType.JavaScript : code = GenerateCodeModeEditor_JS()
                Case Else : Exit Sub
            End Select
            If String.IsNullOrEmpty(code) = False Then _CodeEditBase.CmdWriteCode(code)
        End If
    End Sub

    ''' <summary>
    ''' The zone name is taken from the menu item's caption, which LoadStylesZone set to the zone's
    ''' Name.
    ''' </summary>
    Private Sub BtnZone_Click(sender As Object, e As EventArgs)
        If _CurrentScriptBlock IsNot Nothing Then
            Dim code As String
            Dim zoneName = DirectCast(sender, ToolStripMenuItem).Text
            code = ""
            Select Case _CurrentScriptBlock.Type
                Case EnuScriptType.JavaScript : code = GenerateCodeStyleZone_JS(zoneName)
                Case Else : Exit Sub
            End Select
            If String.IsNullOrEmpty(code) = False Then _CodeEditBase.CmdWriteCode(code)
        End If
    End Sub

    ''' <summary>
    ''' JavaScript receives the whole GProperty so it can choose a format-specific snippet; PHP uses
    ''' only the name.
    ''' </summary>
    Private Sub BtnProp_Click(sender As Object, e As EventArgs)
        If _CurrentScriptBlock IsNot Nothing Then
            Dim code As String
            Dim btn = DirectCast(sender, ToolStripMenuItem)
            Dim propName As String = DirectCast(btn.Tag, GProperty).Name
            code = ""
            Select Case _CurrentScriptBlock.Type
                Case EnuScriptType.JavaScript : code = GenerateCodeProperty_JS(propName, DirectCast(btn.Tag, GProperty))
                Case EnuScriptType.PHP : code = GenerateCodeProperty_PHP(propName)
                Case Else : Exit Sub
            End Select
            If String.IsNullOrEmpty(code) = False Then _CodeEditBase.CmdWriteCode(code)
        End If
    End Sub

    ''' <summary>
    ''' Tag holds the resource key as a string, which becomes the name in the generated expression.
    ''' </summary>
    Private Sub BtnResXText_Click(sender As Object, e As EventArgs)
        If _CurrentScriptBlock IsNot Nothing Then
            Dim code As String
            Dim propName As String = DirectCast(sender, ToolStripMenuItem).Tag
            code = ""
            Select Case _CurrentScriptBlock.Type
                Case EnuScriptType.JavaScript : code = GenerateCodeResText_JS(propName)
                Case Else : Exit Sub
            End Select
            If String.IsNullOrEmpty(code) = False Then _CodeEditBase.CmdWriteCode(code)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the text resource, using the image snippet.
    ''' </summary>
    Private Sub BtnResXImg_Click(sender As Object, e As EventArgs)
        If _CurrentScriptBlock IsNot Nothing Then
            Dim code As String
            Dim propName As String = DirectCast(sender, ToolStripMenuItem).Tag
            code = ""
            Select Case _CurrentScriptBlock.Type
                Case EnuScriptType.JavaScript : code = GenerateCodeResImage_JS(propName)
                Case Else : Exit Sub
            End Select
            If String.IsNullOrEmpty(code) = False Then _CodeEditBase.CmdWriteCode(code)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the text resource, using the file snippet.
    ''' </summary>
    Private Sub BtnResXFile_Click(sender As Object, e As EventArgs)
        If _CurrentScriptBlock IsNot Nothing Then
            Dim code As String
            Dim propName As String = DirectCast(sender, ToolStripMenuItem).Tag
            code = ""
            Select Case _CurrentScriptBlock.Type
                Case EnuScriptType.JavaScript : code = GenerateCodeResFile_JS(propName)
                Case Else : Exit Sub
            End Select
            If String.IsNullOrEmpty(code) = False Then _CodeEditBase.CmdWriteCode(code)
        End If
    End Sub

    ''' <summary>
    ''' Opens the shared scripts dialog on the same data; no IsChanged event is raised afterwards.
    ''' </summary>
    Private Sub BtnSharedScripts_Click(sender As Object, e As EventArgs) Handles BtnSharedScripts.Click
        Dim frm As New FrmSharedScripts(_GData)
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Keeps the Yes and No buttons exclusive, so exactly one is checked to match ActiveInEditor.
    ''' </summary>
    Private Sub UpdateActiveInEditor()
        If _CurrentScriptBlock IsNot Nothing Then
            If _CurrentScriptBlock.ActiveInEditor = True Then
                BtnActiveInEditorNo.CheckState = CheckState.Unchecked
                BtnActiveInEditorYes.CheckState = CheckState.Checked
            Else
                BtnActiveInEditorNo.CheckState = CheckState.Checked
                BtnActiveInEditorYes.CheckState = CheckState.Unchecked
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the block's flag changes; no IsChanged event is raised.
    ''' </summary>
    Private Sub BtnActiveInEditorNo_Click(sender As Object, e As EventArgs) Handles BtnActiveInEditorNo.Click
        If _CurrentScriptBlock IsNot Nothing Then
            _CurrentScriptBlock.ActiveInEditor = False
            UpdateActiveInEditor()
        End If
    End Sub

    Private Sub BtnActiveInEditorYes_Click(sender As Object, e As EventArgs) Handles BtnActiveInEditorYes.Click
        If _CurrentScriptBlock IsNot Nothing Then
            _CurrentScriptBlock.ActiveInEditor = True
            UpdateActiveInEditor()
        End If
    End Sub

    ''' <summary>
    ''' Writes to the editor without checking for an open block; BtnGroupSpecial, which holds this
    ''' item, is shown only for JavaScript blocks.
    ''' </summary>
    Private Sub AddCSSStylesAtRuntimeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddCSSStylesAtRuntimeToolStripMenuItem.Click
        _CodeEditBase.CmdWriteCode(GenerateCodeSpecial_AddCSS)
    End Sub

    Private Sub AddremoveACustomClassToTheElementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddremoveACustomClassToTheElementToolStripMenuItem.Click
        _CodeEditBase.CmdWriteCode(GenerateCodeSpecial_CustomClass)
    End Sub

#End Region

#Region "Special : Property"

    ''' <summary>
    ''' WithEvents lets the Handles clauses above bind to the editor's events. The editor is created
    ''' only in the Load handler.
    ''' </summary>
    Private WithEvents _CodeEditBase As CtlCodeEditBase

    ''' <summary>
    ''' Raised with this control as the argument whenever the code, position or height of a block
    ''' changes.
    ''' </summary>
    Friend Event IsChanged(e As Control)

    ''' <summary>
    ''' Forwarded from the editor's save request, so the host performs the save.
    ''' </summary>
    Friend Event UserSave(e As Control)

#End Region

End Class
