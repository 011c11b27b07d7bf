' Provides a dialog for cutting a frame picture into a 3×3 grid with four draggable guide lines,
' two vertical and two horizontal, and for turning the pieces into skin styles and image resources
' on the page editor's selected elements. The working EditFrameData holds the rule offsets, one
' optional image per style state and each image's extension. It is loaded from, saved to and
' deleted as an <ID>.OEf file in the frame folder, and the selected elements keep that ID in
' FrameDataID. On Load, Initialize hooks the rule controls and opens the file named by the first
' selected element; Reload then lays out the picture before rule values are applied, because
' SetRuleValue places the lines from the image size and the PictureImageLimit bounds. Hover, mouse
' down, dragging, arrow keys and the X/Y edit boxes all end in SetRuleValue, which clamps the
' values, and Save switches to the Normal state so CreateCss measures the Normal image before the
' frame is serialized.
Imports DevExpress.XtraBars
Imports zenleTro.Forms

Namespace WebElement.Editors.Form
Friend NotInheritable Class FrmSkinEditFrame
    ''' <summary>
    ''' Working frame: rule positions, per-state images and extensions, the export-background flag
    ''' and the ID that names its .OEf file. It is replaced as a whole when a file is opened, a
    ''' blank frame is chosen or the saved frame is deleted, so its RuleData objects change identity
    ''' at those points.
    ''' </summary>
    Private _EditFrameData As New EditFrameData
    ''' <summary>
    ''' Rule chosen by the last mouse-down over a guide line; arrow keys and the X/Y edit boxes
    ''' change only this rule. It is Nothing when the click was not over a line, and those handlers
    ''' then do nothing.
    ''' </summary>
    Private _RuleDataSelected As RuleData
    ''' <summary>
    ''' Set by every SetRuleValue call, including the ones made while the form loads, and cleared
    ''' only by OK, Cancel and the save button; while True, a user-initiated close asks whether to
    ''' save.
    ''' </summary>
    Private _DialogSave As Boolean
    ''' <summary>
    ''' Style state whose image is on screen and which imports and picture deletion target; the rule
    ''' values are shared by all states.
    ''' </summary>
    Private _StyleState As StylesManager.StylesZone.EnuStyleState
    ''' <summary>
    ''' Host editor that supplies the selected elements whose FrameDataID is read on open and
    ''' written on save or delete, plus the snapshot and live-update calls made around CSS
    ''' generation.
    ''' </summary>
    Private _FrmPageEdit As FrmPageEdit
    ''' <summary>
    ''' Designer picture captured in the constructor before anything replaces it; it is shown again
    ''' when the frame's images are cleared or its file is deleted.
    ''' </summary>
    Private _DefaultImage As Image
#Region "Methodes"
    ''' <summary>
    ''' Builds one check button per style state in the state popup and presses the one for the
    ''' current state. All buttons share one GroupIndex, so DevExpress keeps only one pressed. Also
    ''' seeds StyleStateImage with a key for every listed state: Normal gets the picture on screen
    ''' and every other state gets Nothing.
    ''' </summary>
    Private Sub LoadPMStyleState()
        For Each enuItem As StylesManager.StylesZone.EnuStyleState In StylesManager.StylesZone.EnuStyleStateListValues
            Dim BBIItem As New BarButtonItem
            ' All buttons share this handler; the state is recovered from the Tag set below.
            AddHandler BBIItem.ItemClick, AddressOf PMItem_ItemClick
            BBIItem.Caption = StylesManager.StylesZone.GetEnuStyleStateName(enuItem)
            BBIItem.ButtonStyle = BarButtonStyle.Check
            BBIItem.Tag = enuItem
            BBIItem.GroupIndex = 984632
            If _StyleState = enuItem Then
                BBIItem.Down = True
            End If
            Me.PMStyleState.AddItem(BBIItem)
            If enuItem = StylesManager.StylesZone.EnuStyleState.Normal Then
                ' Cloning keeps the stored Normal image independent of whatever is later assigned
                ' to or drawn on the PictureEdit.
                _EditFrameData.StyleStateImage.Add(enuItem, CType(Me.PictureEdit.Image.Clone, Image))
            Else
                _EditFrameData.StyleStateImage.Add(enuItem, Nothing)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Presses the popup button whose Tag equals _StyleState; because the buttons form one group,
    ''' the previously pressed one is released. Reload calls this when data changes without a click
    ''' on the popup.
    ''' </summary>
    Private Sub UpdateSelecPMStyleState()
        For Each BBIItem As BarButtonItemLink In Me.PMStyleState.ItemLinks
            ' Tag holds the boxed enum set in LoadPMStyleState, so Equals compares enum values
            ' rather than references.
            If BBIItem.Item.Tag.Equals(_StyleState) Then
                CType(BBIItem.Item, BarButtonItem).Down = True
            End If
        Next
    End Sub
    Private Sub LoadPictureEditDefaultImage()
        Me.PictureEdit.Image = _DefaultImage
    End Sub
    ''' <summary>
    ''' Shows the image stored for the current state. A key that maps to Nothing leaves the picture
    ''' empty. A missing key falls back to the default image for Normal and to no picture for any
    ''' other state.
    ''' </summary>
    Private Sub LoadPictureEditImage()
        If _EditFrameData.StyleStateImage.ContainsKey(_StyleState) Then
            Me.PictureEdit.Image = _EditFrameData.StyleStateImage(_StyleState)
        Else
            If _StyleState = StylesManager.StylesZone.EnuStyleState.Normal Then
                Me.PictureEdit.Image = _DefaultImage
            Else
                Me.PictureEdit.Image = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' Switching state only swaps the displayed image; rule positions stay where they are.
    ''' </summary>
    Private Sub PMItem_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
        _StyleState = CType(e.Item.Tag, StylesManager.StylesZone.EnuStyleState)
        LoadPictureEditImage()
    End Sub

    Private Function OpenEditFrameData() As Boolean
        Dim bool As Boolean
        ' Only the first selected element is consulted, so at least one element must be selected
        ' when the form loads.
        Dim FrameDataID As String = _FrmPageEdit.Selected.Elements(0).FrameDataID
        ' Also rebuilds the Open menu as a side effect; a Nothing result means no saved file
        ' carries this ID or the frame folder does not exist.
        _EditFrameData = CreateListeFrameData(FrameDataID)

        If Not _EditFrameData Is Nothing Then
            bool = True
        Else
            _EditFrameData = New EditFrameData
        End If
        ' True tells Initialize to apply the loaded rule values; False makes it fall back to
        ' default rule positions on a fresh EditFrameData.
        Return bool
    End Function

    ''' <summary>
    ''' Scans the frame folder for *.OEf files, deserializes each one and rebuilds the Open submenu.
    ''' The first entry has a Nothing Tag for a new frame, followed by one check item per readable
    ''' file, tagged with its EditFrameData. Returns the file whose ID matches frameDataID (the last
    ''' one if several match), or Nothing if none matches. If the folder is missing it returns
    ''' Nothing and leaves the menu untouched.
    ''' </summary>
    Private Function CreateListeFrameData(ByVal frameDataID As String) As EditFrameData
        Dim FramePath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ElemFrame, Tools.Common.GlobalConfiguration.LocalRootPath, "")
        Dim DirInfo As New OEIO.DirectoryInfo(FramePath, True, True)
        If DirInfo.Exists(True, True) Then
            Dim FrameData As EditFrameData = Nothing
            ' Clearing the image collection and the links first keeps glyph indexes aligned with
            ' intImage and stops repeated calls from duplicating entries.
            Me.ICOpen64x64.Clear()
            Me.BSIOpen.ClearLinks()

            Dim BBIItem As New BarButtonItem
            BBIItem.Tag = Nothing
            BBIItem.Caption = My.Resources.Text.Other._0065
            ' Both kinds of entry use BSIOpenButton, which tells them apart by whether Tag is
            ' Nothing.
            Me.BSIOpen.AddItem(BBIItem)
            AddHandler BBIItem.ItemClick, AddressOf BSIOpenButton


            ' Counts images actually added, because files without a Normal image add none.
            ' Example: if only the first and third files have a Normal image, they get glyph
            ' indexes 0 and 1.
            Dim intImage As Integer = 0
            For Each ItemFileInfo As OEIO.FileInfo In DirInfo.GetFiles("*.OEf", IO.SearchOption.TopDirectoryOnly, True, True)
                Dim EditFrameData As EditFrameData = CType(Serialization.DeserializeFile(ItemFileInfo.FullName(True, True), Serialization.EnuFileType.EditFrameData, Nothing), EditFrameData)
                ' A Nothing result from deserialization leaves that file out of the menu.
                If EditFrameData IsNot Nothing Then
                    If EditFrameData.ID.Equals(frameDataID) Then
                        FrameData = EditFrameData
                    End If
                    Dim BBIItem2 As New BarCheckItem
                    ' The Normal image serves as the menu thumbnail; frames without one get a
                    ' text-only entry.
                    If EditFrameData.StyleStateImage.ContainsKey(StylesManager.StylesZone.EnuStyleState.Normal) Then
                        Me.ICOpen64x64.AddImage(EditFrameData.StyleStateImage(StylesManager.StylesZone.EnuStyleState.Normal))
                        BBIItem2.Glyph = Me.ICOpen64x64.Images(intImage)
                        intImage += 1
                    End If
                    BBIItem2.GroupIndex = -584155

                    BBIItem2.Tag = EditFrameData
                    BBIItem2.Caption = EditFrameData.FileName
                    Me.BSIOpen.AddItem(BBIItem2)
                    AddHandler BBIItem2.ItemClick, AddressOf BSIOpenButton
                End If
            Next
            Return FrameData
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Handler for every Open menu entry. A Nothing Tag starts a blank frame in the Normal state
    ''' with default rules. Otherwise the tagged data becomes the working frame and its saved rule
    ''' values are reapplied. Reload runs first in both branches because rule placement needs the
    ''' image size and PictureImageLimit that it computes.
    ''' </summary>
    Private Sub BSIOpenButton(ByVal sender As Object, ByVal e As ItemClickEventArgs)
        If e.Item.Tag Is Nothing Then
            _EditFrameData = New EditFrameData
            _StyleState = StylesManager.StylesZone.EnuStyleState.Normal
            Reload()
            SetRuleDefaultValue()
        Else
            ' The menu item's own object becomes the working data, so edits also change what that
            ' menu entry holds until the menu is rebuilt.
            _EditFrameData = CType(e.Item.Tag, EditFrameData)
            Reload()
            SetRuleValue(RuleType.All)
        End If

    End Sub

    ''' <summary>
    ''' Deletes the saved file of the current frame after a yes/no confirmation; if the file does
    ''' not exist nothing happens. After deletion the Open menu is rebuilt and its return value
    ''' dropped, the styles helper's DeleteCadre runs, the selected elements lose their FrameDataID,
    ''' and the dialog resets to a blank frame with the default image and rules.
    ''' </summary>
    Private Sub BBIDelete_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDelete.ItemClick
        Dim FilePath As String = Tools.Path.CombinePath(Tools.Path.GetStructurePath(Tools.Enu.StructureType.ElemFrame, Tools.Common.GlobalConfiguration.LocalRootPath, ""), _EditFrameData.ID & ".OEf", "/"c)
        If OEIO.File.Exists(FilePath, True, True) Then
            If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0190, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.Yes Then
                OEIO.File.Delete(FilePath, False, False)
                '----------------------------------------------------
                'Suppression de la reference dans les element
                CreateListeFrameData(String.Empty)
                WebElement.StylesManager.StylesUtils.DeleteCadre()
                For Each item As Elements.ElementBase In _FrmPageEdit.Selected.Elements
                    item.FrameDataID = String.Empty
                Next
                '----------------------------------------------------
                _EditFrameData = New EditFrameData
                ' The default image must be on screen before Reload and SetRuleDefaultValue, which
                ' size the picture and the rules from PictureEdit.Image.
                LoadPictureEditDefaultImage()
                Reload()
                SetRuleDefaultValue()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the working frame to &lt;ID&gt;.OEf in the frame folder and creates the folder if
    ''' needed; the write is skipped when StyleStateImage has no keys. The selected elements get
    ''' this frame's ID only after a successful write, so a failed save leaves their references
    ''' unchanged.
    ''' </summary>
    Private Sub SaveEditFrameData()
        If _EditFrameData.StyleStateImage.Count <> 0 Then
            Dim FolderPath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ElemFrame, Tools.Common.GlobalConfiguration.LocalRootPath, "")
            OEIO.Directory.CreateDirectory(FolderPath, False, False)
            Dim FilePath As String = Tools.Path.CombinePath(FolderPath, _EditFrameData.ID & ".OEf", "/"c)
            If Serialization.SerializeFile(_EditFrameData, FilePath) Then
                '----------------------------------------------------
                'Ajout de la reference dans les elements
                For Each Item As Elements.ElementBase In _FrmPageEdit.Selected.Elements
                    ' Every selected element points at the same file, so they all share one frame
                    ' definition.
                    Item.FrameDataID = _EditFrameData.ID
                Next
                '----------------------------------------------------
            End If
        End If
    End Sub

    ''' <summary>
    ''' Regenerates skin CSS for every selected element from the current rules and images. The work
    ''' is bracketed by before and after style snapshots of the selection, and the updated styles
    ''' are then pushed to the live view.
    ''' </summary>
    Friend Sub CreateCadre()


        _FrmPageEdit.AddSnapShootSelectedStyles(Tools.Enu.EnuSnapShootType.Before)

        For Each Item In _FrmPageEdit.Selected.Elements
            CreateCss(Item.StylesSkin)
        Next

        _FrmPageEdit.AddSnapShootSelectedStyles(Tools.Enu.EnuSnapShootType.After)
        _FrmPageEdit.LiveUpdateAllStylesSelected()
    End Sub

#End Region

    ''' <summary>
    ''' Order matters: _DefaultImage and the Normal entry seeded by LoadPMStyleState both take the
    ''' designer image, so they must run before anything changes PictureEdit.Image. Loading a saved
    ''' frame waits for the Load event.
    ''' </summary>
    Public Sub New(ByVal frmPageEdit As FrmPageEdit)
        InitializeComponent()
        _StyleState = StylesManager.StylesZone.EnuStyleState.Normal
        _FrmPageEdit = frmPageEdit
        _DefaultImage = PictureEdit.Image
        LoadPMStyleState()
    End Sub

    ''' <summary>
    ''' Decides which guide line the mouse is over, using strict comparisons that give a band of
    ''' four pixels on either side of the line. The ElseIf chain flags at most one rule, checking
    ''' X1, X2, Y1 and Y2 in that order, so overlapping bands favour the earlier rule. Example:
    ''' RuleX1.Left = 129 flags X1 for mouse X from 125 to 133. It also sets the split or default
    ''' cursor on the panel.
    ''' </summary>
    Private Sub DetectOverRule()
        ' MousePosition is in screen coordinates; converting it to panel client coordinates
        ' matches the Left/Top values that SetRuleValue gives the rule controls.
        Dim pLocalPanelPictureEdit As Point = Me.PanelPictureEdit.PointToClient(MousePosition)
        _EditFrameData.RuleX1Data.IsOver = False
        _EditFrameData.RuleX2Data.IsOver = False
        _EditFrameData.RuleY1Data.IsOver = False
        _EditFrameData.RuleY2Data.IsOver = False

        If pLocalPanelPictureEdit.X > Me.RuleX1.Left - 5 And pLocalPanelPictureEdit.X < Me.RuleX1.Left + 5 Then
            Me.PanelPictureEdit.Cursor = Cursors.VSplit
            _EditFrameData.RuleX1Data.IsOver = True
        ElseIf pLocalPanelPictureEdit.X > Me.RuleX2.Left - 5 And pLocalPanelPictureEdit.X < Me.RuleX2.Left + 5 Then
            Me.PanelPictureEdit.Cursor = Cursors.VSplit
            _EditFrameData.RuleX2Data.IsOver = True
        ElseIf pLocalPanelPictureEdit.Y > Me.RuleY1.Top - 5 And pLocalPanelPictureEdit.Y < Me.RuleY1.Top + 5 Then
            Me.PanelPictureEdit.Cursor = Cursors.HSplit
            _EditFrameData.RuleY1Data.IsOver = True
        ElseIf pLocalPanelPictureEdit.Y > Me.RuleY2.Top - 5 And pLocalPanelPictureEdit.Y < Me.RuleY2.Top + 5 Then
            Me.PanelPictureEdit.Cursor = Cursors.HSplit
            _EditFrameData.RuleY2Data.IsOver = True
        Else
            Me.PanelPictureEdit.Cursor = Cursors.Default
        End If
    End Sub
#Region "Load Form"
    ''' <summary>
    ''' Load sequence: hook the rule events, try to open the frame referenced by the selection, lay
    ''' out the picture through Reload, then apply either the saved rule values or the defaults.
    ''' </summary>
    Private Sub Initialize()
        ConfigRule()


        'Ouverture 
        Dim bool As Boolean = OpenEditFrameData()


        ' Must come before any SetRuleValue call, since rule placement reads the bounds Reload
        ' computes.
        Reload()

        If bool Then


            SetRuleValue(RuleType.All)
        Else
            SetRuleDefaultValue()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes everything derived from _EditFrameData. It syncs the popup state button, enables
    ''' BBIState only when a Normal key exists, enables BBIDelete only when the saved file exists,
    ''' syncs the export-background check, and then lays out the picture. The last four calls must
    ''' stay in order: show the image, size from the image, position from the size, then limits from
    ''' the size and the panel.
    ''' </summary>
    Private Sub Reload()
        UpdateSelecPMStyleState()

        If _EditFrameData.StyleStateImage.ContainsKey(StylesManager.StylesZone.EnuStyleState.Normal) Then
            Me.BBIState.Enabled = True
        Else
            Me.BBIState.Enabled = False
        End If

        Dim FilePath As String = Tools.Path.CombinePath(Tools.Path.GetStructurePath(Tools.Enu.StructureType.ElemFrame, Tools.Common.GlobalConfiguration.LocalRootPath, ""), _EditFrameData.ID & ".OEf", "/"c)
        ' The path is built from the current ID, so a blank frame that has never been saved keeps
        ' Delete disabled.
        If OEIO.File.Exists(FilePath, True, True) Then
            Me.BBIDelete.Enabled = True
        Else
            Me.BBIDelete.Enabled = False
        End If




        BBIExportBackground.Checked = _EditFrameData.ExportBackground

        LoadPictureEditImage()
        SetSizePictureEdit()
        SetPositionPictureEdit()
        SetPictureImageLimit()
    End Sub

    Private Sub FrmSkinEditFrame_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Initialize()
    End Sub

#End Region
#Region "PANEL RULE EVENT"
    ''' <summary>
    ''' Records the panel-client bounds of the PictureEdit; rule values are offsets from MinX and
    ''' MinY. CInt rounds halves to even: a panel width of 401 and a picture width of 202 give 199/2
    ''' = 99.5, which becomes 100, so MinX = 100 and MaxX = 302.
    ''' </summary>
    Private Sub SetPictureImageLimit()
        _EditFrameData.PictureImageLimit.MinX = CInt(CInt((Me.PanelPictureEdit.ClientSize.Width - Me.PictureEdit.Width) / 2))
        _EditFrameData.PictureImageLimit.MaxX = _EditFrameData.PictureImageLimit.MinX + CInt(Me.PictureEdit.Width)

        _EditFrameData.PictureImageLimit.MinY = CInt(CInt((Me.PanelPictureEdit.ClientSize.Height - Me.PictureEdit.Height) / 2))
        _EditFrameData.PictureImageLimit.MaxY = _EditFrameData.PictureImageLimit.MinY + CInt(Me.PictureEdit.Height)
    End Sub
    ''' <summary>
    ''' Sizes the PictureEdit two pixels larger than its image in each direction, so a 200×100 image
    ''' gives a 202×102 control. PictureEdit.Image must be set when this runs.
    ''' </summary>
    Private Sub SetSizePictureEdit()
        Me.PictureEdit.Width = Me.PictureEdit.Image.Width + 2
        Me.PictureEdit.Height = Me.PictureEdit.Image.Height + 2
    End Sub
    ''' <summary>
    ''' Centres the picture in the panel with the same formula and rounding as SetPictureImageLimit,
    ''' so Left always equals MinX and Top equals MinY.
    ''' </summary>
    Private Sub SetPositionPictureEdit()
        Me.PictureEdit.Left = CInt((Me.PanelPictureEdit.ClientSize.Width - Me.PictureEdit.Width) / 2)
        Me.PictureEdit.Top = CInt((Me.PanelPictureEdit.ClientSize.Height - Me.PictureEdit.Height) / 2)
    End Sub

    ''' <summary>
    ''' Shared by the panel, the picture and the four rule controls. Each rule marked as dragged
    ''' (IsUp) takes the mouse offset from the picture's left or top bound, and SetRuleValue clamps
    ''' it. Example: MinX = 100 and mouse X = 160 set the dragged X rule to 60.
    ''' </summary>
    Private Sub PanelPictureEdit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelPictureEdit.MouseMove
        DetectOverRule()

        ''--------------------------------------------------------------------------------
        ''GESTION DEPLACEMENT SOURIS

        Dim pLocalPanelPictureEdit As Point = Me.PanelPictureEdit.PointToClient(MousePosition)


        If _EditFrameData.RuleX1Data.IsUp Then
            _EditFrameData.RuleX1Data.Value = pLocalPanelPictureEdit.X - _EditFrameData.PictureImageLimit.MinX
            SetRuleValue(RuleType.X1)
        End If

        If _EditFrameData.RuleX2Data.IsUp Then
            _EditFrameData.RuleX2Data.Value = pLocalPanelPictureEdit.X - _EditFrameData.PictureImageLimit.MinX
            SetRuleValue(RuleType.X2)
        End If

        If _EditFrameData.RuleY1Data.IsUp Then
            _EditFrameData.RuleY1Data.Value = pLocalPanelPictureEdit.Y - _EditFrameData.PictureImageLimit.MinY
            SetRuleValue(RuleType.Y1)
        End If

        If _EditFrameData.RuleY2Data.IsUp Then
            _EditFrameData.RuleY2Data.Value = pLocalPanelPictureEdit.Y - _EditFrameData.PictureImageLimit.MinY
            SetRuleValue(RuleType.Y2)
        End If

        ''--------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Ends any drag. _RuleDataSelected is untouched, so the rule stays selected for the arrow keys
    ''' and the edit boxes.
    ''' </summary>
    Private Sub PanelPictureEdit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelPictureEdit.MouseUp
        _EditFrameData.RuleX1Data.IsUp = False
        _EditFrameData.RuleX2Data.IsUp = False
        _EditFrameData.RuleY1Data.IsUp = False
        _EditFrameData.RuleY2Data.IsUp = False
        Me.PanelPictureEdit.Refresh()
    End Sub

    Private Sub PanelPictureEdit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelPictureEdit.MouseDown
        ActivateRule()
    End Sub

    ''' <summary>
    ''' Clears the selection, then selects the rule flagged by DetectOverRule. That rule is painted
    ''' red, marked as dragged, its X or Y edit box is enabled and shows its value, and it takes
    ''' focus so arrow keys reach FrmSkinEditFrame_KeyDown. Every other rule turns gray and stops
    ''' dragging. With no rule under the mouse, both edit boxes stay cleared and disabled.
    ''' </summary>
    Private Sub ActivateRule()
        ' An empty value fails Integer.TryParse in the EditValueChanged handlers, so clearing the
        ' boxes never moves a rule.
        Me.BarEditX.EditValue = ""
        Me.BarEditY.EditValue = ""
        Me.BarEditX.Enabled = False
        Me.BarEditY.Enabled = False
        _RuleDataSelected = Nothing
        'On active la barre de modificatio que si la rule est pressé
        If _EditFrameData.RuleX1Data.IsOver Then
            Me.RuleX1.BackColor = Color.Red
            _EditFrameData.RuleX1Data.IsUp = True
            Me.BarEditX.Enabled = True
            _RuleDataSelected = _EditFrameData.RuleX1Data
            SetRuleValue(RuleType.X1)
            ' Focus goes to the one-pixel rule control, whose KeyDown is routed to the form
            ' handler by ConfigRule.
            Me.RuleX1.Focus()
        Else
            Me.RuleX1.BackColor = Color.Gray
            _EditFrameData.RuleX1Data.IsUp = False
        End If

        If _EditFrameData.RuleX2Data.IsOver Then
            Me.RuleX2.BackColor = Color.Red
            _EditFrameData.RuleX2Data.IsUp = True
            Me.BarEditX.Enabled = True
            _RuleDataSelected = _EditFrameData.RuleX2Data
            SetRuleValue(RuleType.X2)
            Me.RuleX2.Focus()
        Else
            Me.RuleX2.BackColor = Color.Gray
            _EditFrameData.RuleX2Data.IsUp = False
        End If

        If _EditFrameData.RuleY1Data.IsOver Then
            Me.RuleY1.BackColor = Color.Red
            _EditFrameData.RuleY1Data.IsUp = True
            Me.BarEditY.Enabled = True
            _RuleDataSelected = _EditFrameData.RuleY1Data
            SetRuleValue(RuleType.Y1)
            Me.RuleY1.Focus()
        Else
            Me.RuleY1.BackColor = Color.Gray
            _EditFrameData.RuleY1Data.IsUp = False
        End If

        If _EditFrameData.RuleY2Data.IsOver Then
            Me.RuleY2.BackColor = Color.Red
            _EditFrameData.RuleY2Data.IsUp = True
            Me.BarEditY.Enabled = True
            _RuleDataSelected = _EditFrameData.RuleY2Data
            SetRuleValue(RuleType.Y2)
            Me.RuleY2.Focus()
        Else
            Me.RuleY2.BackColor = Color.Gray
            _EditFrameData.RuleY2Data.IsUp = False
        End If
    End Sub

#End Region
#Region "ReSize Form"
    ''' <summary>
    ''' Stretches the vertical rules to the panel height and the horizontal rules to its width,
    ''' re-centres the picture, recomputes the bounds and re-places every rule, because rule
    ''' Left/Top values are absolute panel positions that shift when the picture moves.
    ''' </summary>
    Private Sub FrmSkinEditFrame_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        Me.RuleX1.Height = Me.PanelPictureEdit.ClientSize.Height
        Me.RuleX2.Height = Me.PanelPictureEdit.ClientSize.Height
        Me.RuleY1.Width = Me.PanelPictureEdit.ClientSize.Width
        Me.RuleY2.Width = Me.PanelPictureEdit.ClientSize.Width

        SetPositionPictureEdit()
        ' Re-evaluates the selection from the last hover flags, so a rule stays selected only if
        ' the pointer was over it at the last move.
        ActivateRule()
        SetPictureImageLimit()
        ' Runs after SetPictureImageLimit because rule positions are MinX/MinY plus the rule
        ' values.
        SetRuleValue(RuleType.All)

    End Sub
#End Region
#Region "Rule Barre"
    ''' <summary>
    ''' Places each rule 30 pixels in from its edge: a 200×100 image gives X1 = 30, X2 = 170, Y1 =
    ''' 30, Y2 = 70. On an image narrower than 70 pixels, the 10-pixel minimum gap in SetRuleValue
    ''' pushes X1 below 30, down to 0 at widths of 40 or less.
    ''' </summary>
    Private Sub SetRuleDefaultValue()


        _EditFrameData.RuleX1Data.Value = 30
        _EditFrameData.RuleX2Data.Value = CInt(Me.PictureEdit.Image.Width - 30)
        _EditFrameData.RuleY1Data.Value = 30
        _EditFrameData.RuleY2Data.Value = CInt(Me.PictureEdit.Image.Height - 30)
        SetRuleValue(RuleType.All)
        ' Runs after the values are placed so the selection and the edit boxes reflect the new
        ' layout.
        ActivateRule()
    End Sub
    ''' <summary>
    ''' Clamps and places the chosen rule, or all four, and writes the processed value into the X or
    ''' Y edit box. X1 stays at least 10 below X2 and never below 0. X2 stays at least 10 above X1
    ''' and is capped at the image width. The Y rules mirror this. For All, the order X1, X2, Y1, Y2
    ''' means X1 is clamped against the old X2 before X2 itself is adjusted.
    ''' </summary>
    Private Sub SetRuleValue(ByVal selectedRule As RuleType)
        ' Any rule placement counts as a change, which makes FormClosing prompt.
        _DialogSave = True
        Me.BarEditX.BeginUpdate()
        Me.BarEditY.BeginUpdate()

        ''--------------------------------------------------------------------------------
        ''GESTION RULE CONTROL IMAGE SI 0 OU SUP

        If selectedRule = RuleType.X1 Or selectedRule = RuleType.All Then

            ' Example: X2 = 50 and X1 dragged to 45 gives X1 = 40.
            If _EditFrameData.RuleX1Data.Value > _EditFrameData.RuleX2Data.Value - 10 Then _EditFrameData.RuleX1Data.Value = _EditFrameData.RuleX2Data.Value - 10

            ' At 0 the line is drawn one pixel inside the picture's left bound rather than on it.
            If _EditFrameData.RuleX1Data.Value <= 0 Then
                _EditFrameData.RuleX1Data.Value = 0
                Me.RuleX1.Left = _EditFrameData.PictureImageLimit.MinX + 1
            Else
                Me.RuleX1.Left = _EditFrameData.PictureImageLimit.MinX + _EditFrameData.RuleX1Data.Value
            End If
            Me.BarEditX.EditValue = _EditFrameData.RuleX1Data.Value
        End If

        If selectedRule = RuleType.X2 Or selectedRule = RuleType.All Then
            If _EditFrameData.RuleX2Data.Value < _EditFrameData.RuleX1Data.Value + 10 Then _EditFrameData.RuleX2Data.Value = _EditFrameData.RuleX1Data.Value + 10

            ' Values at or past the image width snap to the width, and the line is drawn two
            ' pixels inside MaxX. Example: width 200 and X2 = 250 give X2 = 200.
            If _EditFrameData.RuleX2Data.Value >= Me.PictureEdit.Image.Width Or _EditFrameData.RuleX2Data.Value = 0 Then
                _EditFrameData.RuleX2Data.Value = CInt(Me.PictureEdit.Image.Width)
                Me.RuleX2.Left = _EditFrameData.PictureImageLimit.MaxX - 2
            Else
                Me.RuleX2.Left = _EditFrameData.PictureImageLimit.MinX + _EditFrameData.RuleX2Data.Value
            End If

            ' With All, the X box ends up showing X2 because it is written after X1; the Y box
            ' likewise shows Y2.
            Me.BarEditX.EditValue = _EditFrameData.RuleX2Data.Value
        End If

        If selectedRule = RuleType.Y1 Or selectedRule = RuleType.All Then
            ' Same gap rule as X1: Y1 is kept at least 10 above Y2's value subtracted, e.g. Y2 =
            ' 70 caps Y1 at 60.
            If _EditFrameData.RuleY1Data.Value > _EditFrameData.RuleY2Data.Value - 10 Then _EditFrameData.RuleY1Data.Value = _EditFrameData.RuleY2Data.Value - 10

            If _EditFrameData.RuleY1Data.Value <= 0 Then
                _EditFrameData.RuleY1Data.Value = 0
                Me.RuleY1.Top = _EditFrameData.PictureImageLimit.MinY + 1
            Else
                Me.RuleY1.Top = _EditFrameData.PictureImageLimit.MinY + _EditFrameData.RuleY1Data.Value
            End If

            Me.BarEditY.EditValue = _EditFrameData.RuleY1Data.Value
        End If

        If selectedRule = RuleType.Y2 Or selectedRule = RuleType.All Then
            If _EditFrameData.RuleY2Data.Value < _EditFrameData.RuleY1Data.Value + 10 Then _EditFrameData.RuleY2Data.Value = _EditFrameData.RuleY1Data.Value + 10

            ' Same cap as X2, using the image height and MaxY.
            If _EditFrameData.RuleY2Data.Value >= Me.PictureEdit.Image.Height Or _EditFrameData.RuleY2Data.Value = 0 Then
                _EditFrameData.RuleY2Data.Value = CInt(Me.PictureEdit.Image.Height)
                Me.RuleY2.Top = _EditFrameData.PictureImageLimit.MaxY - 2
            Else
                Me.RuleY2.Top = _EditFrameData.PictureImageLimit.MinY + _EditFrameData.RuleY2Data.Value
            End If

            Me.BarEditY.EditValue = _EditFrameData.RuleY2Data.Value
        End If

        ' Pairs with the BeginUpdate calls above; no branch exits early, so the calls stay
        ' balanced.
        Me.BarEditX.EndUpdate()
        Me.BarEditY.EndUpdate()
    End Sub

    ''' <summary>
    ''' Makes the four rule controls one-pixel lines starting at the panel edge, and routes their
    ''' mouse and key events, plus the picture's mouse events, to the panel handlers. Dragging
    ''' therefore works whichever control is under the pointer. Initialize calls this once; a second
    ''' call would attach every handler twice.
    ''' </summary>
    Private Sub ConfigRule()
        Me.RuleX1.Width = 1
        Me.RuleX1.Top = 0
        Me.RuleX1.Cursor = Cursors.VSplit
        Me.RuleX1.BackColor = Color.Gray
        AddHandler Me.RuleX1.MouseDown, AddressOf PanelPictureEdit_MouseDown
        AddHandler Me.RuleX1.MouseMove, AddressOf PanelPictureEdit_MouseMove
        AddHandler Me.RuleX1.MouseUp, AddressOf PanelPictureEdit_MouseUp
        AddHandler Me.RuleX1.KeyDown, AddressOf FrmSkinEditFrame_KeyDown

        Me.RuleX2.Width = 1
        Me.RuleX2.Top = 0
        Me.RuleX2.Cursor = Cursors.VSplit
        Me.RuleX2.BackColor = Color.Gray
        AddHandler Me.RuleX2.MouseDown, AddressOf PanelPictureEdit_MouseDown
        AddHandler Me.RuleX2.MouseMove, AddressOf PanelPictureEdit_MouseMove
        AddHandler Me.RuleX2.MouseUp, AddressOf PanelPictureEdit_MouseUp
        AddHandler Me.RuleX2.KeyDown, AddressOf FrmSkinEditFrame_KeyDown

        Me.RuleY1.Height = 1
        Me.RuleY1.Left = 0
        Me.RuleY1.Cursor = Cursors.HSplit
        Me.RuleY1.BackColor = Color.Gray
        AddHandler Me.RuleY1.MouseDown, AddressOf PanelPictureEdit_MouseDown
        AddHandler Me.RuleY1.MouseMove, AddressOf PanelPictureEdit_MouseMove
        AddHandler Me.RuleY1.MouseUp, AddressOf PanelPictureEdit_MouseUp
        AddHandler Me.RuleY1.KeyDown, AddressOf FrmSkinEditFrame_KeyDown

        Me.RuleY2.Height = 1
        Me.RuleY2.Left = 0
        Me.RuleY2.Cursor = Cursors.HSplit
        Me.RuleY2.BackColor = Color.Gray
        AddHandler Me.RuleY2.MouseDown, AddressOf PanelPictureEdit_MouseDown
        AddHandler Me.RuleY2.MouseMove, AddressOf PanelPictureEdit_MouseMove
        AddHandler Me.RuleY2.MouseUp, AddressOf PanelPictureEdit_MouseUp
        AddHandler Me.RuleY2.KeyDown, AddressOf FrmSkinEditFrame_KeyDown


        AddHandler Me.PictureEdit.MouseDown, AddressOf PanelPictureEdit_MouseDown
        AddHandler Me.PictureEdit.MouseMove, AddressOf PanelPictureEdit_MouseMove
        AddHandler Me.PictureEdit.MouseUp, AddressOf PanelPictureEdit_MouseUp
    End Sub
#End Region
#Region "Segmentation form"

    ''' <summary>
    ''' Prompts only on user-initiated closes and only while _DialogSave is True. OK, Cancel and the
    ''' save button clear the flag before Close, so they never prompt. Answering No closes without
    ''' saving.
    ''' </summary>
    Private Sub FrmSkinEditFrame_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            If _DialogSave Then
                If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0169, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.Yes Then
                    Save()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when StyleStateImage has no keys. It forces the Normal state and displays its
    ''' image first because CreateCss measures every piece from PictureEdit.Image. The CSS is
    ''' written before the .OEf file is saved.
    ''' </summary>
    Private Sub Save()
        If _EditFrameData.StyleStateImage.Count > 0 Then
            _StyleState = zenleTro.WebElement.StylesManager.StylesZone.EnuStyleState.Normal
            LoadPictureEditImage()
            CreateCadre()
            SaveEditFrameData()

        End If
    End Sub

    ''' <summary>
    ''' Arrow keys nudge the selected rule by one pixel: Left and Up decrease it, Right and Down
    ''' increase it, whichever axis the rule is on. SetRuleValue then applies the usual clamps.
    ''' </summary>
    Private Sub FrmSkinEditFrame_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If Not _RuleDataSelected Is Nothing Then
            Select Case e.KeyCode
                Case Keys.Left, Keys.Up
                    _RuleDataSelected.Value -= 1
                    SetRuleValue(_RuleDataSelected.RuleType)
                Case Keys.Right, Keys.Down
                    _RuleDataSelected.Value += 1
                    SetRuleValue(_RuleDataSelected.RuleType)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Identifies a single rule for SetRuleValue; All processes the four in X1, X2, Y1, Y2 order.
    ''' </summary>
    Private Enum RuleType
        X1
        X2
        Y1
        Y2
        All
    End Enum
#End Region

    ''' <summary>
    ''' Applies a typed X value to the selected rule. It is ignored while an X rule is being
    ''' dragged, so values SetRuleValue writes into the box during a drag are not fed back into the
    ''' rule. Non-numeric text and an empty selection are also ignored.
    ''' </summary>
    Private Sub BarEditX_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles BarEditX.EditValueChanged
        If _EditFrameData.RuleX1Data.IsUp = False And _EditFrameData.RuleX2Data.IsUp = False Then
            Dim NewValue As Integer
            If Integer.TryParse(CType(Me.BarEditX.EditValue, String), NewValue) Then
                If Not _RuleDataSelected Is Nothing Then
                    _RuleDataSelected.Value = NewValue
                    SetRuleValue(_RuleDataSelected.RuleType)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same handling as BarEditX for the Y rules.
    ''' </summary>
    Private Sub BarEditY_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles BarEditY.EditValueChanged
        If _EditFrameData.RuleY1Data.IsUp = False And _EditFrameData.RuleY2Data.IsUp = False Then
            Dim NewValue As Integer
            If Integer.TryParse(CType(Me.BarEditY.EditValue, String), NewValue) Then
                If Not _RuleDataSelected Is Nothing Then
                    _RuleDataSelected.Value = NewValue
                    SetRuleValue(_RuleDataSelected.RuleType)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Imports a picture for the current state, rejecting images narrower than 20 or lower than 15
    ''' pixels. A Normal import sets the file name and extension, resets the layout and applies
    ''' default rules. Any other state must match the Normal image's width and height exactly and
    ''' keeps the current rules.
    ''' </summary>
    Private Sub ButtonImport_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIImportPicture.ItemClick
        Dim FileExportCrop As New System.Windows.Forms.OpenFileDialog With {
                     .InitialDirectory = CStr(39),
                     .Filter = Tools.Various.GetListExtensionFileDialog(Tools.Enu.FilesMapType.Image),
                     .RestoreDirectory = True
                             }
        If FileExportCrop.ShowDialog() = DialogResult.OK Then
            Dim ImageFullName As String = FileExportCrop.FileName
            Dim bmpImage As OBitmap = Tools.Picture.OpenBitmap2(ImageFullName, "FrmSkinEditFrame")
            If bmpImage IsNot Nothing Then
                'Test image taille
                If bmpImage.Bitmap.Height < 15 Or bmpImage.Bitmap.Width < 20 Then
                    Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0170, Modules.ModMsgBox.MsgBoxType.Critique, "")
                    Exit Sub
                End If

                If bmpImage.Bitmap.Height > 500 Or bmpImage.Bitmap.Width > 500 Then
                    Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0193, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "")
                End If

                ' For Normal the order matters: store and show the image, size and centre the
                ' picture, compute the bounds, then set the default rules, which depend on the new
                ' bounds.
                If _StyleState = StylesManager.StylesZone.EnuStyleState.Normal Then 'SI STYLE NORMAL
                    ' et nouveau 
                    '1 reg File Name
                    '2 change button state
                    '3 update dictionnary

                    'Relances
                    Me.BBIState.Enabled = True
                    ' FileName becomes the Open menu caption for this frame.
                    _EditFrameData.FileName = OEIO.Path.GetFileName(ImageFullName, True, True)
                    UpdateStyleStateImage(_StyleState, bmpImage.Bitmap, OEIO.Path.GetExtension(ImageFullName, True, True))
                    LoadPictureEditImage()

                    SetSizePictureEdit()
                    SetPositionPictureEdit()
                    SetPictureImageLimit()
                    SetRuleDefaultValue()
                Else
                    'SI AUTRE STATE -> on verifie que meme resolution que base

                    Dim ImageBase As Image = _EditFrameData.StyleStateImage(StylesManager.StylesZone.EnuStyleState.Normal)
                    ' Equal sizes let every state be cut with the same rule offsets and measured
                    ' with the Normal size in CreateCss. A 200×100 Normal image accepts another
                    ' 200×100 image and rejects a 201×100 one.
                    If ImageBase.Width = bmpImage.Bitmap.Width And ImageBase.Height = bmpImage.Bitmap.Height Then
                        UpdateStyleStateImage(_StyleState, bmpImage.Bitmap, OEIO.Path.GetExtension(ImageFullName, True, True))

                        LoadPictureEditImage()
                    Else
                        'relance image image.
                        Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0171, StylesManager.StylesZone.GetEnuStyleStateName(_StyleState), StylesManager.StylesZone.GetEnuStyleStateName(StylesManager.StylesZone.EnuStyleState.Normal)), Modules.ModMsgBox.MsgBoxType.Critique, "")
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Inserts or replaces the image and file extension for a state; CreateCss later uses the
    ''' extension to name that state's exported pieces.
    ''' </summary>
    Private Sub UpdateStyleStateImage(ByVal styleState As StylesManager.StylesZone.EnuStyleState, ByVal newImage As Image, ByVal extension As String)
        If _EditFrameData.StyleStateImage.ContainsKey(styleState) Then
            _EditFrameData.StyleStateImage(_StyleState) = newImage
        Else
            _EditFrameData.StyleStateImage.Add(styleState, newImage)
        End If

        If _EditFrameData.StyleStateImageExtension.ContainsKey(styleState) Then
            _EditFrameData.StyleStateImageExtension(_StyleState) = extension
        Else
            _EditFrameData.StyleStateImageExtension.Add(styleState, extension)
        End If
    End Sub

    ''' <summary>
    ''' Serializable state of one frame, written to and read from .OEf files. Each reference-typed
    ''' property creates its value on first read, so callers read RuleX1Data, StyleStateImage and
    ''' the rest without null checks, even on objects whose fields came back empty.
    ''' </summary>
    <Serializable>
    Private NotInheritable Class EditFrameData

        Private _RuleX1Data As RuleData
        Private _RuleX2Data As RuleData
        Private _RuleY1Data As RuleData
        Private _RuleY2Data As RuleData
        Private _StyleStateImage As Dictionary(Of StylesManager.StylesZone.EnuStyleState, Image)
        Private _StyleStateImageExtension As Dictionary(Of StylesManager.StylesZone.EnuStyleState, String)

        Private _FileName As String
        Private _PictureImageLimit As PictureImageLimit
        Private _ID As String
        Private _ExportBackground As Boolean

        Public Sub New()
            ' A new GUID per instance; ID has no setter, and save, delete and Reload build the
            ' file path from it.
            _ID = Guid.NewGuid.ToString
        End Sub

        Public ReadOnly Property ID As String
            Get
                Return _ID
            End Get
        End Property

        Public Property FileName As String
            Get
                ' Reading an empty name stores and returns "Default.png", so this getter can
                ' change the object.
                If String.IsNullOrEmpty(_FileName) Then _FileName = "Default.png"
                Return _FileName
            End Get
            Set(value As String)
                _FileName = value
            End Set
        End Property

        Public Property PictureImageLimit As PictureImageLimit
            Get
                If _PictureImageLimit Is Nothing Then _PictureImageLimit = New PictureImageLimit
                Return _PictureImageLimit
            End Get
            Set(value As PictureImageLimit)
                _PictureImageLimit = value
            End Set
        End Property

        Public Property RuleX1Data As RuleData
            Get
                ' Each rule is created with its own RuleType on first read; the key and edit-box
                ' handlers pass that type to SetRuleValue.
                If _RuleX1Data Is Nothing Then _RuleX1Data = New RuleData(RuleType.X1)
                Return _RuleX1Data
            End Get
            Set(value As RuleData)
                _RuleX1Data = value
            End Set
        End Property

        Public Property RuleX2Data As RuleData
            Get
                If _RuleX2Data Is Nothing Then _RuleX2Data = New RuleData(RuleType.X2)
                Return _RuleX2Data
            End Get
            Set(value As RuleData)
                _RuleX2Data = value
            End Set
        End Property

        Public Property RuleY1Data As RuleData
            Get
                If _RuleY1Data Is Nothing Then _RuleY1Data = New RuleData(RuleType.Y1)
                Return _RuleY1Data
            End Get
            Set(value As RuleData)
                _RuleY1Data = value
            End Set
        End Property

        Public Property RuleY2Data As RuleData
            Get
                If _RuleY2Data Is Nothing Then _RuleY2Data = New RuleData(RuleType.Y2)
                Return _RuleY2Data
            End Get
            Set(value As RuleData)
                _RuleY2Data = value
            End Set
        End Property

        ''' <summary>
        ''' Keyed by style state, and a key may map to Nothing, meaning the entry has no picture
        ''' yet. Reload, Save and SaveEditFrameData test keys or Count, not whether values are set.
        ''' </summary>
        Public Property StyleStateImage As Dictionary(Of StylesManager.StylesZone.EnuStyleState, Image)
            Get
                If _StyleStateImage Is Nothing Then _StyleStateImage = New Dictionary(Of StylesManager.StylesZone.EnuStyleState, Image)
                Return _StyleStateImage
            End Get
            Set(value As Dictionary(Of StylesManager.StylesZone.EnuStyleState, Image))
                _StyleStateImage = value
            End Set
        End Property
        ''' <summary>
        ''' CreateCss appends this value directly to the resource file name and uses ".jpg" when a
        ''' state has no entry.
        ''' </summary>
        Public Property StyleStateImageExtension As Dictionary(Of StylesManager.StylesZone.EnuStyleState, String)
            Get
                If _StyleStateImageExtension Is Nothing Then _StyleStateImageExtension = New Dictionary(Of StylesManager.StylesZone.EnuStyleState, String)
                Return _StyleStateImageExtension
            End Get
            Set(value As Dictionary(Of StylesManager.StylesZone.EnuStyleState, String))
                _StyleStateImageExtension = value
            End Set
        End Property

        ''' <summary>
        ''' Mirrors BBIExportBackground; when True, CreateCss also exports the centre region as a
        ''' repeating background.
        ''' </summary>
        Public Property ExportBackground As Boolean
            Get
                Return _ExportBackground
            End Get
            Set(value As Boolean)
                _ExportBackground = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Panel-client rectangle of the PictureEdit, recomputed by SetPictureImageLimit on every
    ''' layout change; rule values are offsets from MinX and MinY.
    ''' </summary>
    <Serializable>
    Private Class PictureImageLimit

        ''' <summary>
        ''' limite gauche image dans picture edit
        ''' </summary>
        ''' <remarks></remarks>
        Friend Property MinX As Integer

        ''' <summary>
        ''' limite Droite  image dans picture edit
        ''' </summary>
        ''' <remarks></remarks>
        Friend Property MaxX As Integer

        ''' <summary>
        ''' limite Haut image dans picture edit
        ''' </summary>
        ''' <remarks></remarks>
        Friend Property MinY As Integer

        ''' <summary>
        ''' limite Bas image dans picture edit
        ''' </summary>
        ''' <remarks></remarks>
        Friend Property MaxY As Integer
    End Class

    ''' <summary>
    ''' Per-rule state. IsOver is set by hover detection, IsUp is True while the rule is being
    ''' dragged, and Value is the offset in pixels from the picture's left or top bound.
    ''' </summary>
    <Serializable>
    Private Class RuleData
        Friend Property IsOver As Boolean
        Friend Property IsUp As Boolean
        Friend Property Value As Integer
        Friend Property RuleType As RuleType

        Public Sub New(ByVal newRuleType As RuleType)
            Me.RuleType = newRuleType
        End Sub
    End Class

    ''' <summary>
    ''' Turns the frame into styles on one element's skin, once for each state key in
    ''' StyleStateImage, and does nothing if no picture is displayed. For the Normal state it sets
    ''' the base div padding and the positions, sizes and repeat modes of the zones. For every state
    ''' it gives the eight border zones fresh image links and, where the state has a picture, crops
    ''' the matching piece and stores it as a skin image resource.
    ''' </summary>
    Friend Sub CreateCss(ByRef stylesSkin As StylesManager.StylesSkin)

        If Not Me.PictureEdit.Image Is Nothing Then
            For Each ItemRequirementState As KeyValuePair(Of zenleTro.WebElement.StylesManager.StylesZone.EnuStyleState, Image) In _EditFrameData.StyleStateImage

                Dim ExtImage As String = ".jpg"
                ' The extension decides the resource file name; the pixel data comes from the
                ' cropped bitmap.
                If _EditFrameData.StyleStateImageExtension.ContainsKey(ItemRequirementState.Key) Then
                    ExtImage = _EditFrameData.StyleStateImageExtension(ItemRequirementState.Key)
                End If
                '-------------------------------------------------------------------------------------
                'Recupere les Managestylestate 
                Dim StylesCornerTopLeft As StylesManager.Styles = stylesSkin.GetZone(StylesManager.StylesSkinBase.EnuBaseZoneName.DivLeft1).NewStyles("DEFAULT", ItemRequirementState.Key)
                Dim StylesSideTop As StylesManager.Styles = stylesSkin.GetZone(StylesManager.StylesSkinBase.EnuBaseZoneName.DivLeft2).NewStyles("DEFAULT", ItemRequirementState.Key)
                Dim StylesCornerTopRight As StylesManager.Styles = stylesSkin.GetZone(StylesManager.StylesSkinBase.EnuBaseZoneName.DivLeft3).NewStyles("DEFAULT", ItemRequirementState.Key)
                Dim StylesSideLeft As StylesManager.Styles = stylesSkin.GetZone(StylesManager.StylesSkinBase.EnuBaseZoneName.DivLeft4).NewStyles("DEFAULT", ItemRequirementState.Key)
                Dim StylesSideRight As StylesManager.Styles = stylesSkin.GetZone(StylesManager.StylesSkinBase.EnuBaseZoneName.DivRight1).NewStyles("DEFAULT", ItemRequirementState.Key)
                Dim StylesCornerBottomLeft As StylesManager.Styles = stylesSkin.GetZone(StylesManager.StylesSkinBase.EnuBaseZoneName.DivRight2).NewStyles("DEFAULT", ItemRequirementState.Key)
                Dim StylesSideBottom As StylesManager.Styles = stylesSkin.GetZone(StylesManager.StylesSkinBase.EnuBaseZoneName.DivRight3).NewStyles("DEFAULT", ItemRequirementState.Key)
                Dim StylesCornerBottomRight As StylesManager.Styles = stylesSkin.GetZone(StylesManager.StylesSkinBase.EnuBaseZoneName.DivRight4).NewStyles("DEFAULT", ItemRequirementState.Key)
                ' The nine zones are held in variables named after the piece each receives: four
                ' corners, four sides and the DivContent centre.
                Dim StylesBackground As StylesManager.Styles = stylesSkin.GetZone(StylesManager.StylesSkinBase.EnuBaseZoneName.DivContent).NewStyles("DEFAULT", ItemRequirementState.Key)

                '------------------------------------------------------------------------------

                'Calcul des size Cadre
                Dim oTopLeftWidth As Integer = _EditFrameData.RuleX1Data.Value
                ' The rules cut the image into a 3×3 grid with columns 0–X1, X1–X2, X2–width and
                ' rows 0–Y1, Y1–Y2, Y2–height. For a 200×100 image with X1 = 30, X2 = 170, Y1 =
                ' 30, Y2 = 70: the corners are 30×30 at (0,0), (170,0), (0,70) and (170,70); the
                ' top and bottom strips are 140×30 at (30,0) and (30,70); the side strips are
                ' 30×40 at (0,30) and (170,30).
                Dim oTopLeftHeight As Integer = _EditFrameData.RuleY1Data.Value
                Dim OTopLeftX As Integer = 0
                Dim OTopLeftY As Integer = 0

                Dim oTopCenterWidth As Integer = _EditFrameData.RuleX2Data.Value - _EditFrameData.RuleX1Data.Value
                Dim oTopCenterHeight As Integer = _EditFrameData.RuleY1Data.Value
                Dim oTopCenterX As Integer = _EditFrameData.RuleX1Data.Value
                Dim oTopCenterY As Integer = 0

                ' Right and bottom sizes use the displayed picture, which Save makes the Normal
                ' image; other states share that size because imports enforce it.
                Dim oTopRightWidth As Integer = Me.PictureEdit.Image.Width - _EditFrameData.RuleX2Data.Value
                Dim oTopRightHeight As Integer = _EditFrameData.RuleY1Data.Value
                Dim oTopRightX As Integer = _EditFrameData.RuleX2Data.Value
                Dim oTopRightY As Integer = 0

                Dim oCenterLeftWidth As Integer = _EditFrameData.RuleX1Data.Value
                Dim oCenterLeftHeight As Integer = _EditFrameData.RuleY2Data.Value - _EditFrameData.RuleY1Data.Value
                Dim OCenterLeftX As Integer = 0
                Dim OCenterLeftY As Integer = _EditFrameData.RuleY1Data.Value

                Dim oCenterRightWidth As Integer = Me.PictureEdit.Image.Width - _EditFrameData.RuleX2Data.Value
                Dim oCenterRightHeight As Integer = _EditFrameData.RuleY2Data.Value - _EditFrameData.RuleY1Data.Value
                Dim OCenterRightX As Integer = _EditFrameData.RuleX2Data.Value
                Dim OCenterRightY As Integer = _EditFrameData.RuleY1Data.Value

                Dim oCenterBottomLeftWidth As Integer = _EditFrameData.RuleX1Data.Value
                Dim oCenterBottomLeftHeight As Integer = Me.PictureEdit.Image.Height - _EditFrameData.RuleY2Data.Value
                Dim OCenterBottomLeftX As Integer = 0
                Dim OCenterBottomLeftY As Integer = _EditFrameData.RuleY2Data.Value

                Dim oCenterBottomCenterWidth As Integer = _EditFrameData.RuleX2Data.Value - _EditFrameData.RuleX1Data.Value
                Dim oCenterBottomCenterHeight As Integer = Me.PictureEdit.Image.Height - _EditFrameData.RuleY2Data.Value
                Dim OCenterBottomCenterX As Integer = _EditFrameData.RuleX1Data.Value
                Dim OCenterBottomCenterY As Integer = _EditFrameData.RuleY2Data.Value

                Dim oCenterBottomRightWidth As Integer = Me.PictureEdit.Image.Width - _EditFrameData.RuleX2Data.Value
                Dim oCenterBottomRightHeight As Integer = Me.PictureEdit.Image.Height - _EditFrameData.RuleY2Data.Value
                Dim OCenterBottomRightX As Integer = _EditFrameData.RuleX2Data.Value
                Dim OCenterBottomRightY As Integer = _EditFrameData.RuleY2Data.Value

                'Les styles margin Padding
                If ItemRequirementState.Key = StylesManager.StylesZone.EnuStyleState.Normal Then
                    ' Layout is written only for the Normal state, so other states supply only
                    ' their images on the same geometry. Padding equals the border thickness on
                    ' each side, which is 30px on every side in the example above.
                    With stylesSkin.BaseDiv("DEFAULT")
                        .Padding.Left.SetCss(_EditFrameData.RuleX1Data.Value & "px")
                        .Padding.Right.SetCss(Me.PictureEdit.Image.Width - _EditFrameData.RuleX2Data.Value & "px")
                        .Padding.Top.SetCss(_EditFrameData.RuleY1Data.Value & "px")
                        .Padding.Bottom.SetCss(Me.PictureEdit.Image.Height - _EditFrameData.RuleY2Data.Value & "px")

                        ' A corner is written only when both of its sides are nonzero, and a side
                        ' strip only when its thickness is nonzero; X1 = 0 drops both left corners
                        ' and the left side.
                        If oTopLeftWidth <> 0 AndAlso oTopLeftHeight <> 0 Then
                            StylesCornerTopLeft.Top.SetCss("0px")
                            StylesCornerTopLeft.Left.SetCss("0px")
                            StylesCornerTopLeft.Width.SetCss(oTopLeftWidth & "px")
                            StylesCornerTopLeft.Height.SetCss(oTopLeftHeight & "px")
                            StylesCornerTopLeft.Background.Repeat = StylesManager.CssItems.CssEnum.Repeat.no_repeat
                        End If

                        If oTopCenterHeight <> 0 Then
                            StylesSideTop.Top.SetCss("0px")
                            ' The top strip is anchored by left and right offsets instead of a
                            ' width, so it stretches with the element and tiles horizontally; the
                            ' side strips do the same vertically with top and bottom.
                            StylesSideTop.Left.SetCss(oTopLeftWidth & "px")
                            StylesSideTop.Right.SetCss(oTopRightWidth & "px")
                            StylesSideTop.Height.SetCss(oTopCenterHeight & "px")
                            StylesSideTop.Background.Repeat = StylesManager.CssItems.CssEnum.Repeat.repeat_x
                        End If

                        If oTopRightWidth <> 0 AndAlso oTopRightHeight <> 0 Then
                            StylesCornerTopRight.Top.SetCss("0px")
                            StylesCornerTopRight.Right.SetCss("0px")
                            StylesCornerTopRight.Width.SetCss(oTopRightWidth & "px")
                            StylesCornerTopRight.Height.SetCss(oTopRightHeight & "px")
                            StylesCornerTopRight.Background.Repeat = StylesManager.CssItems.CssEnum.Repeat.no_repeat
                        End If

                        If oCenterLeftWidth <> 0 Then
                            StylesSideLeft.Top.SetCss(oTopLeftHeight & "px")
                            StylesSideLeft.Left.SetCss("0px")
                            StylesSideLeft.Bottom.SetCss(oCenterBottomLeftHeight & "px")
                            StylesSideLeft.Width.SetCss(oCenterLeftWidth & "px")
                            StylesSideLeft.Background.Repeat = StylesManager.CssItems.CssEnum.Repeat.repeat_y
                        End If

                        If oCenterRightWidth <> 0 Then
                            StylesSideRight.Top.SetCss(oTopRightHeight & "px")
                            StylesSideRight.Right.SetCss("0px")
                            StylesSideRight.Width.SetCss(oCenterRightWidth & "px")
                            StylesSideRight.Bottom.SetCss(oCenterBottomRightHeight & "px")
                            StylesSideRight.Background.Repeat = StylesManager.CssItems.CssEnum.Repeat.repeat_y
                        End If

                        If oCenterBottomLeftWidth <> 0 AndAlso oCenterBottomLeftHeight <> 0 Then
                            StylesCornerBottomLeft.Bottom.SetCss("0px")
                            StylesCornerBottomLeft.Left.SetCss("0px")
                            StylesCornerBottomLeft.Width.SetCss(oCenterBottomLeftWidth & "px")
                            StylesCornerBottomLeft.Height.SetCss(oCenterBottomLeftHeight & "px")
                            StylesCornerBottomLeft.Background.Repeat = StylesManager.CssItems.CssEnum.Repeat.no_repeat
                        End If

                        If oCenterBottomCenterHeight <> 0 Then
                            StylesSideBottom.Bottom.SetCss("0px")
                            StylesSideBottom.Left.SetCss(oCenterBottomLeftWidth & "px")
                            StylesSideBottom.Right.SetCss(oCenterBottomRightWidth & "px")
                            StylesSideBottom.Height.SetCss(oCenterBottomCenterHeight & "px")
                            StylesSideBottom.Background.Repeat = StylesManager.CssItems.CssEnum.Repeat.repeat_x
                        End If

                        If oCenterBottomRightHeight <> 0 AndAlso oCenterBottomRightWidth <> 0 Then
                            StylesCornerBottomRight.Bottom.SetCss("0px")
                            StylesCornerBottomRight.Right.SetCss("0px")
                            StylesCornerBottomRight.Width.SetCss(oCenterBottomRightWidth & "px")
                            StylesCornerBottomRight.Height.SetCss(oCenterBottomRightHeight & "px")
                            StylesCornerBottomRight.Background.Repeat = StylesManager.CssItems.CssEnum.Repeat.no_repeat
                        End If

                        If _EditFrameData.ExportBackground Then
                            StylesBackground.Background.Repeat = StylesManager.CssItems.CssEnum.Repeat.repeat
                        End If
                        ' Elements resized only in width, or not at all, get a centre minimum
                        ' height equal to the middle band, Y2 − Y1, which is 40 in the example.
                        If stylesSkin.Element.TypeResize = WebElement.Elements.ElementBase.EnuTypeResize.Width Or stylesSkin.Element.TypeResize = WebElement.Elements.ElementBase.EnuTypeResize.None Then
                            StylesBackground.MinHeight.SetCss(CStr(oCenterLeftHeight))
                        End If


                    End With
                End If

                ' Fresh links are created for the eight border pieces on every state before any
                ' image is attached, so a state whose picture is Nothing ends up with empty links.
                ' The background link is replaced only when ExportBackground is set.
                StylesCornerTopLeft.Background.ImageLink = New LinksManager.Link
                StylesSideTop.Background.ImageLink = New LinksManager.Link
                StylesCornerTopRight.Background.ImageLink = New LinksManager.Link
                StylesSideLeft.Background.ImageLink = New LinksManager.Link
                StylesSideRight.Background.ImageLink = New LinksManager.Link
                StylesCornerBottomLeft.Background.ImageLink = New LinksManager.Link
                StylesSideBottom.Background.ImageLink = New LinksManager.Link
                StylesCornerBottomRight.Background.ImageLink = New LinksManager.Link

                If Not ItemRequirementState.Value Is Nothing Then
                    'TopLeft
                    If oTopLeftWidth <> 0 AndAlso oTopLeftHeight <> 0 Then
                        ' Each piece crops its own clone of the state's image, so the image kept
                        ' in StyleStateImage keeps its full size; the OBitmap is disposed once the
                        ' resource has been created.
                        Dim bmp As New OBitmap(CType(ItemRequirementState.Value.Clone, Bitmap))
                        bmp.Crop(OTopLeftX, OTopLeftY, oTopLeftWidth, oTopLeftHeight)
                        ' The resource file name comes from the link just created and the state's
                        ' extension.
                        StylesCornerTopLeft.Background.ImageLink.CreateAutoRessourceByBitmap(LinksManager.Link.EnuLinkType.SkinImage, bmp.Bitmap, NewImagePath(StylesCornerTopLeft.Background.ImageLink, ItemRequirementState.Value, ExtImage), Nothing)
                        bmp.Dispose()
                    End If
                    'TopCenter
                    If oTopCenterHeight <> 0 Then
                        Dim bmp As New OBitmap(CType(ItemRequirementState.Value.Clone, Bitmap))
                        bmp.Crop(oTopCenterX, oTopCenterY, oTopCenterWidth, oTopCenterHeight)
                        StylesSideTop.Background.ImageLink.CreateAutoRessourceByBitmap(LinksManager.Link.EnuLinkType.SkinImage, bmp.Bitmap, NewImagePath(StylesSideTop.Background.ImageLink, ItemRequirementState.Value, ExtImage), Nothing)
                        bmp.Dispose()
                    End If
                    'TopRight
                    If oTopRightWidth <> 0 AndAlso oTopRightHeight <> 0 Then
                        Dim bmp As New OBitmap(CType(ItemRequirementState.Value.Clone, Bitmap))
                        bmp.Crop(oTopRightX, oTopRightY, oTopRightWidth, oTopRightHeight)
                        StylesCornerTopRight.Background.ImageLink.CreateAutoRessourceByBitmap(LinksManager.Link.EnuLinkType.SkinImage, bmp.Bitmap, NewImagePath(StylesCornerTopRight.Background.ImageLink, ItemRequirementState.Value, ExtImage), Nothing)
                        bmp.Dispose()
                    End If
                    'Left
                    If oCenterLeftWidth <> 0 Then
                        Dim bmp As New OBitmap(CType(ItemRequirementState.Value.Clone, Bitmap))
                        bmp.Crop(OCenterLeftX, OCenterLeftY, oCenterLeftWidth, oCenterLeftHeight)
                        StylesSideLeft.Background.ImageLink.CreateAutoRessourceByBitmap(LinksManager.Link.EnuLinkType.SkinImage, bmp.Bitmap, NewImagePath(StylesSideLeft.Background.ImageLink, ItemRequirementState.Value, ExtImage), Nothing)
                        bmp.Dispose()
                    End If
                    'Right
                    If oCenterRightWidth <> 0 Then
                        Dim bmp As New OBitmap(CType(ItemRequirementState.Value.Clone, Bitmap))
                        bmp.Crop(OCenterRightX, OCenterRightY, oCenterRightWidth, oCenterRightHeight)
                        StylesSideRight.Background.ImageLink.CreateAutoRessourceByBitmap(LinksManager.Link.EnuLinkType.SkinImage, bmp.Bitmap, NewImagePath(StylesSideRight.Background.ImageLink, ItemRequirementState.Value, ExtImage), Nothing)
                        bmp.Dispose()
                    End If
                    'BottomLeft
                    If oCenterBottomLeftWidth <> 0 AndAlso oCenterBottomLeftHeight <> 0 Then
                        Dim bmp As New OBitmap(CType(ItemRequirementState.Value.Clone, Bitmap))
                        bmp.Crop(OCenterBottomLeftX, OCenterBottomLeftY, oCenterBottomLeftWidth, oCenterBottomLeftHeight)
                        StylesCornerBottomLeft.Background.ImageLink.CreateAutoRessourceByBitmap(LinksManager.Link.EnuLinkType.SkinImage, bmp.Bitmap, NewImagePath(StylesCornerBottomLeft.Background.ImageLink, ItemRequirementState.Value, ExtImage), Nothing)
                        bmp.Dispose()
                    End If
                    'BottomCenter
                    If oCenterBottomCenterHeight <> 0 Then
                        Dim bmp As New OBitmap(CType(ItemRequirementState.Value.Clone, Bitmap))
                        bmp.Crop(OCenterBottomCenterX, OCenterBottomCenterY, oCenterBottomCenterWidth, oCenterBottomCenterHeight)
                        StylesSideBottom.Background.ImageLink.CreateAutoRessourceByBitmap(LinksManager.Link.EnuLinkType.SkinImage, bmp.Bitmap, NewImagePath(StylesSideBottom.Background.ImageLink, ItemRequirementState.Value, ExtImage), Nothing)
                        bmp.Dispose()
                    End If
                    'BottomRight
                    If oCenterBottomRightHeight <> 0 AndAlso oCenterBottomRightWidth <> 0 Then
                        Dim bmp As New OBitmap(CType(ItemRequirementState.Value.Clone, Bitmap))
                        bmp.Crop(OCenterBottomRightX, OCenterBottomRightY, oCenterBottomRightWidth, oCenterBottomRightHeight)
                        StylesCornerBottomRight.Background.ImageLink.CreateAutoRessourceByBitmap(LinksManager.Link.EnuLinkType.SkinImage, bmp.Bitmap, NewImagePath(StylesCornerBottomRight.Background.ImageLink, ItemRequirementState.Value, ExtImage), Nothing)
                        bmp.Dispose()
                    End If
                    'Background
                    If _EditFrameData.ExportBackground Then
                        Dim bmp As New OBitmap(CType(ItemRequirementState.Value.Clone, Bitmap))
                        ' Crops the centre band starting at row Y1, with width X2 − X1 and height
                        ' Y2 − Y1.
                        bmp.Crop(oCenterLeftWidth + 1, OCenterLeftY, oTopCenterWidth, oCenterLeftHeight)
                        StylesBackground.Background.ImageLink = New LinksManager.Link
                        StylesBackground.Background.ImageLink.CreateAutoRessourceByBitmap(LinksManager.Link.EnuLinkType.SkinImage, bmp.Bitmap, NewImagePath(StylesBackground.Background.ImageLink, ItemRequirementState.Value, ExtImage), Nothing)
                        bmp.Dispose()
                    End If
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' Builds a relative resource path from the link's ID and the given extension, so the file name
    ''' follows the link.
    ''' </summary>
    Private Function NewImagePath(ByVal imageLink As zenleTro.WebElement.LinksManager.Link, ByVal sourceImage As Image, ByVal extension As String) As String
        Return "WEFiles/Image/Skin/" & imageLink.ID & extension
    End Function

    ''' <summary>
    ''' Same sequence as OK: save, clear the change flag so FormClosing does not prompt, then close.
    ''' </summary>
    Private Sub ButtonSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBISave.ItemClick
        Save()
        _DialogSave = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Insets all four rules by one typed amount, offering 5 as the default. A trailing "px" is
    ''' accepted, so "5px" on a 200×100 image gives X1 = 5, X2 = 195, Y1 = 5, Y2 = 95.
    ''' </summary>
    Private Sub ButtonAutoRules_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIAutoRules.ItemClick
        Dim strInput As String = InputBox(My.Resources.Text.MsgBox._0172, My.Resources.Text.MsgBox._0173, "5")
        strInput = strInput.Replace("px", "")
        strInput = strInput.Trim
        ' InputBox returns an empty string on Cancel, which lands here and changes nothing.
        If Not strInput = "" Then
            If IsNumeric(strInput) Then
                ' IsNumeric also accepts decimals and negatives: "5.6" becomes 6 through CInt.
                ' "-5" on a 200-wide image gives X1 = −5 and X2 = 205, which SetRuleValue clamps
                ' to 0 and 200.
                Dim IntInputVal As Integer = CInt(strInput)
                _EditFrameData.RuleX1Data.Value = IntInputVal
                _EditFrameData.RuleX2Data.Value = CInt(Me.PictureEdit.Image.Width - IntInputVal)
                _EditFrameData.RuleY1Data.Value = IntInputVal
                _EditFrameData.RuleY2Data.Value = CInt(Me.PictureEdit.Image.Height - IntInputVal)
                SetRuleValue(RuleType.All)
            Else
                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0174, Modules.ModMsgBox.MsgBoxType.Critique, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' When _StyleState is 0, every state image is removed and the dialog returns to the default
    ''' picture and rules. Otherwise only the current state's entry is removed and
    ''' LoadPictureEditImage applies its missing-key fallback.
    ''' </summary>
    Private Sub BBIDeletePicture_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDeletePicture.ItemClick
        If _StyleState = 0 Then
            ' With no keys left, Save and SaveEditFrameData do nothing until an image is imported
            ' again.
            _EditFrameData.StyleStateImage.Clear()
            LoadPictureEditDefaultImage()
            Reload()
            SetRuleDefaultValue()
        Else
            _EditFrameData.StyleStateImage.Remove(_StyleState)
            LoadPictureEditImage()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the data flag in step with the check box; Reload copies it the other way whenever the
    ''' data changes.
    ''' </summary>
    Private Sub BBIExportBackground_CheckedChanged(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles BBIExportBackground.CheckedChanged
        _EditFrameData.ExportBackground = BBIExportBackground.Checked
    End Sub

    ''' <summary>
    ''' Saves, clears the change flag so FormClosing does not prompt, then closes.
    ''' </summary>
    Private Sub Btn_ok_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_ok.Click
        Save()
        _DialogSave = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without saving and without a prompt; a frame deletion already performed in this
    ''' session stays in effect.
    ''' </summary>
    Private Sub btn_cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_cancel.Click
        _DialogSave = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Marking every key as an input key makes the button receive keys such as the arrows as
    ''' ordinary key events instead of the form using them for focus navigation.
    ''' </summary>
    Private Sub Btn_ok_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles Btn_ok.PreviewKeyDown
        e.IsInputKey = True
    End Sub

    ''' <summary>
    ''' Same treatment as the OK button, for the cancel button.
    ''' </summary>
    Private Sub btn_cancel_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles btn_cancel.PreviewKeyDown
        e.IsInputKey = True
    End Sub
End Class
End Namespace
