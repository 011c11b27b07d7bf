' A panel-side control that shows a section's activation checkbox and two buttons that hand a
' shared corner of the layout to the top or bottom section. LoadData must run first. It binds the
' control to one SectionData and subscribes to events on that section's parent SectionsData
' collection, because changes in sibling sections (top, bottom, extend settings) change which
' buttons should appear. Checkbox edits are written to RealActivated. The button clicks write the
' Real* extend properties of the collection, and LoadCheck and LoadExtend redraw from the data.
' Tooltips are shown on demand through the checkbox's ToolTipController.
Imports zenleTro.WebElement.Common.SectionsData
Imports zenleTro.WebElement.Common

Namespace Controls
Public Class CtlSectionVButton
    ''' <summary>
    ''' Declared WithEvents, but no Handles clause targets it; the handlers in this class are
    ''' attached by hand to its SectionsData collection in LoadData.
    ''' </summary>
    Private WithEvents _SectionData As SectionData

    ''' <summary>
    ''' Starts disabled so no click or check event can reach the handlers while _SectionData is
    ''' still Nothing.
    ''' </summary>
    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.Enabled = False
    End Sub

    ''' <summary>
    ''' Can be called again with another section; the old subscriptions are removed first so
    ''' handlers neither pile up nor keep following the previous collection.
    ''' </summary>
    Friend Sub LoadData(sectionData As SectionData)
        If _SectionData IsNot Nothing Then
            RemoveHandler _SectionData.SectionsData.ActivateChanged, AddressOf SectionData_ActivateChanged
            RemoveHandler _SectionData.SectionsData.ExtendChanged, AddressOf SectionsData_ExtendChanged
        End If

        _SectionData = sectionData

        ' A third, indeterminate check state is offered only for a section that has a parent
        ' section, presumably so it can defer to that parent.
        If _SectionData.ParentSectionData IsNot Nothing Then
            CheckSection.Properties.AllowGrayed = True
        Else
            CheckSection.Properties.AllowGrayed = False
        End If

        AddHandler _SectionData.SectionsData.ActivateChanged, AddressOf SectionData_ActivateChanged
        AddHandler _SectionData.SectionsData.ExtendChanged, AddressOf SectionsData_ExtendChanged
        LoadCheck()
        LoadExtend()

        ' Enabled only after the check state and button visibility reflect the new data.
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' The panelName argument is ignored: any activation change in the collection can show or hide
    ''' the buttons, e.g. when the top section is switched off.
    ''' </summary>
    Private Sub SectionData_ActivateChanged(panelName As EnuPanelName)
        LoadCheck()
        LoadExtend()
    End Sub
    Private Sub SectionsData_ExtendChanged()
        LoadExtend()
    End Sub

    ''' <summary>
    ''' Only Left and Right sections are handled; for any other name the click changes nothing and
    ''' just refreshes the buttons.
    ''' </summary>
    Private Sub SBTop_Click(sender As Object, e As EventArgs) Handles SBTop.Click
        Select Case _SectionData.Name
            Case EnuPanelName.Left
                _SectionData.SectionsData.RealExtendTopLeft = EnuExtendTopLeft.Top
            Case EnuPanelName.Right
                _SectionData.SectionsData.RealExtendTopRight = EnuExtendTopRight.Top
        End Select
        LoadExtend()
    End Sub

    Private Sub SBBottom_Click(sender As Object, e As EventArgs) Handles SBBottom.Click
        Select Case _SectionData.Name
            Case EnuPanelName.Left
                _SectionData.SectionsData.RealExtendBottomLeft = EnuExtendBottomLeft.Bottom
            Case EnuPanelName.Right
                _SectionData.SectionsData.RealExtendBottomRight = EnuExtendBottomRight.Bottom
        End Select
        LoadExtend()
    End Sub

    ''' <summary>
    ''' The CheckState value is stored as it is, so all three states, including Indeterminate, reach
    ''' RealActivated.
    ''' </summary>
    Private Sub CheckSection_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckSection.CheckStateChanged
        _SectionData.RealActivated = CheckSection.CheckState
    End Sub

    Private Sub LoadCheck()
        CheckSection.CheckState = _SectionData.RealActivated
    End Sub

    ''' <summary>
    ''' The buttons appear only when this section is active and the collection's KeyName is
    ''' "DEFAULT". A Top or Bottom section matches no case and keeps its current visibility.
    ''' </summary>
    Private Sub LoadExtend()
        ' And does not short-circuit, so the KeyName test is evaluated even when the section is
        ' inactive.
        If _SectionData.Activated = True And _SectionData.SectionsData.KeyName = "DEFAULT" Then
            Select Case _SectionData.Name
                Case EnuPanelName.Left
                    If _SectionData.SectionsData.ExtendTopLeftInherited = False Then
                        ' Example: a left section with ExtendTopLeft = Left, not inherited, and an
                        ' active top section shows SBTop. Clicking it sets the corner to Top,
                        ' after which this test fails and the button hides.
                        If _SectionData.SectionsData.ExtendTopLeft = EnuExtendTopLeft.Left And
                           _SectionData.SectionsData.GetSectionData(EnuPanelName.Top).Activated = True Then
                            SBTop.Visible = True
                        Else
                            SBTop.Visible = False
                        End If

                    Else
                        SBTop.Visible = False
                    End If

                    If _SectionData.SectionsData.ExtendBottomLeftInherited = False Then
                        If _SectionData.SectionsData.ExtendBottomLeft = EnuExtendBottomLeft.Left And
                           _SectionData.SectionsData.GetSectionData(EnuPanelName.Bottom).Activated = True Then
                            SBBottom.Visible = True
                        Else
                            SBBottom.Visible = False
                        End If
                    Else
                        SBBottom.Visible = False
                    End If

                Case EnuPanelName.Right
                    If _SectionData.SectionsData.ExtendTopRightInherited = False Then
                        If _SectionData.SectionsData.ExtendTopRight = EnuExtendTopRight.Right And
                           _SectionData.SectionsData.GetSectionData(EnuPanelName.Top).Activated = True Then
                            SBTop.Visible = True
                        Else
                            SBTop.Visible = False
                        End If
                    Else
                        SBTop.Visible = False
                    End If

                    If _SectionData.SectionsData.ExtendBottomRightInherited = False Then
                        If _SectionData.SectionsData.ExtendBottomRight = EnuExtendBottomRight.Right And
                           _SectionData.SectionsData.GetSectionData(EnuPanelName.Bottom).Activated = True Then
                            SBBottom.Visible = True
                        Else
                            SBBottom.Visible = False
                        End If
                    Else
                        SBBottom.Visible = False
                    End If
            End Select
        Else
            SBTop.Visible = False
            SBBottom.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Picks the resource text matching the current check state and places it beside the checkbox,
    ''' on the side given by GetTipLocation.
    ''' </summary>
    Private Sub ShowCheckTip()
        Select Case CheckSection.CheckState
            Case CheckState.Unchecked
                Me.CheckSection.ToolTipController.ShowHint(My.Resources.Text.Control._0508, Me.CheckSection, GetTipLocation)
            Case CheckState.Indeterminate
                Me.CheckSection.ToolTipController.ShowHint(My.Resources.Text.Control._0507, Me.CheckSection, GetTipLocation)
            Case CheckState.Checked
                Me.CheckSection.ToolTipController.ShowHint(My.Resources.Text.Control._0506, Me.CheckSection, GetTipLocation)
        End Select
    End Sub

    ''' <summary>
    ''' Left sections get tips to their right and right sections to their left. Any other name falls
    ''' through and returns the enum's default value.
    ''' </summary>
    Private Function GetTipLocation() As DevExpress.Utils.ToolTipLocation
        Select Case _SectionData.Name
            Case EnuPanelName.Left
                Return DevExpress.Utils.ToolTipLocation.RightTop
            Case EnuPanelName.Right
                Return DevExpress.Utils.ToolTipLocation.LeftTop
        End Select
    End Function

    Private Sub CheckSection_Click(sender As Object, e As EventArgs) Handles CheckSection.Click
        ShowCheckTip()
    End Sub


    ''' <summary>
    ''' Supplies hints by hand: the state hint for the checkbox, fixed texts for the two buttons,
    ''' and hides the hint over anything else.
    ''' </summary>
    Private Sub ToolTipController_GetActiveObjectInfo(ByVal sender As Object, ByVal e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController.GetActiveObjectInfo
        If e.SelectedControl Is Me.CheckSection Then
            ShowCheckTip()
        ElseIf e.SelectedControl Is Me.SBTop Then
            Me.CheckSection.ToolTipController.ShowHint("Etendre vers le haut", Me.SBTop, GetTipLocation)
        ElseIf e.SelectedControl Is Me.SBBottom Then
            Me.CheckSection.ToolTipController.ShowHint("Etendre vers le bas", Me.SBBottom, GetTipLocation)
        Else
            Me.CheckSection.ToolTipController.HideHint()
        End If

    End Sub
End Class
End Namespace
