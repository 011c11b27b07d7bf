' Draws a layout diagram: a body panel with four frame panels (left, top, right, bottom) that
' mirror a SectionsData object and let the user pick a section. LoadData must run before the
' control is usable. It binds the data, takes the corner-extension rules from the DEFAULT sections
' data, subscribes to change events in Edit mode and enables the control; until then a gray
' overlay covers it. LoadBodySize places the body, LoadVisibility shows only the activated frames,
' and LoadPosition sizes each frame from the body size and from which neighbouring frames are
' active. In EditButton mode the frames ignore the mouse, and a centered button raises SBEditClick
' instead.
Imports zenleTro.WebElement.Common

Namespace Controls
Public Class CtlSectionView

    ''' <summary>
    ''' Edit makes the frames clickable and selectable; EditButton makes them inert (see
    ''' ViewReadOnly) and shows the centered edit button.
    ''' </summary>
    Public Enum EnumViewMode
        Edit
        EditButton
    End Enum

    ''' <summary>
    ''' Full lets the body span the whole control; CenterBlock leaves a 10% margin on the left and
    ''' right.
    ''' </summary>
    Public Enum EnumBodySize
        Full
        CenterBlock
    End Enum

#Region "Properties"

    Private _ViewMode As EnumViewMode
    Public Property ViewMode As EnumViewMode
        Get
            Return _ViewMode
        End Get
        Set(value As EnumViewMode)
            _ViewMode = value
        End Set
    End Property

    ''' <summary>
    ''' Gray overlay docked over the whole control while it is disabled, so it hides the diagram
    ''' rather than just greying it out.
    ''' </summary>
    Private _PanelDisable As New Panel
    ''' <summary>
    ''' True only in EditButton mode; every mouse handler and the event wiring in LoadData check it.
    ''' </summary>
    Private ReadOnly Property ViewReadOnly As Boolean
        Get
            Select Case _ViewMode
                Case EnumViewMode.EditButton
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    Private WithEvents _PanelLeft As New Panel
    Private WithEvents _PanelTop As New Panel
    Private WithEvents _PanelRight As New Panel
    Private WithEvents _PanelBottom As New Panel

    ''' <summary>
    ''' The data currently shown; activation and selection are read from here.
    ''' </summary>
    Private WithEvents _SectionsData As SectionsData
    ''' <summary>
    ''' Source of the Extend* corner rules, which always come from the DEFAULT sections data even
    ''' when another one is shown.
    ''' </summary>
    Private _DefaultSectionsData As SectionsData

    ''' <summary>
    ''' _Color1 is the idle frame color, _Color2 marks the hovered or selected frame.
    ''' </summary>
    Private _Color1 = Drawing.Color.LightGray
    Private _Color2 = Drawing.Color.DeepSkyBlue

    Private Sub CtlSectionView_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
        If Enabled Then
            _PanelDisable.Hide()
        Else
            _PanelDisable.Show()
            _PanelDisable.BringToFront()
        End If
    End Sub

#End Region

#Region "Constructor"

    Public Sub New()
        InitializeComponent()

        ' Starts disabled so the overlay stays up until LoadData sets Enabled back to True.
        Enabled = False

        SBEdit.Visible = False
        LabelInherited.Visible = False

        IniPanel(_PanelLeft, SectionsData.EnuPanelName.Left)
        IniPanel(_PanelTop, SectionsData.EnuPanelName.Top)
        IniPanel(_PanelRight, SectionsData.EnuPanelName.Right)
        IniPanel(_PanelBottom, SectionsData.EnuPanelName.Bottom)

        _PanelDisable.Dock = DockStyle.Fill
        _PanelDisable.Visible = True
        _PanelDisable.BackColor = Drawing.Color.LightGray

        Controls.Add(_PanelDisable)

        LoadBodySize()
    End Sub

    Private Sub CtlSectionView_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.BackColor = Drawing.Color.White

        PanelBody.BackColor = Drawing.Color.WhiteSmoke
    End Sub

    Private Sub UpdateCenterObject(obj As Control)
        obj.Left = Math.Round((Me.Width - obj.Width) / 2, 0)
        obj.Top = Math.Round((Me.Height - obj.Height) / 2, 0)
    End Sub

    Friend Sub LoadData(sectionsData As SectionsData)
        ' Unsubscribes only under the same condition LoadData uses to subscribe, so handlers are
        ' detached from the previous data only if they were attached.
        If Not ViewReadOnly And _SectionsData IsNot Nothing Then
            RemoveHandler _SectionsData.ActivateChanged, AddressOf SectionsData_ActivateChanged
            RemoveHandler _SectionsData.SelectedChanged, AddressOf SectionsData_SelectedChanged
            RemoveHandler _SectionsData.ExtendChanged, AddressOf SectionsData_ExtendUpdated
        End If

        _SectionsData = sectionsData

        ' Data that is itself the default serves as its own source of extend rules; otherwise the
        ' rules are looked up by the "DEFAULT" key in the same media.
        If sectionsData.IsDefault Then
            _DefaultSectionsData = sectionsData
        Else
            _DefaultSectionsData = sectionsData.SectionsMedia.GetSectionsData("DEFAULT")
        End If

        'Siempre podremos editar
        Select Case ViewMode
            Case EnumViewMode.EditButton
                SBEdit.Visible = True
                SBEdit.BringToFront()
                UpdateCenterObject(SBEdit)
            Case Else
                SBEdit.Visible = False
                LabelInherited.Visible = False
        End Select

        If Not ViewReadOnly Then
            AddHandler sectionsData.ActivateChanged, AddressOf SectionsData_ActivateChanged
            AddHandler sectionsData.SelectedChanged, AddressOf SectionsData_SelectedChanged
            AddHandler sectionsData.ExtendChanged, AddressOf SectionsData_ExtendUpdated

            ' Passing Nothing as the old value skips the reset and only paints the current
            ' selection.
            LoadSelectPanel(Nothing, _SectionsData.Selected)

            _PanelLeft.Cursor = Cursors.Hand
            _PanelTop.Cursor = Cursors.Hand
            _PanelRight.Cursor = Cursors.Hand
            _PanelBottom.Cursor = Cursors.Hand

            SetTooltips()
        Else
            _PanelLeft.Cursor = Cursors.Default
            _PanelTop.Cursor = Cursors.Default
            _PanelRight.Cursor = Cursors.Default
            _PanelBottom.Cursor = Cursors.Default
        End If

        ' Visibility comes before position because LoadPosition reads activation to decide how far
        ' each frame reaches.
        LoadVisibility()
        LoadPosition()

        Me.Enabled = True
    End Sub

    Private Sub SetTooltips()
        ToolTipController.SetToolTip(PanelBody, My.Resources.Text.Control._258)
    End Sub

    ''' <summary>
    ''' Activation changes both which frames show and how far their neighbours stretch, so
    ''' visibility and layout are both redone.
    ''' </summary>
    Private Sub SectionsData_ActivateChanged(panelName As SectionsData.EnuPanelName)
        LoadVisibility()
        LoadPosition()
    End Sub

    Private Sub SectionsData_ExtendUpdated()
        LoadPosition()
    End Sub

    Private Sub SectionsData_SelectedChanged(oldValue As SectionsData.EnuPanelName, newValue As SectionsData.EnuPanelName)
        LoadSelectPanel(oldValue, newValue)
    End Sub

#End Region

#Region "Resize"
    ''' <summary>
    ''' Keeps the body, the frames and the centered button in step with the control's size.
    ''' </summary>
    Private Sub CtlSectionView_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        LoadBodySize()
        LoadPosition()

        Select Case ViewMode
            Case EnumViewMode.EditButton
                UpdateCenterObject(SBEdit)
        End Select
    End Sub
#End Region

#Region "Load IniPanel"

    ''' <summary>
    ''' The Name is the enum text so LoadSelectPanel can find the panel through PanelBody.Controls
    ''' by name, and the Tag holds the enum value that the mouse handlers write to Selected. Panels
    ''' start hidden until LoadVisibility runs.
    ''' </summary>
    Private Sub IniPanel(panel As Panel, panelName As SectionsData.EnuPanelName)
        panel.Name = panelName.ToString
        panel.Tag = panelName

        panel.Visible = False
        panel.BackColor = _Color1
        panel.BorderStyle = Windows.Forms.BorderStyle.FixedSingle

        PanelBody.Controls.Add(panel)
    End Sub

    ''' <summary>
    ''' Needs _SectionsData to be set, so it is only called after LoadData. Refresh forces a repaint
    ''' so the hatch from the Paint handlers matches the new state.
    ''' </summary>
    Friend Sub LoadVisibility()
        _PanelLeft.Visible = _SectionsData.GetSectionData(SectionsData.EnuPanelName.Left).Activated
        _PanelTop.Visible = _SectionsData.GetSectionData(SectionsData.EnuPanelName.Top).Activated
        _PanelRight.Visible = _SectionsData.GetSectionData(SectionsData.EnuPanelName.Right).Activated
        _PanelBottom.Visible = _SectionsData.GetSectionData(SectionsData.EnuPanelName.Bottom).Activated

        _PanelLeft.Refresh()
        _PanelTop.Refresh()
        _PanelRight.Refresh()
        _PanelBottom.Refresh()

    End Sub

#End Region

#Region "Size y Position"

    Private _BodySize As EnumBodySize
    Public Property BodySize As EnumBodySize
        Get
            Return _BodySize
        End Get
        Set(value As EnumBodySize)
            ' Setting the property re-lays the body and the frames right away.
            _BodySize = value

            LoadBodySize()
            LoadPosition()
        End Set
    End Property

    ''' <summary>
    ''' Top -1 with full height pushes the body's top border just outside the control. For
    ''' CenterBlock with Width 400, leftLoc is 40 and the body is 320 wide.
    ''' </summary>
    Private Sub LoadBodySize()
        PanelBody.Top = -1
        PanelBody.Height = Me.Height

        Select Case _BodySize
            Case EnumBodySize.Full
                PanelBody.Left = -1
                PanelBody.Width = Me.Width
            Case EnumBodySize.CenterBlock
                Dim leftLoc As Integer = CInt(Math.Round(Me.Width * 0.1, 0))

                PanelBody.Left = leftLoc
                PanelBody.Width = Me.Width - leftLoc * 2
        End Select
    End Sub

    Private Sub LoadPosition()
        ' Does nothing until LoadData has set the default data; the constructor and Resize can
        ' reach here earlier.
        If _DefaultSectionsData IsNot Nothing Then
            'Aplicar la extension del contenido

            Dim frameHeight As Integer = CInt(Math.Round(PanelBody.Height * 0.2, 0))
            Dim frameWidth As Integer = CInt(Math.Round(PanelBody.Width * 0.2, 0))

            'Left
            With _PanelLeft
                .Width = frameWidth
                .Left = -1

                ' The left frame takes the top-left corner when the rule gives that corner to
                ' Top's side or when the top frame is inactive; otherwise it starts below the top
                ' frame. The -2 overlaps the top frame's border by a pixel.
                If _DefaultSectionsData.ExtendTopLeft = SectionsData.EnuExtendTopLeft.Top Or Not _SectionsData.GetSectionData(SectionsData.EnuPanelName.Top).Activated Then
                    .Top = -1
                Else
                    .Top = frameHeight - 2
                End If

                ' Worked example with a 300-high body: starting at -1 and reaching the bottom
                ' gives 300+1+1 = 302; starting at 58 and stopping above the bottom frame gives
                ' 300-58-60+2 = 184.
                If _DefaultSectionsData.ExtendBottomLeft = SectionsData.EnuExtendBottomLeft.Bottom Or Not _SectionsData.GetSectionData(SectionsData.EnuPanelName.Bottom).Activated Then
                    .Height = PanelBody.Height - .Top + 1
                Else
                    .Height = PanelBody.Height - .Top - frameHeight + 2
                End If
            End With

            With _PanelTop
                .Height = frameHeight
                .Top = -1

                ' Mirrors the left frame's logic on the horizontal axis: the top frame starts at
                ' the left edge unless the left frame is active and owns the corner.
                If _DefaultSectionsData.ExtendTopLeft = SectionsData.EnuExtendTopLeft.Left Or Not _SectionsData.GetSectionData(SectionsData.EnuPanelName.Left).Activated Then
                    .Left = -1
                Else
                    .Left = frameWidth - 2
                End If

                If _DefaultSectionsData.ExtendTopRight = SectionsData.EnuExtendTopRight.Right Or Not _SectionsData.GetSectionData(SectionsData.EnuPanelName.Right).Activated Then
                    .Width = PanelBody.Width - .Left + 1
                Else
                    .Width = PanelBody.Width - .Left - frameWidth + 2
                End If
            End With

            With _PanelRight
                .Width = frameWidth
                ' Anchored to the right edge: with a body width of 500 and a frameWidth of 100,
                ' Left is 401, so the frame overhangs by one pixel like the others.
                .Left = PanelBody.Width - frameWidth + 1

                If _DefaultSectionsData.ExtendTopRight = SectionsData.EnuExtendTopRight.Top Or Not _SectionsData.GetSectionData(SectionsData.EnuPanelName.Top).Activated Then
                    .Top = -1
                Else
                    .Top = frameHeight - 2
                End If

                If _DefaultSectionsData.ExtendBottomRight = SectionsData.EnuExtendBottomRight.Bottom Or Not _SectionsData.GetSectionData(SectionsData.EnuPanelName.Bottom).Activated Then
                    .Height = PanelBody.Height - .Top + 1
                Else
                    .Height = PanelBody.Height - .Top - frameHeight + 2
                End If
            End With

            With _PanelBottom
                .Height = frameHeight
                ' Anchored to the bottom edge in the same way; the corner rules decide whether it
                ' runs under the side frames.
                .Top = PanelBody.Height - frameHeight + 1

                If _DefaultSectionsData.ExtendBottomLeft = SectionsData.EnuExtendBottomLeft.Left Or Not _SectionsData.GetSectionData(SectionsData.EnuPanelName.Left).Activated Then
                    .Left = -1
                Else
                    .Left = frameWidth - 2
                End If

                If _DefaultSectionsData.ExtendBottomRight = SectionsData.EnuExtendBottomRight.Right Or Not _SectionsData.GetSectionData(SectionsData.EnuPanelName.Right).Activated Then
                    .Width = PanelBody.Width - .Left + 1
                Else
                    .Width = PanelBody.Width - .Left - frameWidth + 2
                End If
            End With
        End If
    End Sub

#End Region

#Region "Selección"

    ''' <summary>
    ''' Recolors the frames whose names match the old and new selection, and only in Edit mode.
    ''' </summary>
    Private Sub LoadSelectPanel(oldValue As SectionsData.EnuPanelName?, newValue As SectionsData.EnuPanelName)
        If Not ViewReadOnly Then
            If oldValue Then PanelBody.Controls(oldValue.ToString).BackColor = _Color1
            If newValue Then PanelBody.Controls(newValue.ToString).BackColor = _Color2
        End If
    End Sub

    Private Sub _PanelTop_MouseEnter(sender As Object, e As EventArgs) Handles _PanelLeft.MouseEnter, _PanelTop.MouseEnter, _PanelRight.MouseEnter, _PanelBottom.MouseEnter
        If Not ViewReadOnly Then
            ' sender is late-bound here; it is always one of the four frames because only their
            ' MouseEnter events are handled.
            sender.BackColor = _Color2
        End If
    End Sub

    Private Sub _PanelTop_MouseLeave(sender As Object, e As EventArgs) Handles _PanelLeft.MouseLeave, _PanelTop.MouseLeave, _PanelRight.MouseLeave, _PanelBottom.MouseLeave
        If Not ViewReadOnly Then
            ' Keeps the highlight on the frame that is currently selected, so hovering off it does
            ' not clear the selection color.
            If Not (_SectionsData.Selected = sender.Tag) Then
                sender.BackColor = _Color1
            End If
        End If
    End Sub

    Private Sub _PanelTop_MouseDown(sender As Object, e As EventArgs) Handles _PanelLeft.MouseDown, _PanelTop.MouseDown, _PanelRight.MouseDown, _PanelBottom.MouseDown
        If Not ViewReadOnly Then
            ' Only updates the data; the color change arrives through SelectedChanged, which
            ' LoadData routes to LoadSelectPanel.
            _SectionsData.Selected = sender.Tag
        End If
    End Sub

    Private Sub PanelBody_MouseDown(sender As Object, e As MouseEventArgs) Handles PanelBody.MouseDown
        If Not ViewReadOnly Then
            ' A click on the body outside every frame selects the content area.
            _SectionsData.Selected = SectionsData.EnuPanelName.Content
        End If
    End Sub

    ''' <summary>
    ''' Raised when the button is clicked; the button is only visible in EditButton mode.
    ''' </summary>
    Public Event SBEditClick()

    Private Sub SBEdit_Click(sender As Object, e As EventArgs) Handles SBEdit.Click
        RaiseEvent SBEditClick()
    End Sub

#End Region

#Region "Repaint"

    Private Sub _PanelLeft_Paint(sender As Object, e As PaintEventArgs) Handles _PanelLeft.Paint
        ' A frame whose effective state is Inherited is drawn hatched instead of in its plain
        ' color. The other three Paint handlers repeat this check for their own frame.
        If _SectionsData.GetSectionData(SectionsData.EnuPanelName.Left).RealActivated = SectionData.EnuState.Inherited Then
            PaintHatch(e.Graphics, _PanelLeft.Width, _PanelLeft.Height)
        End If
    End Sub

    Private Sub _PanelBottom_Paint(sender As Object, e As PaintEventArgs) Handles _PanelBottom.Paint
        If _SectionsData.GetSectionData(SectionsData.EnuPanelName.Bottom).RealActivated = SectionData.EnuState.Inherited Then
            PaintHatch(e.Graphics, _PanelBottom.Width, _PanelBottom.Height)
        End If
    End Sub

    Private Sub _PanelRight_Paint(sender As Object, e As PaintEventArgs) Handles _PanelRight.Paint
        If _SectionsData.GetSectionData(SectionsData.EnuPanelName.Right).RealActivated = SectionData.EnuState.Inherited Then
            PaintHatch(e.Graphics, _PanelRight.Width, _PanelRight.Height)
        End If
    End Sub

    Private Sub _PanelTop_Paint(sender As Object, e As PaintEventArgs) Handles _PanelTop.Paint
        If _SectionsData.GetSectionData(SectionsData.EnuPanelName.Top).RealActivated = SectionData.EnuState.Inherited Then
            PaintHatch(e.Graphics, _PanelTop.Width, _PanelTop.Height)
        End If
    End Sub

    ''' <summary>
    ''' Clearing to white first means the hatch replaces the frame's back color, so hover and
    ''' selection colors do not show on inherited frames.
    ''' </summary>
    Private Sub PaintHatch(graphics As Graphics, width As Integer, height As Integer)
        graphics.Clear(Drawing.Color.White)

        Dim brush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Percent20, Drawing.Color.Gray, Drawing.Color.White)

        graphics.FillRectangle(brush, 0, 0, width, height)
    End Sub

#End Region

End Class
End Namespace
