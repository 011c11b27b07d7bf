' Lets the user cut a frame picture into nine zones by dragging two vertical and two horizontal
' guides over a centred preview, then turns those zones into cropped background images and CSS on
' the selected page elements' skin styles. All editing state lives in one EditFrameData object:
' the image for each style state, the guide values and the preview bounds. It is read from .OEf
' files in the frame structure folder, written back on save, and its ID is stamped into each
' selected element's FrameDataID. On load, Initialize wires the guides, opens the frame named by
' the first selected element, sizes the preview through Reload and then places the guides. Mouse,
' keyboard and bar-edit input all pass through SetRuleValue, which clamps the values and moves the
' guide controls.
Imports ZenleTro.WebElement.StylesManager.StylesZone
Imports ZenleTro.WebElement.StylesManager

Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports System.Drawing
Imports DevExpress.Utils

Imports ZenleTro.Tools
Imports ZenleTro.WebElement
Imports System.Xml.Serialization


Namespace WebElement.Editors.Form
Friend NotInheritable Class FrmSkinEditFrame

    ''' <summary>
    ''' Frame being edited. Opening another frame, starting a new one or deleting replaces this
    ''' object as a whole, so code must read its rule objects again after any of those actions.
    ''' </summary>
    Private _EditFrameData As New EditFrameData
    ''' <summary>
    ''' Guide picked by the last mouse-down. Arrow keys and the X/Y bar edits change this guide's
    ''' Value. It is Nothing when no guide was under the cursor.
    ''' </summary>
    Private _RuleDataSelected As RuleData
    ''' <summary>
    ''' Set on every SetRuleValue call, including the first placement of the guides, so closing the
    ''' form asks whether to save. Only the Save button clears it before closing.
    ''' </summary>
    Private _DialogSave As Boolean

    ''' <summary>
    ''' Style state whose image is shown in the preview and is replaced by import or delete.
    ''' </summary>
    Private _StyleState As StylesZone.EnuStyleState
    ''' <summary>
    ''' Owning page editor. It supplies the selected elements, the style snapshots and the live
    ''' update.
    ''' </summary>
    Private _FrmPageEdit As Forms.FrmPageEdit

    ''' <summary>
    ''' The designer image of PictureEdit, captured in the constructor. It is shown whenever the
    ''' frame has no Normal image.
    ''' </summary>
    Private _DefaultImage As Image

#Region " Barre de menu "

#Region " PMStyleState "
    ''' <summary>
    ''' Builds one checkable popup button per style state, tagged with that state, and seeds
    ''' StyleStateImage at the same time. Normal gets a copy of the current preview image and every
    ''' other state gets Nothing. It runs once from the constructor, before Initialize may replace
    ''' _EditFrameData.
    ''' </summary>
    Private Sub LoadPMStyleState()

        Dim PMItem As DevExpress.XtraBars.BarButtonItem
        For Each EnuStyleState As StylesZone.EnuStyleState In StylesZone.EnuStyleStateList
            PMItem = New DevExpress.XtraBars.BarButtonItem
            AddHandler PMItem.ItemClick, AddressOf PMItem_ItemClick
            PMItem.Caption = StylesZone.GetEnuStyleStateName(EnuStyleState)
            ' The check style plus a group index shared by all these buttons makes them act as one
            ' radio group, so only one state shows as pressed.
            PMItem.ButtonStyle = BarButtonStyle.Check
            PMItem.Tag = EnuStyleState
            PMItem.GroupIndex = 984632
            If _StyleState = EnuStyleState Then PMItem.Down = True

            Me.PMStyleState.AddItem(PMItem)

            If EnuStyleState = StylesZone.EnuStyleState.Normal Then
                ' Image.Clone gives the Normal slot its own copy, so later changes to the preview
                ' image do not alter it.
                _EditFrameData.StyleStateImage.Add(EnuStyleState, Me.PictureEdit.Image.Clone)
            Else
                _EditFrameData.StyleStateImage.Add(EnuStyleState, Nothing)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Presses the menu button whose tag equals the current state. It only sets Down to True and
    ''' relies on the shared group index to release the other buttons.
    ''' </summary>
    Private Sub UpdateSelecPMStyleState()
        For Each MenuItem As DevExpress.XtraBars.BarButtonItemLink In Me.PMStyleState.ItemLinks
            If CType(MenuItem.Item, DevExpress.XtraBars.BarButtonItem).Tag.Equals(_StyleState) Then
                CType(MenuItem.Item, DevExpress.XtraBars.BarButtonItem).Down = True
            End If
        Next
    End Sub

#End Region

#Region " PictureEdit "
    ''' <summary>
    ''' Shows the image captured in the constructor.
    ''' </summary>
    Private Sub LoadPictureEditDefaultImage()
        Me.PictureEdit.Image = _DefaultImage
    End Sub
    ''' <summary>
    ''' Chooses the preview for the current state. A state present with a Nothing value shows an
    ''' empty preview. A missing Normal key falls back to the default image. Any other missing state
    ''' also shows nothing.
    ''' </summary>
    Private Sub LoadPictureEditImage()
        If _EditFrameData.StyleStateImage.ContainsKey(_StyleState) Then
            Me.PictureEdit.Image = _EditFrameData.StyleStateImage(_StyleState)
        ElseIf _StyleState = StylesZone.EnuStyleState.Normal Then
            Me.PictureEdit.Image = _DefaultImage
        Else
            Me.PictureEdit.Image = Nothing
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Switches the state and shows its image. Guides and preview bounds are not recomputed,
    ''' because import only accepts non-Normal images that match the Normal size.
    ''' </summary>
    Private Sub PMItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        _StyleState = CType(e.Item.Tag, Short)
        LoadPictureEditImage()
    End Sub

#Region " BBIStyleState "
    ''' <summary>
    ''' Looks up the frame named by the first selected element and returns True when it is found.
    ''' Otherwise it installs a fresh frame with a new ID and returns False, so Initialize places
    ''' the default guides. At least one element must be selected.
    ''' </summary>
    Private Function OpenEditFrameData() As Boolean
        Dim EditFrameID As String = _FrmPageEdit.Selected.Elements(0).FrameDataID

        ' Besides the lookup, this call rebuilds the Open submenu, so it is useful even when the
        ' ID is empty.
        _EditFrameData = CreateListeFrameData(EditFrameID)

        If _EditFrameData Is Nothing = False Then Return True
        _EditFrameData = New EditFrameData
        Return False
    End Function

    ''' <summary>
    ''' Scans the top level of the frame structure folder for .OEf files and deserializes each one.
    ''' For every readable file it adds a check button to the Open submenu, with a thumbnail when
    ''' that file has a Normal image. It returns the frame whose ID equals FrameDataID, or Nothing
    ''' when none matches or the folder is missing. When several files share the ID, the last one
    ''' read wins.
    ''' </summary>
    Private Function CreateListeFrameData(ByVal FrameDataID As String) As EditFrameData
        Dim StructPath As String = Path.GetStructurePath(zenleTro.Tools.Enu.StructureType.ElemFrame, Tools.Common.GlobalConfiguration.LocalRootPath, "")
        Dim ObjDir As New oeio.DirectoryInfo(StructPath, True, True)
        If ObjDir.Exists(True, True) = True Then
            Dim EditFrameData As EditFrameData = Nothing

            ' Clearing the images and links first keeps repeated calls from duplicating entries.
            ' It also keeps IndexImage, which restarts at 0, in step with the image collection.
            Me.ICOpen64x64.Clear()
            Me.BSIOpen.ClearLinks()

            'Charge la page par defaut
            Dim ButtonDefault As New BarButtonItem
            ' A Nothing tag is how BSIOpenButton recognises the "new frame" entry.
            ButtonDefault.Tag = Nothing
            ButtonDefault.Caption = My.Resources.Text.Other._0065
            Me.BSIOpen.AddItem(ButtonDefault)
            AddHandler ButtonDefault.ItemClick, AddressOf BSIOpenButton

            Dim IndexImage As Integer = 0
            For Each ObjFile As oeio.FileInfo In ObjDir.GetFiles("*.OEf", System.IO.SearchOption.TopDirectoryOnly, True, True, True)
                ' Files that do not deserialize yield Nothing and get no menu entry.
                Dim _EditFrameData As EditFrameData = CType(Serialization.DeserializeFile(ObjFile.FullName(True, True), Serialization.EnuFileType.EditFrameData), EditFrameData)
                If _EditFrameData Is Nothing Then Continue For

                If _EditFrameData.ID.Equals(FrameDataID) = True Then
                    EditFrameData = _EditFrameData
                End If

                Dim Button As New DevExpress.XtraBars.BarCheckItem

                ' IndexImage only advances when a thumbnail is added, so it always points at the
                ' image just added. For example, files A (with image), B (without) and C (with)
                ' use glyph indices 0 and 1.
                If _EditFrameData.StyleStateImage.ContainsKey(StylesZone.EnuStyleState.Normal) = True Then
                    Me.ICOpen64x64.AddImage(_EditFrameData.StyleStateImage(StylesZone.EnuStyleState.Normal))
                    Button.Glyph = Me.ICOpen64x64.Images(IndexImage)
                    IndexImage += 1
                End If

                ' This group index differs from the style-state menu, so the Open entries form
                ' their own radio group.
                Button.GroupIndex = -584155
                ' The tag holds the deserialized object itself. Opening it assigns this same
                ' instance to _EditFrameData, so later edits change the object kept in the menu.
                Button.Tag = _EditFrameData
                Button.Caption = _EditFrameData.FileName
                Me.BSIOpen.AddItem(Button)
                AddHandler Button.ItemClick, AddressOf BSIOpenButton

            Next

            Return EditFrameData
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' A Nothing tag starts a new frame at the Normal state with default guides. Any other tag
    ''' loads that frame and places its stored guides. Reload runs first because it recomputes the
    ''' preview bounds that guide positions are measured from.
    ''' </summary>
    Private Sub BSIOpenButton(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        If e.Item.Tag Is Nothing Then
            _EditFrameData = New EditFrameData
            _StyleState = EnuStyleState.Normal
            Reload()
            SetRuleDefaultValue()
        Else
            _EditFrameData = CType(e.Item.Tag, EditFrameData)
            Reload()
            SetRuleValue(RuleType.All)
        End If
    End Sub
    ''' <summary>
    ''' Acts only when the current frame's file exists and the user confirms. It then deletes the
    ''' file, rebuilds the Open list, clears the frame styles through StylesUtils.DeleteCadre,
    ''' empties FrameDataID on every selected element, and restarts with a new frame, the default
    ''' image and default guides.
    ''' </summary>
    Private Sub BBIDelete_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDelete.ItemClick
        Dim StrPath As String = Path.GetStructurePath(zenleTro.Tools.Enu.StructureType.ElemFrame, Tools.Common.GlobalConfiguration.LocalRootPath, "")
        Dim ClassPath As String = Path.CombinePath(StrPath, _EditFrameData.ID & ".OEf", "/"c)

        ' A non-zero result from Exists is taken to mean the file is there.
        If oeio.File.Exists(ClassPath, True, True) <> 0 Then
            Dim Dialog As DialogResult = ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0190, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "")
            If Dialog = DialogResult.Yes Then
                'Supprimer le fichier
                oeio.File.Delete(ClassPath, False, False)

                'Actualiser la liste
                CreateListeFrameData(String.Empty)

                'Supprimer les cadres
                StylesUtils.DeleteCadre()

                'Mettre le cadre par defaut
                For Each _Element As WebElement.Elements.ElementBase In _FrmPageEdit.Selected.Elements
                    _Element.FrameDataID = String.Empty
                Next

                _EditFrameData = New EditFrameData

                ' The new frame has no Normal entry, so Reload also ends up on the default image.
                ' Sizing and bounds then follow that image.
                LoadPictureEditDefaultImage()

                Reload()
                SetRuleDefaultValue()
            End If
        End If
    End Sub
#End Region

#Region " Save "
    ''' <summary>
    ''' Does nothing while no state image exists. Otherwise it creates the folder if needed and
    ''' serializes the frame to &lt;ID&gt;.OEf. Only when serialization reports success does it
    ''' write the ID into each selected element, so elements never name a file that was not written.
    ''' </summary>
    Private Sub SaveEditFrameData()
        If _EditFrameData.StyleStateImage.Count = 0 Then Exit Sub

        Dim StylePath As String = Path.GetStructurePath(zenleTro.Tools.Enu.StructureType.ElemFrame, Tools.Common.GlobalConfiguration.LocalRootPath, "")
        oeio.Directory.CreateDirectory(StylePath, False, False)

        Dim ClassPath As String = Path.CombinePath(StylePath, _EditFrameData.ID & ".OEf", "/"c)

        If Serialization.SerializeFile(_EditFrameData, ClassPath) = True Then
            For Each Element As WebElement.Elements.ElementBase In _FrmPageEdit.Selected.Elements
                Element.FrameDataID = _EditFrameData.ID
            Next
        End If
    End Sub
#End Region

#Region " Barre d'outils "
    ''' <summary>
    ''' Takes a Before snapshot of the selected styles, regenerates the frame CSS and images for
    ''' every selected element, takes an After snapshot and pushes a live update to the page editor.
    ''' </summary>
    Friend Sub CreateCadre()
        _FrmPageEdit.AddSnapShootSelectedStyles(Forms.FrmPageEdit.SnapShoot.EnuSnapShootType.Before)

        For Each Element As WebElement.Elements.ElementBase In _FrmPageEdit.Selected.Elements
            CreateCss(Element.StylesSkin)
        Next

        _FrmPageEdit.AddSnapShootSelectedStyles(Forms.FrmPageEdit.SnapShoot.EnuSnapShootType.After)
        _FrmPageEdit.LiveUpdateStylesSelected()
    End Sub
#End Region

#End Region

#Region " Load Form "
    ''' <summary>
    ''' Captures the designer image as the default before LoadPMStyleState copies it into the Normal
    ''' slot. Guide wiring and frame loading wait for the Load event.
    ''' </summary>
    Public Sub New(ByVal FrmPageEdit As Forms.FrmPageEdit)
        MyBase.new()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _StyleState = EnuStyleState.Normal
        _FrmPageEdit = FrmPageEdit
        _DefaultImage = Me.PictureEdit.Image

        LoadPMStyleState()
    End Sub

    ''' <summary>
    ''' Converts the mouse position to panel client coordinates and flags at most one guide as
    ''' hovered. The test covers a band 5 px either side using strict comparisons, so a guide at 100
    ''' is hit from 96 to 104. Guides are tested in the order X1, X2, Y1, Y2 and the first hit wins.
    ''' For example, a cursor at 103 with X1 at 100 and X2 at 106 selects X1.
    ''' </summary>
    Private Sub DetectOverRule()
        Dim PointCursorPictureEdit As Point = Me.PanelPictureEdit.PointToClient(System.Windows.Forms.Control.MousePosition)
        ' All flags are cleared first so a guide stays flagged only while the cursor is near it.
        _EditFrameData.RuleX1Data.IsOver = False
        _EditFrameData.RuleX2Data.IsOver = False
        _EditFrameData.RuleY1Data.IsOver = False
        _EditFrameData.RuleY2Data.IsOver = False

        'RuleX1
        If PointCursorPictureEdit.X > RuleX1.Left - 5 And PointCursorPictureEdit.X < RuleX1.Left + 5 Then
            Me.PanelPictureEdit.Cursor = Cursors.VSplit
            _EditFrameData.RuleX1Data.IsOver = True
            Exit Sub
        End If

        'RuleX2
        If PointCursorPictureEdit.X > RuleX2.Left - 5 And PointCursorPictureEdit.X < RuleX2.Left + 5 Then
            Me.PanelPictureEdit.Cursor = Cursors.VSplit
            _EditFrameData.RuleX2Data.IsOver = True
            Exit Sub
        End If

        'RuleY1
        If PointCursorPictureEdit.Y > RuleY1.Top - 5 And PointCursorPictureEdit.Y < RuleY1.Top + 5 Then
            Me.PanelPictureEdit.Cursor = Cursors.HSplit
            _EditFrameData.RuleY1Data.IsOver = True
            Exit Sub
        End If

        'RuleY2
        If PointCursorPictureEdit.Y > RuleY2.Top - 5 And PointCursorPictureEdit.Y < RuleY2.Top + 5 Then
            Me.PanelPictureEdit.Cursor = Cursors.HSplit
            _EditFrameData.RuleY2Data.IsOver = True
            Exit Sub
        End If

        ' No guide is within reach.
        Me.PanelPictureEdit.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Places each guide 30 px in from its image edge. A 200x120 image gives X1 30, X2 170, Y1 30,
    ''' Y2 90. ActivateRule then runs with whatever hover flags are current, which normally
    ''' deselects every guide.
    ''' </summary>
    Private Sub SetRuleDefaultValue()
        _EditFrameData.RuleX1Data.Value = 30
        _EditFrameData.RuleX2Data.Value = PictureEdit.Image.Width - 30
        _EditFrameData.RuleY1Data.Value = 30
        _EditFrameData.RuleY2Data.Value = PictureEdit.Image.Height - 30

        SetRuleValue(RuleType.All)
        ActivateRule()
    End Sub
    ''' <summary>
    ''' Tells SetRuleValue which guide to process. All processes the four guides in the order X1,
    ''' X2, Y1, Y2. Each RuleData carries its own value so keyboard and bar edits reach the right
    ''' branch.
    ''' </summary>
    Private Enum RuleType As Integer
        X1 = 0
        X2 = 1
        Y1 = 2
        Y2 = 3
        All = 4
    End Enum

    ''' <summary>
    ''' Clamps the chosen guide or guides and moves the guide controls to the preview bounds plus
    ''' the value. X1 stays within 0 to X2-10, and X2 within X1+10 to the image width; Y works the
    ''' same way against the height. With All, X1 is clamped before X2, so X2 is checked against the
    ''' already clamped X1. The bar edits are updated inside BeginUpdate and EndUpdate.
    ''' </summary>
    Private Sub SetRuleValue(ByVal RuleType As RuleType)
        _DialogSave = True
        Me.BarEditX.BeginUpdate()
        Me.BarEditY.BeginUpdate()

        If RuleType = RuleType.X1 Or RuleType = RuleType.All Then
            ' This keeps at least 10 px between the two vertical guides. With X2 at 170, dragging
            ' X1 to 165 stores 160.
            If _EditFrameData.RuleX1Data.Value > _EditFrameData.RuleX2Data.Value - 10 Then
                _EditFrameData.RuleX1Data.Value = _EditFrameData.RuleX2Data.Value - 10
            End If

            ' Zero or negative values are pinned to 0, and the guide control is drawn 1 px inside
            ' the left edge of the preview.
            If _EditFrameData.RuleX1Data.Value <= 0 Then
                _EditFrameData.RuleX1Data.Value = 0
                Me.RuleX1.Left = _EditFrameData.PictureImageLimit.MinX + 1
            Else
                Me.RuleX1.Left = _EditFrameData.PictureImageLimit.MinX + _EditFrameData.RuleX1Data.Value
            End If
            ' BarEditX shows the last X guide processed, so after All it shows X2, and BarEditY
            ' likewise shows Y2.
            Me.BarEditX.EditValue = _EditFrameData.RuleX1Data.Value
        End If

        If RuleType = RuleType.X2 Or RuleType = RuleType.All Then
            If _EditFrameData.RuleX2Data.Value < _EditFrameData.RuleX1Data.Value + 10 Then
                _EditFrameData.RuleX2Data.Value = _EditFrameData.RuleX1Data.Value + 10
            End If

            ' Values at or past the image width, or a value of 0, become the full width. The
            ' control goes to MaxX - 2, which equals MinX + image width because the preview is 2
            ' px wider than the image. For example, width 200 with 205 stores 200.
            If _EditFrameData.RuleX2Data.Value >= PictureEdit.Image.Width Or _EditFrameData.RuleX2Data.Value = 0 Then
                _EditFrameData.RuleX2Data.Value = PictureEdit.Image.Width
                Me.RuleX2.Left = _EditFrameData.PictureImageLimit.MaxX - 2
            Else
                Me.RuleX2.Left = _EditFrameData.PictureImageLimit.MinX + _EditFrameData.RuleX2Data.Value
            End If
            Me.BarEditX.EditValue = _EditFrameData.RuleX2Data.Value
        End If

        ' Same rules as X1, applied vertically against Y2.
        If RuleType = RuleType.Y1 Or RuleType = RuleType.All Then
            If _EditFrameData.RuleY1Data.Value > _EditFrameData.RuleY2Data.Value - 10 Then
                _EditFrameData.RuleY1Data.Value = _EditFrameData.RuleY2Data.Value - 10
            End If

            If _EditFrameData.RuleY1Data.Value <= 0 Then
                _EditFrameData.RuleY1Data.Value = 0
                Me.RuleY1.Top = _EditFrameData.PictureImageLimit.MinY + 1
            Else
                Me.RuleY1.Top = _EditFrameData.PictureImageLimit.MinY + _EditFrameData.RuleY1Data.Value
            End If
            Me.BarEditY.EditValue = _EditFrameData.RuleY1Data.Value
        End If

        ' Same rules as X2, applied against the image height.
        If RuleType = RuleType.Y2 Or RuleType = RuleType.All Then
            If _EditFrameData.RuleY2Data.Value < _EditFrameData.RuleY1Data.Value + 10 Then
                _EditFrameData.RuleY2Data.Value = _EditFrameData.RuleY1Data.Value + 10
            End If

            If _EditFrameData.RuleY2Data.Value >= PictureEdit.Image.Height Or _EditFrameData.RuleY2Data.Value = 0 Then
                _EditFrameData.RuleY2Data.Value = PictureEdit.Image.Height
                Me.RuleY2.Top = _EditFrameData.PictureImageLimit.MaxY - 2
            Else
                Me.RuleY2.Top = _EditFrameData.PictureImageLimit.MinY + _EditFrameData.RuleY2Data.Value
            End If
            Me.BarEditY.EditValue = _EditFrameData.RuleY2Data.Value
        End If

        Me.BarEditX.EndUpdate()
        Me.BarEditY.EndUpdate()

    End Sub

    ''' <summary>
    ''' Turns each guide into a 1 px grey line starting at the panel's top or left edge; Resize sets
    ''' its length. Mouse events from the guides and from PictureEdit go to the panel handlers, so
    ''' dragging works whatever control is under the cursor. Guide key events go to the form
    ''' handler, because ActivateRule gives the picked guide focus. Handlers are added on each call,
    ''' and Initialize is the only caller.
    ''' </summary>
    Private Sub ConfigRule()
        'RuleX1
        Me.RuleX1.Width = 1
        Me.RuleX1.Top = 0
        Me.RuleX1.Cursor = Cursors.VSplit
        Me.RuleX1.BackColor = Color.Gray
        AddHandler Me.RuleX1.MouseDown, AddressOf PanelPictureEdit_MouseDown
        AddHandler Me.RuleX1.MouseMove, AddressOf PanelPictureEdit_MouseMove
        AddHandler Me.RuleX1.MouseUp, AddressOf PanelPictureEdit_MouseUp
        AddHandler Me.RuleX1.KeyDown, AddressOf FrmSkinEditFrame_KeyDown

        'RuleX2
        Me.RuleX2.Width = 1
        Me.RuleX2.Top = 0
        Me.RuleX2.Cursor = Cursors.VSplit
        Me.RuleX2.BackColor = Color.Gray
        AddHandler Me.RuleX2.MouseDown, AddressOf PanelPictureEdit_MouseDown
        AddHandler Me.RuleX2.MouseMove, AddressOf PanelPictureEdit_MouseMove
        AddHandler Me.RuleX2.MouseUp, AddressOf PanelPictureEdit_MouseUp
        AddHandler Me.RuleX2.KeyDown, AddressOf FrmSkinEditFrame_KeyDown

        'RuleY1
        Me.RuleY1.Height = 1
        Me.RuleY1.Left = 0
        Me.RuleY1.Cursor = Cursors.HSplit
        Me.RuleY1.BackColor = Color.Gray
        AddHandler Me.RuleY1.MouseDown, AddressOf PanelPictureEdit_MouseDown
        AddHandler Me.RuleY1.MouseMove, AddressOf PanelPictureEdit_MouseMove
        AddHandler Me.RuleY1.MouseUp, AddressOf PanelPictureEdit_MouseUp
        AddHandler Me.RuleY1.KeyDown, AddressOf FrmSkinEditFrame_KeyDown

        'RuleY2
        Me.RuleY2.Height = 1
        Me.RuleY2.Left = 0
        Me.RuleY2.Cursor = Cursors.HSplit
        Me.RuleY2.BackColor = Color.Gray
        AddHandler Me.RuleY2.MouseDown, AddressOf PanelPictureEdit_MouseDown
        AddHandler Me.RuleY2.MouseMove, AddressOf PanelPictureEdit_MouseMove
        AddHandler Me.RuleY2.MouseUp, AddressOf PanelPictureEdit_MouseUp
        AddHandler Me.RuleY2.KeyDown, AddressOf FrmSkinEditFrame_KeyDown

        'Picture
        AddHandler Me.PictureEdit.MouseDown, AddressOf PanelPictureEdit_MouseDown
        AddHandler Me.PictureEdit.MouseMove, AddressOf PanelPictureEdit_MouseMove
        AddHandler Me.PictureEdit.MouseUp, AddressOf PanelPictureEdit_MouseUp

    End Sub

    ''' <summary>
    ''' Because SetRuleValue already ran while the form loaded, the question appears on every close
    ''' that does not come through the Save button. Answering No closes without saving; closing is
    ''' never cancelled.
    ''' </summary>
    Private Sub FrmSkinEditFrame_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _DialogSave = True Then
            Dim Dialog As DialogResult = ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0169, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "")
            If Dialog = DialogResult.Yes Then Save()
        End If
    End Sub
    ''' <summary>
    ''' Runs only when some state image exists. It forces the Normal state and its image first,
    ''' because CreateCss exits when the preview is empty and takes its crop sizes from the preview
    ''' image. It then writes the CSS and the file.
    ''' </summary>
    Private Sub Save()
        If _EditFrameData.StyleStateImage.Count > 0 Then
            _StyleState = EnuStyleState.Normal
            LoadPictureEditImage()
            CreateCadre()
            SaveEditFrameData()
        End If
    End Sub

    ''' <summary>
    ''' Arrow keys nudge the selected guide by 1 px: Left and Up subtract, Right and Down add,
    ''' whatever the axis. SetRuleValue re-clamps, so with X2 at 170 and X1 at 160, pressing Right
    ''' gives 161 and then back to 160.
    ''' </summary>
    Private Sub FrmSkinEditFrame_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If _RuleDataSelected Is Nothing = False Then
            Select Case e.KeyCode
                Case Keys.Left, Keys.Up
                    _RuleDataSelected.Value = _RuleDataSelected.Value - 1
                    SetRuleValue(_RuleDataSelected.RuleType)
                Case Keys.Right, Keys.Down
                    _RuleDataSelected.Value = _RuleDataSelected.Value + 1
                    SetRuleValue(_RuleDataSelected.RuleType)
            End Select
        End If
    End Sub

#End Region

#Region " Initialize "
    ''' <summary>
    ''' The order matters. Guides are wired first, then the frame is chosen, and Reload sizes the
    ''' preview and computes its bounds. Only then are guides placed from stored or default values,
    ''' because SetRuleValue measures positions from those bounds.
    ''' </summary>
    Private Sub Initialize()
        ConfigRule()

        Dim IsEditedFrame As Boolean = OpenEditFrameData()
        Reload()

        If IsEditedFrame = True Then
            SetRuleValue(RuleType.All)
        Else
            SetRuleDefaultValue()
        End If
    End Sub
    ''' <summary>
    ''' Brings every control in line with the current frame. The BBIState button is enabled only
    ''' with a Normal image, and delete only when the frame's file exists. A new frame has a fresh
    ''' ID, so delete stays off until it is saved. Size, position and bounds are computed in that
    ''' order because each uses the one before.
    ''' </summary>
    Private Sub Reload()
        UpdateSelecPMStyleState()

        If _EditFrameData.StyleStateImage.ContainsKey(StylesZone.EnuStyleState.Normal) = True Then
            Me.BBIState.Enabled = True
        Else
            Me.BBIState.Enabled = False
        End If

        Dim StylePath As String = Path.GetStructurePath(zenleTro.Tools.Enu.StructureType.ElemFrame, Tools.Common.GlobalConfiguration.LocalRootPath, "")
        Dim ClassPath As String = Path.CombinePath(StylePath, _EditFrameData.ID & ".OEf", "/"c)
        If oeio.File.Exists(ClassPath, True, True) <> 0 Then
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
#End Region

#Region " Load "
    Private Sub FrmSkinEditFrame_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Initialize()
    End Sub
#End Region

#Region " Gestion de l'affichage "
    Private Sub SetPictureImageLimit()
        ' Assumes the preview is centred and records its rectangle in panel coordinates. A panel
        ' 400 wide with a preview 202 wide gives MinX 99 and MaxX 301. The division yields a
        ' Double, which is rounded to the nearest integer, halves to even, when assigned.
        _EditFrameData.PictureImageLimit.MinX = (Me.PanelPictureEdit.ClientSize.Width - Me.PictureEdit.Width) / 2
        _EditFrameData.PictureImageLimit.MaxX = _EditFrameData.PictureImageLimit.MinX + Me.PictureEdit.Width

        _EditFrameData.PictureImageLimit.MinY = (Me.PanelPictureEdit.ClientSize.Height - Me.PictureEdit.Height) / 2
        _EditFrameData.PictureImageLimit.MaxY = _EditFrameData.PictureImageLimit.MinY + Me.PictureEdit.Height
    End Sub

    ''' <summary>
    ''' The preview is the image size plus 2 px. SetRuleValue allows for this with MaxX - 2 and MaxY
    ''' - 2.
    ''' </summary>
    Private Sub SetSizePictureEdit()
        Me.PictureEdit.Width = Me.PictureEdit.Image.Width + 2
        Me.PictureEdit.Height = Me.PictureEdit.Image.Height + 2
    End Sub

    ''' <summary>
    ''' Uses the same formula as SetPictureImageLimit, so MinX and MinY match the preview's Left and
    ''' Top.
    ''' </summary>
    Private Sub SetPositionPictureEdit()
        Me.PictureEdit.Left = (Me.PanelPictureEdit.ClientSize.Width - Me.PictureEdit.Width) / 2
        Me.PictureEdit.Top = (Me.PanelPictureEdit.ClientSize.Height - Me.PictureEdit.Height) / 2
    End Sub
#End Region

#Region " Evenement Panel Picture "

    ''' <summary>
    ''' Refreshes the hover flags, then moves every guide whose IsUp is set to the cursor. The
    ''' cursor position is converted to an image offset by subtracting MinX or MinY; for example,
    ''' MinX 99 with the cursor at 150 gives 51. SetRuleValue then clamps the value.
    ''' </summary>
    Private Sub PanelPictureEdit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelPictureEdit.MouseMove
        DetectOverRule()

        Dim PointCursorPictureEdit As Point = Me.PanelPictureEdit.PointToClient(System.Windows.Forms.Control.MousePosition)

        If _EditFrameData.RuleX1Data.IsUp = True Then
            _EditFrameData.RuleX1Data.Value = PointCursorPictureEdit.X - _EditFrameData.PictureImageLimit.MinX
            SetRuleValue(RuleType.X1)
        End If

        If _EditFrameData.RuleX2Data.IsUp = True Then
            _EditFrameData.RuleX2Data.Value = PointCursorPictureEdit.X - _EditFrameData.PictureImageLimit.MinX
            SetRuleValue(RuleType.X2)
        End If

        If _EditFrameData.RuleY1Data.IsUp = True Then
            _EditFrameData.RuleY1Data.Value = PointCursorPictureEdit.Y - _EditFrameData.PictureImageLimit.MinY
            SetRuleValue(RuleType.Y1)
        End If

        If _EditFrameData.RuleY2Data.IsUp = True Then
            _EditFrameData.RuleY2Data.Value = PointCursorPictureEdit.Y - _EditFrameData.PictureImageLimit.MinY
            SetRuleValue(RuleType.Y2)
        End If

    End Sub
    ''' <summary>
    ''' Stops every drag and repaints the panel. The selection and the red colour stay, so keys and
    ''' bar edits still apply to the guide.
    ''' </summary>
    Private Sub PanelPictureEdit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelPictureEdit.MouseUp
        _EditFrameData.RuleX1Data.IsUp = False
        _EditFrameData.RuleX2Data.IsUp = False
        _EditFrameData.RuleY1Data.IsUp = False
        _EditFrameData.RuleY2Data.IsUp = False
        PanelPictureEdit.Refresh()
    End Sub
    ''' <summary>
    ''' Which guide is picked depends on the hover flags set by the last mouse move.
    ''' </summary>
    Private Sub PanelPictureEdit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelPictureEdit.MouseDown
        ActivateRule()
    End Sub

    ''' <summary>
    ''' Blanks and disables both bar edits and clears the selection. Each hovered guide then turns
    ''' red, starts dragging, re-enables its axis edit, becomes the selection, gets its value shown
    ''' again and takes focus; all other guides turn grey. DetectOverRule flags at most one guide,
    ''' so at most one ends up selected.
    ''' </summary>
    Private Sub ActivateRule()
        'Desactivé Edit
        BarEditX.EditValue = ""
        ' An empty string fails TryParse in the EditValueChanged handlers, so blanking the edits
        ' moves no guide.
        BarEditY.EditValue = ""
        BarEditX.Enabled = False
        BarEditY.Enabled = False

        _RuleDataSelected = Nothing

        If _EditFrameData.RuleX1Data.IsOver = True Then
            RuleX1.BackColor = Color.Red
            ' IsUp is set before SetRuleValue refills BarEditX, so the EditValueChanged handler
            ' fired by that refill returns at once.
            _EditFrameData.RuleX1Data.IsUp = True
            BarEditX.Enabled = True
            _RuleDataSelected = _EditFrameData.RuleX1Data
            SetRuleValue(RuleType.X1)
            RuleX1.Focus()
        Else
            RuleX1.BackColor = Color.Gray
            _EditFrameData.RuleX1Data.IsUp = False
        End If

        If _EditFrameData.RuleX2Data.IsOver = True Then
            RuleX2.BackColor = Color.Red
            _EditFrameData.RuleX2Data.IsUp = True
            BarEditX.Enabled = True
            _RuleDataSelected = _EditFrameData.RuleX2Data
            SetRuleValue(RuleType.X2)
            RuleX2.Focus()
        Else
            RuleX2.BackColor = Color.Gray
            _EditFrameData.RuleX2Data.IsUp = False
        End If

        If _EditFrameData.RuleY1Data.IsOver = True Then
            RuleY1.BackColor = Color.Red
            _EditFrameData.RuleY1Data.IsUp = True
            BarEditY.Enabled = True
            _RuleDataSelected = _EditFrameData.RuleY1Data
            SetRuleValue(RuleType.Y1)
            RuleY1.Focus()
        Else
            RuleY1.BackColor = Color.Gray
            _EditFrameData.RuleY1Data.IsUp = False
        End If

        If _EditFrameData.RuleY2Data.IsOver = True Then
            RuleY2.BackColor = Color.Red
            _EditFrameData.RuleY2Data.IsUp = True
            BarEditY.Enabled = True
            _RuleDataSelected = _EditFrameData.RuleY2Data
            SetRuleValue(RuleType.Y2)
            RuleY2.Focus()
        Else
            RuleY2.BackColor = Color.Gray
            _EditFrameData.RuleY2Data.IsUp = False
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Stretches the guides across the panel, centres the preview again and runs ActivateRule with
    ''' the current hover flags. It then recomputes the bounds and re-places all guides, which must
    ''' come after the bounds because guide positions are measured from MinX and MinY.
    ''' </summary>
    Private Sub FrmSkinEditFrame_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        RuleX1.Height = PanelPictureEdit.ClientSize.Height
        RuleX2.Height = PanelPictureEdit.ClientSize.Height
        RuleY1.Width = PanelPictureEdit.ClientSize.Width
        RuleY2.Width = PanelPictureEdit.ClientSize.Width

        SetPositionPictureEdit()
        ActivateRule()
        SetPictureImageLimit()
        SetRuleValue(RuleType.All)
    End Sub

#Region " BarEdit "

    ''' <summary>
    ''' Copies BarEditX into the selected guide, whatever its axis, then clamps it through
    ''' SetRuleValue.
    ''' </summary>
    Private Sub EditXValidating()
        If _RuleDataSelected Is Nothing = False Then
            _RuleDataSelected.Value = Me.BarEditX.EditValue
            SetRuleValue(_RuleDataSelected.RuleType)
        End If
    End Sub

    Private Sub BarEditX_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BarEditX.EditValueChanged
        ' Skipped while an X guide is dragged, because dragging writes BarEditX itself. Text that
        ' is not an integer, such as "" or "12px", is ignored, and a typed number goes to the
        ' selected guide.
        If _EditFrameData.RuleX1Data.IsUp = True Or _EditFrameData.RuleX2Data.IsUp = True Then Exit Sub
        Dim Value As Integer
        If Integer.TryParse(Me.BarEditX.EditValue, Value) = True Then
            If _RuleDataSelected Is Nothing = False Then
                _RuleDataSelected.Value = Value
                SetRuleValue(_RuleDataSelected.RuleType)
            End If
        End If
    End Sub
    Private Sub BarEditY_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BarEditY.EditValueChanged
        ' Same rules as the X edit, for the horizontal guides.
        If _EditFrameData.RuleY1Data.IsUp = True Or _EditFrameData.RuleY2Data.IsUp = True Then Exit Sub

        Dim Value As Integer
        If Integer.TryParse(Me.BarEditY.EditValue, Value) = True Then
            If _RuleDataSelected Is Nothing = False Then
                _RuleDataSelected.Value = Value
                SetRuleValue(_RuleDataSelected.RuleType)
            End If
        End If
    End Sub
#End Region

#Region " Barre de menu "
    ''' <summary>
    ''' The user picks an image file; if OpenBitmap2 returns Nothing, the import stops. Images
    ''' narrower than 20 or shorter than 15 px are refused, and images over 500 px on either side
    ''' need confirmation. In the Normal state the picture becomes the base: its file name is
    ''' stored, the preview is rebuilt and the guides are reset. Other states accept only an image
    ''' of exactly the Normal size.
    ''' </summary>
    Private Sub ButtonImport_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIImportPicture.ItemClick
        Dim openFileDialog1 As New OpenFileDialog()
        openFileDialog1.InitialDirectory = CStr(39)
        openFileDialog1.Filter = "Image Files|*.jpg;*.gif;*.bmp;*.png;*.jpeg"
        openFileDialog1.RestoreDirectory = True

        If openFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim PicturePath As String = openFileDialog1.FileName

            Dim ObitmapImport As OBitmap = Picture.OpenBitmap2(PicturePath, "FrmSkinEditFrame")
            If ObitmapImport Is Nothing Then Exit Sub

            If ObitmapImport.Bitmap.Height < 15 Or ObitmapImport.Bitmap.Width < 20 Then
                ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0170, Modules.ModMsgBox.MsgBoxType.Critique, "")
                Exit Sub
            End If

            If ObitmapImport.Bitmap.Height > 500 Or ObitmapImport.Bitmap.Width > 500 Then
                Dim Dialog As DialogResult = ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0193, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "")
                If Dialog <> DialogResult.Yes Then Exit Sub
            End If


            ' A Normal import changes the image size, so the size, position, bounds and guides are
            ' all recomputed from scratch.
            If _StyleState = EnuStyleState.Normal Then
                Me.BBIState.Enabled = True
                _EditFrameData.FileName = oeio.Path.GetFileName(PicturePath, True, True)
                UpdateStyleStateImage(_StyleState, ObitmapImport.Bitmap, oeio.Path.GetExtension(PicturePath, True, True))

                LoadPictureEditImage()
                SetSizePictureEdit()
                SetPositionPictureEdit()
                SetPictureImageLimit()
                SetRuleDefaultValue()
            Else
                Dim img As Image = _EditFrameData.StyleStateImage(CType(StylesZone.EnuStyleState.Normal, Short))
                ' Every state is cropped with the guides set on the Normal image, so a state image
                ' of a different size is refused.
                If img.Width = ObitmapImport.Bitmap.Width And img.Height = ObitmapImport.Bitmap.Height Then
                    UpdateStyleStateImage(_StyleState, ObitmapImport.Bitmap, oeio.Path.GetExtension(PicturePath, True, True))
                    LoadPictureEditImage()
                Else
                    ZenleTro.Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0171, StylesZone.GetEnuStyleStateName(_StyleState), StylesZone.GetEnuStyleStateName(StylesZone.EnuStyleState.Normal)), Modules.ModMsgBox.MsgBoxType.Critique, "")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Inserts or replaces the image and the file extension for a state. CreateCss later uses the
    ''' extension to name the exported crop files.
    ''' </summary>
    Private Sub UpdateStyleStateImage(ByVal StyleState As StylesZone.EnuStyleState, ByVal Image As Image, ByVal Extension As String)
        If _EditFrameData.StyleStateImage.ContainsKey(StyleState) Then
            _EditFrameData.StyleStateImage(_StyleState) = Image
        Else
            _EditFrameData.StyleStateImage.Add(StyleState, Image)
        End If
        If _EditFrameData.StyleStateImageExtension.ContainsKey(StyleState) Then
            _EditFrameData.StyleStateImageExtension(_StyleState) = Extension
        Else
            _EditFrameData.StyleStateImageExtension.Add(StyleState, Extension)
        End If
    End Sub

    ''' <summary>
    ''' For every stored state it gets the Styles of the nine zones for that state and computes crop
    ''' rectangles from the guides. CSS geometry is written only for Normal. For each state the
    ''' eight border links are reset, and for each state that has an image the zones are cropped and
    ''' linked. Zones with a zero width or height are skipped. Nothing happens while the preview is
    ''' empty.
    ''' </summary>
    Friend Sub CreateCss(ByRef StylesSkin As StylesSkin)
        If PictureEdit.Image Is Nothing Then Exit Sub

        For Each ImageItem As KeyValuePair(Of StylesZone.EnuStyleState, Image) In Me._EditFrameData.StyleStateImage
            ' Falls back to .jpg when no extension was recorded for the state.
            Dim Extension As String = ".jpg"
            If _EditFrameData.StyleStateImageExtension.ContainsKey(ImageItem.Key) = True Then Extension = _EditFrameData.StyleStateImageExtension(ImageItem.Key)

            Dim StylesTopLeft As Styles = StylesSkin.FindStylesZone(StylesSkinBase.EnuBaseZoneName.TopLeft).NewStyles(ImageItem.Key)
            Dim StylesTopCenter As Styles = StylesSkin.FindStylesZone(StylesSkinBase.EnuBaseZoneName.TopCenter).NewStyles(ImageItem.Key)
            Dim StylesTopRight As Styles = StylesSkin.FindStylesZone(StylesSkinBase.EnuBaseZoneName.TopRight).NewStyles(ImageItem.Key)

            Dim StylesLeft As Styles = StylesSkin.FindStylesZone(StylesSkinBase.EnuBaseZoneName.Left).NewStyles(ImageItem.Key)
            Dim StylesRight As Styles = StylesSkin.FindStylesZone(StylesSkinBase.EnuBaseZoneName.Right).NewStyles(ImageItem.Key)

            Dim StylesBottomLeft As Styles = StylesSkin.FindStylesZone(StylesSkinBase.EnuBaseZoneName.BottomLeft).NewStyles(ImageItem.Key)
            Dim StylesBottomCenter As Styles = StylesSkin.FindStylesZone(StylesSkinBase.EnuBaseZoneName.BottomCenter).NewStyles(ImageItem.Key)
            Dim StylesBottomRight As Styles = StylesSkin.FindStylesZone(StylesSkinBase.EnuBaseZoneName.BottomRight).NewStyles(ImageItem.Key)

            Dim StylesContent As Styles = StylesSkin.FindStylesZone(StylesSkinBase.EnuBaseZoneName.Content).NewStyles(ImageItem.Key)

            '###########
            'Crop Value
            '###########

            'TopLeft
            Dim CropTopLeftWidth As Integer = _EditFrameData.RuleX1Data.Value
            ' Corners use the guides directly as sizes. For a 200x120 image with X1 30, X2 170, Y1
            ' 30 and Y2 90: TopLeft is 30x30 at (0,0), TopCenter 140x30 at (30,0) and TopRight
            ' 200-170=30 wide at (170,0).
            Dim CropTopLeftHeight As Integer = _EditFrameData.RuleY1Data.Value
            Dim CropTopLeftX As Integer = 0
            Dim CropTopLeftY As Integer = 0

            'TopCenter
            Dim CropTopCenterWidth As Integer = _EditFrameData.RuleX2Data.Value - _EditFrameData.RuleX1Data.Value
            Dim CropTopCenterHeight As Integer = _EditFrameData.RuleY1Data.Value
            Dim CropTopCenterX As Integer = _EditFrameData.RuleX1Data.Value
            Dim CropTopCenterY As Integer = 0

            'TopRight
            Dim CropTopRightWidth As Integer = PictureEdit.Image.Width - _EditFrameData.RuleX2Data.Value
            Dim CropTopRightHeight As Integer = _EditFrameData.RuleY1Data.Value
            Dim CropTopRightX As Integer = _EditFrameData.RuleX2Data.Value
            Dim CropTopRightY As Integer = 0

            'Left
            Dim CropLeftWidth As Integer = _EditFrameData.RuleX1Data.Value
            ' Side strips span between Y1 and Y2. In the same example, Left and Right are 30x60
            ' starting at y 30, with x 0 and x 170.
            Dim CropLeftHeight As Integer = _EditFrameData.RuleY2Data.Value - _EditFrameData.RuleY1Data.Value
            Dim CropLeftX As Integer = 0
            Dim CropLeftY As Integer = _EditFrameData.RuleY1Data.Value

            'Right
            Dim CropRightWidth As Integer = PictureEdit.Image.Width - _EditFrameData.RuleX2Data.Value
            Dim CropRightHeight As Integer = _EditFrameData.RuleY2Data.Value - _EditFrameData.RuleY1Data.Value
            Dim CropRightX As Integer = _EditFrameData.RuleX2Data.Value
            Dim CropRightY As Integer = _EditFrameData.RuleY1Data.Value

            'BottomLeft
            Dim CropBottomLeftWidth As Integer = _EditFrameData.RuleX1Data.Value
            ' Bottom row heights are the image height minus Y2, 120-90=30 in the example, starting
            ' at y 90.
            Dim CropBottomLeftHeight As Integer = PictureEdit.Image.Height - _EditFrameData.RuleY2Data.Value
            Dim CropBottomLeftX As Integer = 0
            Dim CropBottomLeftY As Integer = _EditFrameData.RuleY2Data.Value

            'BottomCenter
            Dim CropBottomCenterWidth As Integer = _EditFrameData.RuleX2Data.Value - _EditFrameData.RuleX1Data.Value
            Dim CropBottomCenterHeight As Integer = PictureEdit.Image.Height - _EditFrameData.RuleY2Data.Value
            Dim CropBottomCenterX As Integer = _EditFrameData.RuleX1Data.Value
            Dim CropBottomCenterY As Integer = _EditFrameData.RuleY2Data.Value

            'BottomRight
            Dim CropBottomRightWidth As Integer = PictureEdit.Image.Width - _EditFrameData.RuleX2Data.Value
            Dim CropBottomRightHeight As Integer = PictureEdit.Image.Height - _EditFrameData.RuleY2Data.Value
            Dim CropBottomRightX As Integer = _EditFrameData.RuleX2Data.Value
            Dim CropBottomRightY As Integer = _EditFrameData.RuleY2Data.Value

            '##############
            'CSS Hauteur/Largeur
            '################
            If ImageItem.Key = StylesZone.EnuStyleState.Normal Then

                ' Geometry is written only once, for Normal, because every state shares its size
                ' and guides. The base div padding reserves the border thickness around the
                ' content: 30px on every side in the example.
                Dim StylesBaseDiv As Styles = StylesSkin.BaseDiv.BaseStyles
                'Espace reserver au contenu
                StylesBaseDiv.Padding.Left.SetCss(_EditFrameData.RuleX1Data.Value & "px")
                StylesBaseDiv.Padding.Right.SetCss(PictureEdit.Image.Width - _EditFrameData.RuleX2Data.Value & "px")
                StylesBaseDiv.Padding.Top.SetCss(_EditFrameData.RuleY1Data.Value & "px")
                StylesBaseDiv.Padding.Bottom.SetCss(PictureEdit.Image.Height - _EditFrameData.RuleY2Data.Value & "px")

                'CSS Style TopLeft
                If CropTopLeftWidth <> 0 AndAlso CropTopLeftHeight <> 0 Then
                    StylesTopLeft.Top.SetCss("0px")
                    StylesTopLeft.Left.SetCss("0px")
                    StylesTopLeft.Width.SetCss(CropTopLeftWidth & "px")
                    StylesTopLeft.Height.SetCss(CropTopLeftHeight & "px")
                    StylesTopLeft.Background.Repeat = WebElement.StylesManager.CssItems.CssEnum.Repeat.no_repeat
                End If

                'CSS Style TopCenter
                If CropTopCenterHeight <> 0 Then
                    StylesTopCenter.Top.SetCss("0px")
                    StylesTopCenter.Left.SetCss(CropTopLeftWidth & "px")
                    StylesTopCenter.Right.SetCss(CropTopRightWidth & "px")
                    StylesTopCenter.Height.SetCss(CropTopCenterHeight & "px")
                    StylesTopCenter.Background.Repeat = WebElement.StylesManager.CssItems.CssEnum.Repeat.repeat_x
                End If

                'CSS Style TopRight
                If CropTopRightWidth <> 0 AndAlso CropTopRightHeight <> 0 Then
                    StylesTopRight.Top.SetCss("0px")
                    StylesTopRight.Right.SetCss("0px")
                    StylesTopRight.Width.SetCss(CropTopRightWidth & "px")
                    StylesTopRight.Height.SetCss(CropTopRightHeight & "px")
                    StylesTopRight.Background.Repeat = WebElement.StylesManager.CssItems.CssEnum.Repeat.no_repeat
                End If

                'CSS Style Left
                If CropLeftWidth <> 0 Then
                    StylesLeft.Top.SetCss(CropTopLeftHeight & "px")
                    StylesLeft.Left.SetCss("0px")
                    StylesLeft.Bottom.SetCss(CropBottomLeftHeight & "px")
                    StylesLeft.Width.SetCss(CropLeftWidth & "px")
                    StylesLeft.Background.Repeat = WebElement.StylesManager.CssItems.CssEnum.Repeat.repeat_y
                End If

                'CSS Style Right
                If CropRightWidth <> 0 Then
                    StylesRight.Top.SetCss(CropTopRightHeight & "px")
                    StylesRight.Right.SetCss("0px")
                    StylesRight.Width.SetCss(CropRightWidth & "px")
                    StylesRight.Bottom.SetCss(CropBottomRightHeight & "px")
                    StylesRight.Background.Repeat = WebElement.StylesManager.CssItems.CssEnum.Repeat.repeat_y
                End If

                'CSS Style BottomLeft
                If CropBottomLeftWidth <> 0 AndAlso CropBottomLeftHeight <> 0 Then
                    StylesBottomLeft.Bottom.SetCss("0px")
                    StylesBottomLeft.Left.SetCss("0px")
                    StylesBottomLeft.Width.SetCss(CropBottomLeftWidth & "px")
                    StylesBottomLeft.Height.SetCss(CropBottomLeftHeight & "px")
                    StylesBottomLeft.Background.Repeat = WebElement.StylesManager.CssItems.CssEnum.Repeat.no_repeat
                End If

                'Css Style BottomCenter
                If CropBottomCenterHeight <> 0 Then
                    StylesBottomCenter.Bottom.SetCss("0px")
                    StylesBottomCenter.Left.SetCss(CropBottomLeftWidth & "px")
                    StylesBottomCenter.Right.SetCss(CropBottomRightWidth & "px")
                    StylesBottomCenter.Height.SetCss(CropBottomCenterHeight & "px")
                    StylesBottomCenter.Background.Repeat = WebElement.StylesManager.CssItems.CssEnum.Repeat.repeat_x
                End If

                'Css Style BottomRight 
                If CropBottomRightHeight <> 0 AndAlso CropBottomRightWidth <> 0 Then
                    StylesBottomRight.Bottom.SetCss("0px")
                    StylesBottomRight.Right.SetCss("0px")
                    StylesBottomRight.Width.SetCss(CropBottomRightWidth & "px")
                    StylesBottomRight.Height.SetCss(CropBottomRightHeight & "px")
                    StylesBottomRight.Background.Repeat = WebElement.StylesManager.CssItems.CssEnum.Repeat.no_repeat
                End If

                'CSS Style Content
                If _EditFrameData.ExportBackground Then
                    StylesContent.Background.Repeat = WebElement.StylesManager.CssItems.CssEnum.Repeat.repeat
                End If

                'CSS HauteurMinimum
                If StylesSkin.Element.TypeResize = Elements.ElementBase.EnuTypeResize.Width Or StylesSkin.Element.TypeResize = Elements.ElementBase.EnuTypeResize.None Then
                    StylesContent.MinHeight.SetCss(CStr(CropLeftHeight))
                End If

            End If

            '####################################
            'Suprime tout lien portant sur un cadre
            '####################################
            StylesTopLeft.Background.ImageLink = New WebElement.LinksManager.Link
            StylesTopCenter.Background.ImageLink = New WebElement.LinksManager.Link
            StylesTopRight.Background.ImageLink = New WebElement.LinksManager.Link
            StylesLeft.Background.ImageLink = New WebElement.LinksManager.Link
            StylesRight.Background.ImageLink = New WebElement.LinksManager.Link
            StylesBottomLeft.Background.ImageLink = New WebElement.LinksManager.Link
            StylesBottomCenter.Background.ImageLink = New WebElement.LinksManager.Link
            StylesBottomRight.Background.ImageLink = New WebElement.LinksManager.Link

            '###########
            'Crop Image
            '###########
            If ImageItem.Value Is Nothing Then Continue For

            'TopLeft
            If CropTopLeftWidth <> 0 AndAlso CropTopLeftHeight <> 0 Then
                ' Each crop works on a clone so the stored image stays intact, and the OBitmap is
                ' disposed once the link is created. NewImagePath names the file after the link's
                ' own ID, so every zone and state gets its own file.
                Dim OBitmap As New OBitmap(CType(ImageItem.Value.Clone, Bitmap))
                OBitmap.Crop(CropTopLeftX, CropTopLeftY, CropTopLeftWidth, CropTopLeftHeight)
                StylesTopLeft.Background.ImageLink.CreateLinkByResX(WebElement.LinksManager.Link.EnuLinkType.File, OBitmap.Bitmap, NewImagePath(StylesTopLeft.Background.ImageLink, ImageItem.Value, Extension), Nothing)
                OBitmap.Dispose()
            End If

            'TopCenter
            If CropTopCenterHeight <> 0 Then
                Dim OBitmap As New OBitmap(CType(ImageItem.Value.Clone, Bitmap))
                OBitmap.Crop(CropTopCenterX, CropTopCenterY, CropTopCenterWidth, CropTopCenterHeight)
                StylesTopCenter.Background.ImageLink.CreateLinkByResX(WebElement.LinksManager.Link.EnuLinkType.File, OBitmap.Bitmap, NewImagePath(StylesTopCenter.Background.ImageLink, ImageItem.Value, Extension), Nothing)
                OBitmap.Dispose()
            End If

            'TopRight
            If CropTopRightWidth <> 0 AndAlso CropTopRightHeight <> 0 Then
                Dim OBitmap As New OBitmap(CType(ImageItem.Value.Clone, Bitmap))
                OBitmap.Crop(CropTopRightX, CropTopRightY, CropTopRightWidth, CropTopRightHeight)
                StylesTopRight.Background.ImageLink.CreateLinkByResX(WebElement.LinksManager.Link.EnuLinkType.File, OBitmap.Bitmap, NewImagePath(StylesTopRight.Background.ImageLink, ImageItem.Value, Extension), Nothing)
                OBitmap.Dispose()
            End If

            'Left
            If CropLeftWidth <> 0 Then
                Dim OBitmap As New OBitmap(CType(ImageItem.Value.Clone, Bitmap))
                OBitmap.Crop(CropLeftX, CropLeftY, CropLeftWidth, CropLeftHeight)
                StylesLeft.Background.ImageLink.CreateLinkByResX(WebElement.LinksManager.Link.EnuLinkType.File, OBitmap.Bitmap, NewImagePath(StylesLeft.Background.ImageLink, ImageItem.Value, Extension), Nothing)
                OBitmap.Dispose()
            End If

            'Right
            If CropRightWidth <> 0 Then
                Dim OBitmap As New OBitmap(CType(ImageItem.Value.Clone, Bitmap))
                OBitmap.Crop(CropRightX, CropRightY, CropRightWidth, CropRightHeight)
                StylesRight.Background.ImageLink.CreateLinkByResX(WebElement.LinksManager.Link.EnuLinkType.File, OBitmap.Bitmap, NewImagePath(StylesRight.Background.ImageLink, ImageItem.Value, Extension), Nothing)
                OBitmap.Dispose()
            End If

            'BottomLeft
            If CropBottomLeftWidth <> 0 AndAlso CropBottomLeftHeight <> 0 Then
                Dim OBitmap As New OBitmap(CType(ImageItem.Value.Clone, Bitmap))
                OBitmap.Crop(CropBottomLeftX, CropBottomLeftY, CropBottomLeftWidth, CropBottomLeftHeight)
                StylesBottomLeft.Background.ImageLink.CreateLinkByResX(WebElement.LinksManager.Link.EnuLinkType.File, OBitmap.Bitmap, NewImagePath(StylesBottomLeft.Background.ImageLink, ImageItem.Value, Extension), Nothing)
                OBitmap.Dispose()
            End If

            'BottomCenter
            If CropBottomCenterHeight <> 0 Then
                Dim OBitmap As New OBitmap(CType(ImageItem.Value.Clone, Bitmap))
                OBitmap.Crop(CropBottomCenterX, CropBottomCenterY, CropBottomCenterWidth, CropBottomCenterHeight)
                StylesBottomCenter.Background.ImageLink.CreateLinkByResX(WebElement.LinksManager.Link.EnuLinkType.File, OBitmap.Bitmap, NewImagePath(StylesBottomCenter.Background.ImageLink, ImageItem.Value, Extension), Nothing)
                OBitmap.Dispose()
            End If

            'BottomRight
            If CropBottomRightHeight <> 0 AndAlso CropBottomRightWidth <> 0 Then
                Dim OBitmap As New OBitmap(CType(ImageItem.Value.Clone, Bitmap))
                OBitmap.Crop(CropBottomRightX, CropBottomRightY, CropBottomRightWidth, CropBottomRightHeight)
                StylesBottomRight.Background.ImageLink.CreateLinkByResX(WebElement.LinksManager.Link.EnuLinkType.File, OBitmap.Bitmap, NewImagePath(StylesBottomRight.Background.ImageLink, ImageItem.Value, Extension), Nothing)
                OBitmap.Dispose()
            End If

            'Content 
            If _EditFrameData.ExportBackground Then
                Dim OBitmap As New OBitmap(CType(ImageItem.Value.Clone, Bitmap))
                ' The content crop starts one pixel right of X1 and at Y1, with the centre width
                ' and the side height: (31,30), 140x60 in the example.
                OBitmap.Crop(CropLeftWidth + 1, CropLeftY, CropTopCenterWidth, CropLeftHeight)
                StylesContent.Background.ImageLink = New WebElement.LinksManager.Link
                StylesContent.Background.ImageLink.CreateLinkByResX(WebElement.LinksManager.Link.EnuLinkType.File, OBitmap.Bitmap, NewImagePath(StylesContent.Background.ImageLink, ImageItem.Value, Extension), Nothing)
                OBitmap.Dispose()
            End If

        Next
    End Sub

    ''' <summary>
    ''' Builds a relative path from the link ID and the extension. An ID "abc" with ".png" gives
    ''' WEFiles/Image/Skin/abc.png.
    ''' </summary>
    Private Function NewImagePath(ByVal ImageLink As WebElement.LinksManager.Link, ByVal Image As Image, ByVal Extension As String) As String
        Return "WEFiles/Image/Skin/" & ImageLink.ID & Extension
    End Function

#End Region

    ''' <summary>
    ''' The flag is cleared after saving so FormClosing does not ask a second time.
    ''' </summary>
    Private Sub ButtonSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBISave.ItemClick
        Save()
        _DialogSave = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Asks for a margin, default "5", strips "px" and spaces, and sets all four guides that far
    ''' from the edges. "12px" on 200x120 gives X1 12, X2 188, Y1 12 and Y2 108. SetRuleValue still
    ''' clamps, so a margin of 150 on width 200 ends with X1 40 and X2 50.
    ''' </summary>
    Private Sub ButtonAutoRules_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIAutoRules.ItemClick
        Dim Response As String = InputBox(My.Resources.Text.MsgBox._0172, My.Resources.Text.MsgBox._0173, "5")
        Response = Response.Replace("px", "")
        Response = Response.Trim

        ' A cancelled InputBox returns an empty string, so cancelling changes nothing.
        If String.IsNullOrEmpty(Response) Then Exit Sub

        If IsNumeric(Response) Then
            Dim Marge As Integer = CInt(Response)

            _EditFrameData.RuleX1Data.Value = Marge
            _EditFrameData.RuleX2Data.Value = PictureEdit.Image.Width - Marge
            _EditFrameData.RuleY1Data.Value = Marge
            _EditFrameData.RuleY2Data.Value = PictureEdit.Image.Height - Marge

            SetRuleValue(RuleType.All)
        Else
            ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0174, Modules.ModMsgBox.MsgBoxType.Critique, "")
        End If

    End Sub

    ''' <summary>
    ''' In the Normal state every state image is cleared, since the others must match the Normal
    ''' size; the default image returns and the guides reset. In any other state only that state's
    ''' entry is removed, leaving an empty preview. Extensions are left as they are.
    ''' </summary>
    Private Sub BBIDeletePicture_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDeletePicture.ItemClick
        If _StyleState = EnuStyleState.Normal Then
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
    ''' Copies the checkbox into the frame, where it is serialized with it and read by CreateCss.
    ''' </summary>
    Private Sub BBIExportBackground_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIExportBackground.CheckedChanged
        _EditFrameData.ExportBackground = BBIExportBackground.Checked
    End Sub

#Region " EditFrameClass "
    ''' <summary>
    ''' Serializable frame record. The constructor gives it a new GUID, which names its .OEf file
    ''' and fills the elements' FrameDataID. Getters create rule objects, dictionaries and bounds on
    ''' first use, so an object deserialized with those fields empty still works.
    ''' </summary>
    <Serializable()> _
    Private NotInheritable Class EditFrameData
        Private _RuleX1Data As RuleData
        Private _RuleX2Data As RuleData
        Private _RuleY1Data As RuleData
        Private _RuleY2Data As RuleData

        Private _StyleStateImage As Dictionary(Of StylesZone.EnuStyleState, Image)
        Private _StyleStateImageExtension As Dictionary(Of StylesZone.EnuStyleState, String)

        Private _FileName As String
        Private _PictureImageLimit As PictureImageLimit
        Private _ID As String
        Private _ExportBackground As Boolean

        Public Sub New()
            _ID = Guid.NewGuid.ToString
        End Sub

        Public ReadOnly Property ID() As String
            Get
                Return _ID
            End Get
        End Property

        Public Property FileName() As String
            Get
                ' Defaults to "Default.png" when never set; this is the caption in the Open
                ' submenu.
                If String.IsNullOrEmpty(_FileName) Then _FileName = "Default.png"
                Return _FileName
            End Get
            Set(ByVal value As String)
                _FileName = value
            End Set
        End Property

        Public Property PictureImageLimit() As PictureImageLimit
            Get
                If _PictureImageLimit Is Nothing Then _PictureImageLimit = New PictureImageLimit
                Return _PictureImageLimit
            End Get
            Set(ByVal value As PictureImageLimit)
                _PictureImageLimit = value
            End Set
        End Property

        Public Property RuleX1Data() As RuleData
            Get
                ' Each getter tags its rule with the matching RuleType, so
                ' SetRuleValue(_RuleDataSelected.RuleType) processes the right guide.
                If _RuleX1Data Is Nothing Then _RuleX1Data = New RuleData(RuleType.X1)
                Return _RuleX1Data
            End Get
            Set(ByVal value As RuleData)
                _RuleX1Data = value
            End Set
        End Property
        Public Property RuleX2Data() As RuleData
            Get
                If _RuleX2Data Is Nothing Then _RuleX2Data = New RuleData(RuleType.X2)
                Return _RuleX2Data
            End Get
            Set(ByVal value As RuleData)
                _RuleX2Data = value
            End Set
        End Property
        Public Property RuleY1Data() As RuleData
            Get
                If _RuleY1Data Is Nothing Then _RuleY1Data = New RuleData(RuleType.Y1)
                Return _RuleY1Data
            End Get
            Set(ByVal value As RuleData)
                _RuleY1Data = value
            End Set
        End Property
        Public Property RuleY2Data() As RuleData
            Get
                If _RuleY2Data Is Nothing Then _RuleY2Data = New RuleData(RuleType.Y2)
                Return _RuleY2Data
            End Get
            Set(ByVal value As RuleData)
                _RuleY2Data = value
            End Set
        End Property

        Public Property StyleStateImage() As Dictionary(Of StylesZone.EnuStyleState, Image)
            Get
                ' Maps each style state to its image; Nothing values are allowed and show as an
                ' empty preview.
                If _StyleStateImage Is Nothing Then _StyleStateImage = New Dictionary(Of StylesZone.EnuStyleState, Image)
                Return _StyleStateImage
            End Get
            Set(ByVal value As Dictionary(Of StylesZone.EnuStyleState, Image))
                _StyleStateImage = value
            End Set
        End Property

        Public Property StyleStateImageExtension() As Dictionary(Of StylesZone.EnuStyleState, String)
            Get
                If _StyleStateImageExtension Is Nothing Then _StyleStateImageExtension = New Dictionary(Of StylesZone.EnuStyleState, String)
                Return _StyleStateImageExtension
            End Get
            Set(ByVal value As Dictionary(Of StylesZone.EnuStyleState, String))
                _StyleStateImageExtension = value
            End Set
        End Property

        Public Property ExportBackground() As Boolean
            Get
                Return _ExportBackground
            End Get
            Set(ByVal value As Boolean)
                _ExportBackground = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Preview rectangle in panel client coordinates, recomputed by SetPictureImageLimit on Reload,
    ''' import and Resize.
    ''' </summary>
    <Serializable()> _
    Private Class PictureImageLimit
        Friend Property MinX() As Integer
        Friend Property MaxX() As Integer
        Friend Property MinY() As Integer
        Friend Property MaxY() As Integer
    End Class

    ''' <summary>
    ''' One guide. IsOver is set by hover detection and IsUp while the guide follows the mouse.
    ''' Value is the offset in image pixels from the left or top edge, and RuleType says which guide
    ''' this is.
    ''' </summary>
    <Serializable()> _
    Private Class RuleData
        Friend Property IsOver() As Boolean
        Friend Property IsUp() As Boolean
        Friend Property Value() As Integer
        Friend Property RuleType() As RuleType

        Public Sub New(ByVal RuleType As RuleType)
            Me.RuleType = RuleType
        End Sub
    End Class
#End Region

End Class
End Namespace
