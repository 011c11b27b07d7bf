' Edits the positioning, overflow and size settings of one section in a user control that stays
' disabled until a section is loaded. LoadData copies the section's values into the editors while
' a loading flag is raised, so the change handlers skip writing them back. After loading, each
' editor's change handler writes its value into the same held section.
' UpdateAccordingToInheritedStatus and _OnPositionModeChange decide which layout items are
' visible, from the section's inherited state, panel name and position mode.
Imports zenleTro.WebElement.Common
Imports DevExpress.XtraEditors.Controls
Imports System.ComponentModel
Namespace Controls
Public Class CtlSectionData
    Inherits DevExpress.XtraEditors.XtraUserControl
    ''' <summary>
    ''' Section that the editors currently show and that every change handler writes into; it stays
    ''' Nothing until LoadData runs.
    ''' </summary>
    Private _SectionData As SectionData
    ''' <summary>
    ''' Raised for the length of LoadData so the change handlers ignore changes made by the code
    ''' itself.
    ''' </summary>
    Private _IsLoadData As Boolean

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.Enabled = False

        ' Items are filled before any data arrives, so LoadData can match a section value against
        ' existing items.
        LoadCBEPositionMode()
        LoadCBESizeUnit()
        LoadCBEOverflow()


    End Sub
    ''' <summary>
    ''' Picks, for each combo, the item whose Value equals the section's setting; when no item
    ''' matches, the combo keeps its previous selection.
    ''' </summary>
    Friend Sub LoadData(ByVal sectionData As WebElement.Common.SectionData)

        _IsLoadData = True
        _SectionData = sectionData
        '-------------------------------------------------
        'Mode de position
        For Each Item As ComboBoxItem In CBEPositionMode.Properties.Items
            If sectionData.PositionMode = Item.Value Then
                CBEPositionMode.SelectedItem = Item
                Exit For
            End If
        Next
        ' Position mode is editable only when SectionsData.IsDefault is true and the section has
        ' no parent section.
        If sectionData.SectionsData.IsDefault And sectionData.ParentSectionData Is Nothing Then
            CBEPositionMode.Properties.ReadOnly = False
        Else
            CBEPositionMode.Properties.ReadOnly = True
        End If

        '-------------------------------------------------
        'Overflow
        For Each Item As ComboBoxItem In CBEOverflowY.Properties.Items
            If sectionData.CssOverflowY(False) = Item.Value Then
                CBEOverflowY.SelectedItem = Item
                Exit For
            End If
        Next
        For Each Item As ComboBoxItem In CBEOverflowX.Properties.Items
            If sectionData.CssOverflowX(False) = Item.Value Then
                CBEOverflowX.SelectedItem = Item
                Exit For
            End If
        Next
        '-------------------------------------------------
        'Taille 
        If String.IsNullOrEmpty(sectionData.CssSize(False).Value) Then
            SPSize.EditValue = Nothing
        Else
            SPSize.EditValue = sectionData.CssSize(False).GetNumberFloat
        End If

        For Each Item As ComboBoxItem In CBESizeUnit.Properties.Items
            If sectionData.CssSize(False).Unit = Item.Value Then
                CBESizeUnit.SelectedItem = Item
                Exit For
            End If
        Next
        ' Auto is offered only where SizeAutoAllowed holds; when it is checked, the number and
        ' unit group is disabled.
        GroupSize.BeginUpdate()
        If SizeAutoAllowed() Then
            LayoutSizeAuto.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            If sectionData.CssSize(False).Auto Then
                CESizeAuto.Checked = True
                GroupSize.Enabled = False
            Else
                CESizeAuto.Checked = False
                GroupSize.Enabled = True
            End If
        Else
            GroupSize.Enabled = True
            LayoutSizeAuto.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If
        GroupSize.EndUpdate()
        ' Runs while _IsLoadData is still true, so an auto box unchecked here is not written back
        ' to the section.
        UpdateAccordingToInheritedStatus()
        ' Enabling last keeps the user out of the editors until every value is in place.
        Me.Enabled = True
        _IsLoadData = False
    End Sub
    ''' <summary>
    ''' True only for relative position mode on a panel other than Left and Right; for example, an
    ''' absolute section, or a relative Left panel, gets false.
    ''' </summary>
    Private Function SizeAutoAllowed() As Boolean
        If _SectionData.PositionMode = WebElement.StylesManager.CssItems.CssEnum.PositionMode.relative And Not (_SectionData.Name = SectionsData.EnuPanelName.Left Or _SectionData.Name = SectionsData.EnuPanelName.Right) Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub LoadCBEPositionMode()
        CBEPositionMode.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0501, WebElement.StylesManager.CssItems.CssEnum.PositionMode.absolute))
        CBEPositionMode.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0502, WebElement.StylesManager.CssItems.CssEnum.PositionMode.relative))

    End Sub
    Private Sub LoadCBESizeUnit()
        ' One item per Unit enum member, in enum order; BClearSize relies on index 0 being the
        ' first member.
        For Each Item As WebElement.StylesManager.CssItems.CssEnum.Unit In System.Enum.GetValues(GetType(WebElement.StylesManager.CssItems.CssEnum.Unit))
            CBESizeUnit.Properties.Items.Add(New ComboBoxItem(Item.ToString, Item))
        Next
    End Sub
    Private Sub LoadCBEOverflow()
        For Each Item As WebElement.StylesManager.CssItems.CssEnum.Overflow In System.Enum.GetValues(GetType(WebElement.StylesManager.CssItems.CssEnum.Overflow))
            CBEOverflowY.Properties.Items.Add(New ComboBoxItem(Item.ToString, Item))
        Next
        For Each Item As WebElement.StylesManager.CssItems.CssEnum.Overflow In System.Enum.GetValues(GetType(WebElement.StylesManager.CssItems.CssEnum.Overflow))
            CBEOverflowX.Properties.Items.Add(New ComboBoxItem(Item.ToString, Item))
        Next
    End Sub

    ''' <summary>
    ''' Shows the editors when the section is not inherited, or when it is the Content panel, which
    ''' is always editable. Otherwise it shows only the info item. Does nothing before LoadData has
    ''' set a section.
    ''' </summary>
    Friend Sub UpdateAccordingToInheritedStatus()
        If _SectionData IsNot Nothing Then
            Dim IsContentOrInherit As Boolean = (_SectionData.RealActivated <> SectionData.EnuState.Inherited OrElse _SectionData.Name = SectionsData.EnuPanelName.Content)
            Dim VisOK As DevExpress.XtraLayout.Utils.LayoutVisibility = IIf(IsContentOrInherit, DevExpress.XtraLayout.Utils.LayoutVisibility.Always, DevExpress.XtraLayout.Utils.LayoutVisibility.Never)
            Dim VisKO As DevExpress.XtraLayout.Utils.LayoutVisibility = IIf(IsContentOrInherit = False, DevExpress.XtraLayout.Utils.LayoutVisibility.Always, DevExpress.XtraLayout.Utils.LayoutVisibility.Never)
            LCIInfo.Visibility = VisKO
            LCIClearY.Visibility = VisOK
            LCIClearX.Visibility = VisOK
            LCIClearSize.Visibility = VisOK
            GroupSize.Visibility = VisOK
            LayoutOverflowY.Visibility = VisOK
            LayoutOverflowX.Visibility = VisOK
            ' In the inherited case VisOK is Never, so the auto box hides too; otherwise its
            ' visibility depends on the position mode.
            If IsContentOrInherit = False Then
                LayoutSizeAuto.Visibility = VisOK
            Else
                _OnPositionModeChange()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Called after the mode changes and on each inherited-state refresh. When auto size is not
    ''' allowed, it hides the box and unchecks it if the section's size was auto. Outside loading,
    ''' that uncheck also clears Auto on the section through CESizeAuto_CheckedChanged and
    ''' re-enables the size group.
    ''' </summary>
    Private Sub _OnPositionModeChange()

        If SizeAutoAllowed() Then
            LayoutSizeAuto.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Else
            LayoutSizeAuto.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            If _SectionData.CssSize(False).Auto Then
                CESizeAuto.Checked = False
            End If
        End If
    End Sub

    'SECTION mode position
    '======================================================
    Private Sub CBEPosition_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBEPositionMode.SelectedIndexChanged
        If _IsLoadData = False Then
            ' The combo items hold PositionMode values, so the item's Value casts straight back to
            ' the enum.
            Dim value As WebElement.StylesManager.CssItems.CssEnum.PositionMode = CType(CType(CBEPositionMode.SelectedItem, ComboBoxItem).Value, WebElement.StylesManager.CssItems.CssEnum.PositionMode)
            _SectionData.PositionMode = value
            ' A new mode can change whether auto size applies, so visibility is checked again
            ' right after the write.
            _OnPositionModeChange()
        End If

    End Sub

    'SECTION Overflow
    '======================================================
    Private Sub CBEOverflowY_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBEOverflowY.SelectedIndexChanged
        If _IsLoadData = False Then
            Dim value As WebElement.StylesManager.CssItems.CssEnum.Overflow = CType(CType(CBEOverflowY.SelectedItem, ComboBoxItem).Value, WebElement.StylesManager.CssItems.CssEnum.Overflow)
            _SectionData.CssOverflowY(False) = value
        End If
    End Sub

    Private Sub CBEOverflowX_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBEOverflowX.SelectedIndexChanged
        If _IsLoadData = False Then
            Dim value As WebElement.StylesManager.CssItems.CssEnum.Overflow = CType(CType(CBEOverflowX.SelectedItem, ComboBoxItem).Value, WebElement.StylesManager.CssItems.CssEnum.Overflow)
            _SectionData.CssOverflowX(False) = value
        End If
    End Sub


    'SECTION Size
    '======================================================
    Private Sub SPSize_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SPSize.EditValueChanged
        If _IsLoadData = False Then
            ' The handler edits the object returned by Serialization.Clone and assigns it back
            ' through the CssSize(False) setter, so the section receives the change through its
            ' setter. The unit and auto handlers follow the same pattern.
            Dim value As WebElement.StylesManager.CssItems.CssUnit = Serialization.Clone(Of WebElement.StylesManager.CssItems.CssUnit)(_SectionData.CssSize(False))
            If SPSize.EditValue Is Nothing Then
                value.Value = ""
            Else
                ' CStr formats the number with the current culture.
                value.Value = CStr(SPSize.EditValue)
            End If
            _SectionData.CssSize(False) = value
        End If
    End Sub

    Private Sub CBESizeUnit_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBESizeUnit.EditValueChanged
        If _IsLoadData = False Then
            Dim value As WebElement.StylesManager.CssItems.CssUnit = Serialization.Clone(Of WebElement.StylesManager.CssItems.CssUnit)(_SectionData.CssSize(False))
            value.Unit = CType(CType(CBESizeUnit.SelectedItem, ComboBoxItem).Value, WebElement.StylesManager.CssItems.CssEnum.Unit)
            _SectionData.CssSize(False) = value
        End If
    End Sub
    ''' <summary>
    ''' Runs before the unit changes and, unlike the other handlers, is not skipped during loading.
    ''' Percentage is accepted only on the Left and Right panels; elsewhere an error box is shown
    ''' and the change is cancelled, so EditValueChanged never fires.
    ''' </summary>
    Private Sub CBESizeUnit_EditValueChanging(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles CBESizeUnit.EditValueChanging
        If CType(CType(e.NewValue, ComboBoxItem).Value, WebElement.StylesManager.CssItems.CssEnum.Unit) = WebElement.StylesManager.CssItems.CssEnum.Unit.percentage And Not (_SectionData.Name = SectionsData.EnuPanelName.Left Or _SectionData.Name = SectionsData.EnuPanelName.Right) Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Control._0516, Modules.ModMsgBox.MsgBoxType.Err, "")
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Checking auto disables the number and unit group, so the explicit size can't be edited while
    ''' auto applies.
    ''' </summary>
    Private Sub CESizeAuto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CESizeAuto.CheckedChanged
        If _IsLoadData = False Then
            Dim value As WebElement.StylesManager.CssItems.CssUnit = Serialization.Clone(Of WebElement.StylesManager.CssItems.CssUnit)(_SectionData.CssSize(False))
            value.Auto = CESizeAuto.Checked
            _SectionData.CssSize(False) = value
            If CESizeAuto.Checked Then
                GroupSize.Enabled = False

            Else
                GroupSize.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' A read-only combo still receives clicks, so the user is told why the mode can't be changed.
    ''' </summary>
    Private Sub CBEPositionMode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBEPositionMode.Click
        If CBEPositionMode.Properties.ReadOnly Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0352, Modules.ModMsgBox.MsgBoxType.Info, "")
        End If
    End Sub

    ''' <summary>
    ''' Resets go through the editors rather than the section, so each reset fires its normal
    ''' handler and is written back. The unit reset still passes the percentage check in
    ''' CBESizeUnit_EditValueChanging.
    ''' </summary>
    Private Sub BClearSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BClearSize.Click
        SPSize.EditValue = Nothing
        CBESizeUnit.SelectedIndex = 0
        CESizeAuto.Checked = False
    End Sub

    Private Sub BClearY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BClearY.Click
        ' Index 0 is the first Overflow enum member; the selection change writes it to the section
        ' through CBEOverflowY_SelectedIndexChanged.
        CBEOverflowY.SelectedIndex = 0
    End Sub

    Private Sub BClearX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BClearX.Click
        ' Same as the vertical reset, written through CBEOverflowX_SelectedIndexChanged.
        CBEOverflowX.SelectedIndex = 0
    End Sub
End Class
End Namespace
