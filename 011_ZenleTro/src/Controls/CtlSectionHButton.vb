' Binds one top or bottom page section to a tri-state check box and two corner buttons. LoadData
' attaches the control to a section and subscribes to activation and extension events on that
' section's shared sections collection. It then pulls the check state and button visibility from
' the data, and the control stays disabled until that first call. Clicks write back to the section
' data, either its activation state or which panel owns a corner. Change events from any section
' refresh the display, and hints for the check box and buttons go through the tooltip controller.
Imports DevExpress.Utils

Namespace Controls
Public Class CtlSectionHButton

    ''' <summary>
    ''' Section currently shown; every handler reads it, so they all depend on LoadData having run
    ''' first.
    ''' </summary>
    Private WithEvents _SectionData As WebElement.Common.SectionData

    Public Sub New()

        InitializeComponent()
        ' Kept disabled until LoadData supplies a section, because the handlers dereference
        ' _SectionData.
        Me.Enabled = False

    End Sub

    Friend Sub LoadData(ByVal sectionData As WebElement.Common.SectionData)

        ' Handlers are detached from the previous section's collection before switching, so
        ' repeated LoadData calls do not stack duplicate subscriptions.
        If _SectionData IsNot Nothing Then
            RemoveHandler _SectionData.SectionsData.ActivateChanged, AddressOf SectionData_ActivateChanged
            RemoveHandler _SectionData.SectionsData.ExtendChanged, AddressOf SectionsData_ExtendChanged
        End If

        _SectionData = sectionData

        ' The grayed (indeterminate) state is offered only to sections that have a parent; a
        ' section without a parent can only be checked or unchecked.
        If _SectionData.ParentSectionData IsNot Nothing Then
            CheckSection.Properties.AllowGrayed = True
        Else
            CheckSection.Properties.AllowGrayed = False
        End If

        ' Subscribing on the collection rather than the section lets changes to neighbouring
        ' sections refresh this control.
        AddHandler _SectionData.SectionsData.ActivateChanged, AddressOf SectionData_ActivateChanged
        AddHandler _SectionData.SectionsData.ExtendChanged, AddressOf SectionsData_ExtendChanged

        LoadCheck()
        LoadExtend()

        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Any panel's activation can change button visibility, since the left and right sections'
    ''' Activated flags gate the buttons, so both check state and buttons are reloaded.
    ''' </summary>
    Private Sub SectionData_ActivateChanged(ByVal panelName As WebElement.Common.SectionsData.EnuPanelName)

        LoadCheck()
        LoadExtend()

    End Sub


    Private Sub SectionsData_ExtendChanged()

        LoadExtend()

    End Sub

    ''' <summary>
    ''' Hands the left corner to the left panel: for a Top section it sets RealExtendTopLeft, for
    ''' Bottom RealExtendBottomLeft; other section names change nothing. LoadExtend then recomputes
    ''' visibility.
    ''' </summary>
    Private Sub SBLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles SBLeft.Click

        Select Case _SectionData.Name
            Case WebElement.Common.SectionsData.EnuPanelName.Top
                _SectionData.SectionsData.RealExtendTopLeft = WebElement.Common.SectionsData.EnuExtendTopLeft.Left
            Case WebElement.Common.SectionsData.EnuPanelName.Bottom
                _SectionData.SectionsData.RealExtendBottomLeft = WebElement.Common.SectionsData.EnuExtendBottomLeft.Left
        End Select

        LoadExtend()

    End Sub

    ''' <summary>
    ''' Same as SBLeft_Click for the right corner and the right panel.
    ''' </summary>
    Private Sub SBRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles SBRight.Click

        Select Case _SectionData.Name
            Case WebElement.Common.SectionsData.EnuPanelName.Top
                _SectionData.SectionsData.RealExtendTopRight = WebElement.Common.SectionsData.EnuExtendTopRight.Right
            Case WebElement.Common.SectionsData.EnuPanelName.Bottom
                _SectionData.SectionsData.RealExtendBottomRight = WebElement.Common.SectionsData.EnuExtendBottomRight.Right
        End Select

        LoadExtend()

    End Sub

    Private Sub CheckSection_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles CheckSection.CheckStateChanged

        ' The cast relies on CheckState and EnuState sharing numeric values, so each check state
        ' maps to the EnuState member with the same number.
        _SectionData.RealActivated = CType(CheckSection.CheckState, WebElement.Common.SectionData.EnuState)

    End Sub


    Private Sub LoadCheck()

        ' Reverse of the cast in CheckSection_CheckStateChanged, with the same value
        ' correspondence.
        CheckSection.CheckState = CType(_SectionData.RealActivated, CheckState)

    End Sub

    ''' <summary>
    ''' A corner button shows only when this section is active, the collection key is "DEFAULT", the
    ''' corner's extension is set locally rather than inherited, the corner currently belongs to
    ''' this panel, and the neighbouring side panel is active. Example: a Top section with
    ''' ExtendTopLeft = Top, not inherited, and an active Left section shows SBLeft; deactivating
    ''' Left hides it.
    ''' </summary>
    Private Sub LoadExtend()

        If _SectionData.Activated And String.Equals(_SectionData.SectionsData.KeyName, "DEFAULT") Then

            Select Case _SectionData.Name
                Case WebElement.Common.SectionsData.EnuPanelName.Top

                    'LEFT
                    If Not _SectionData.SectionsData.ExtendTopLeftInherited Then
                        If _SectionData.SectionsData.ExtendTopLeft = WebElement.Common.SectionsData.EnuExtendTopLeft.Top And
                        _SectionData.SectionsData.GetSectionData(WebElement.Common.SectionsData.EnuPanelName.Left).Activated Then
                            SBLeft.Visible = True
                        Else
                            SBLeft.Visible = False
                        End If
                    Else
                        SBLeft.Visible = False
                    End If

                    'RIGHT
                    If Not _SectionData.SectionsData.ExtendTopRightInherited Then
                        If _SectionData.SectionsData.ExtendTopRight = WebElement.Common.SectionsData.EnuExtendTopRight.Top And
                        _SectionData.SectionsData.GetSectionData(WebElement.Common.SectionsData.EnuPanelName.Right).Activated Then
                            SBRight.Visible = True
                        Else
                            SBRight.Visible = False
                        End If
                    Else
                        SBRight.Visible = False
                    End If

                Case WebElement.Common.SectionsData.EnuPanelName.Bottom

                    'LEFT
                    If Not _SectionData.SectionsData.ExtendBottomLeftInherited Then
                        If _SectionData.SectionsData.ExtendBottomLeft = WebElement.Common.SectionsData.EnuExtendBottomLeft.Bottom And
                        _SectionData.SectionsData.GetSectionData(WebElement.Common.SectionsData.EnuPanelName.Left).Activated Then
                            SBLeft.Visible = True
                        Else
                            SBLeft.Visible = False
                        End If
                    Else
                        SBLeft.Visible = False
                    End If

                    'RIGHT
                    If Not _SectionData.SectionsData.ExtendBottomRightInherited Then
                        If _SectionData.SectionsData.ExtendBottomRight = WebElement.Common.SectionsData.EnuExtendBottomRight.Bottom And
                        _SectionData.SectionsData.GetSectionData(WebElement.Common.SectionsData.EnuPanelName.Right).Activated Then
                            SBRight.Visible = True
                        Else
                            SBRight.Visible = False
                        End If
                    Else
                        SBRight.Visible = False
                    End If

            End Select

        Else
            ' Inactive sections and non-default collections never offer extension buttons.
            SBLeft.Visible = False
            SBRight.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Picks the hint text resource matching the current check state and places it on the side
    ''' given by GetTipLocation.
    ''' </summary>
    Private Sub ShowCheckTip()

        Select Case CheckSection.CheckState
            Case CheckState.Checked
                Me.CheckSection.ToolTipController.ShowHint(My.Resources.Text.Control._0506, Me.CheckSection, Me.GetTipLocation)
            Case CheckState.Indeterminate
                Me.CheckSection.ToolTipController.ShowHint(My.Resources.Text.Control._0507, Me.CheckSection, Me.GetTipLocation)
            Case CheckState.Unchecked
                Me.CheckSection.ToolTipController.ShowHint(My.Resources.Text.Control._0508, Me.CheckSection, GetTipLocation)
        End Select

    End Sub

    ''' <summary>
    ''' Top sections get hints below-left and Bottom sections above-left; any other name falls
    ''' through and returns the enum's default zero value.
    ''' </summary>
    Private Function GetTipLocation() As ToolTipLocation
        Dim tipLocation As ToolTipLocation

        Select Case _SectionData.Name
            Case WebElement.Common.SectionsData.EnuPanelName.Top
                tipLocation = ToolTipLocation.BottomLeft
            Case WebElement.Common.SectionsData.EnuPanelName.Bottom
                tipLocation = ToolTipLocation.TopLeft
        End Select

        Return tipLocation
    End Function

    ''' <summary>
    ''' Shows the state hint on click as well as on hover.
    ''' </summary>
    Private Sub CheckSection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles CheckSection.Click

        ShowCheckTip()

    End Sub

    ''' <summary>
    ''' Hovering the check box or a button shows its hint, and any other control hides it; each
    ''' branch returns so only one hint is shown per call.
    ''' </summary>
    Private Sub ToolTipController_GetActiveObjectInfo(ByVal sender As Object, ByVal e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) _
            Handles ToolTipController.GetActiveObjectInfo
        If Object.ReferenceEquals(e.SelectedControl, Me.CheckSection) Then
            ShowCheckTip()
            Return
        End If
        If Object.ReferenceEquals(e.SelectedControl, Me.SBLeft) Then
            Me.CheckSection.ToolTipController.ShowHint("Etendre à gauche", Me.SBLeft, Me.GetTipLocation)
            Return
        End If

        If Object.ReferenceEquals(e.SelectedControl, Me.SBRight) Then
            Me.CheckSection.ToolTipController.ShowHint("Etendre à droite", Me.SBRight, Me.GetTipLocation)
            Return
        End If

        Me.CheckSection.ToolTipController.HideHint()

    End Sub

End Class
End Namespace
