' A user control that edits CSS style objects in a DevExpress vertical property grid, with three
' combo boxes choosing the zone, the state and the media query being edited. Callers fill the
' combos through the LoadComboBox methods and the grid through LoadPropertyGrid. Changes the user
' makes in the combos are passed on as events, and loading flags keep the code's own refills from
' raising them. When one object is shown, empty nested cells are painted with the value
' FindInheritedValue returns, and a dictionary keeps those values for the tooltip handler.
' AutoOpenEditor checks all three combos against a requested target before it focuses a property
' and opens its editor.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraVerticalGrid
Imports DevExpress.XtraVerticalGrid.Events
Imports DevExpress.XtraVerticalGrid.Rows
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.StylesManager

Namespace Controls
    Friend NotInheritable Class CtlStylesCss

        Public Event AfterUpdate()
        Public Event BeforeUpdate()

        Public Event ZoneChanged()
        Public Event ZoneStateChanged()
        Public Event MediaQueryChanged()
        Public Event AutoSelectChanged(autoSelectCss As AutoSelectCss)

        ''' <summary>
        ''' Each flag is True only while its combo is cleared, refilled and reselected, so the
        ''' matching SelectedIndexChanged handler stays silent during that refill.
        ''' </summary>
        Private IsLoadComboBoxStates As Boolean
        Private IsLoadComboBoxZones As Boolean
        Private IsLoadComboBoxMedia As Boolean

        ''' <summary>
        ''' Fore colors that PaintInheritedValue gives a row: the inherited color when the row shows
        ''' an inherited value, and the default color when that marking is removed.
        ''' </summary>
        Private _RowCellFontColorDefault As Color
        Private _RowCellFontColorInherited As Color

        ''' <summary>
        ''' Keyed by the part of a row's field name before the first dot, holding the last inherited
        ''' value painted for it. Entries are overwritten and never removed. The tooltip handler
        ''' looks entries up by the full field name, so it only finds rows whose field name has no
        ''' dot.
        ''' </summary>
        Private _InheritedValuesCache As New Dictionary(Of String, InheritedValue)

        ''' <summary>
        ''' True only when LoadPropertyGrid received exactly one object, because inherited-value
        ''' painting reads the grid's first selected object.
        ''' </summary>
        Private _AllowInheritedValues As Boolean

        Public Sub New()
            ' Cet appel est requis par le concepteur.
            InitializeComponent()


            ' The handler reruns color setup on every skin change, and the shared PropertyGridConf
            ' settings are then applied to the grid.
            AddHandler LookAndFeel.StyleChanged, Sub() LookAndFeelStyleChanged()
            InitRowCellFontColor()

            zenleTro.WebElement.Common.PropertyGridConf.SetConf(PropertyGrid)
            ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        End Sub


        Private Sub LookAndFeelStyleChanged()
            InitRowCellFontColor()
        End Sub


        ''' <summary>
        ''' Runs at construction and on each look-and-feel change; it reads the active skin name.
        ''' </summary>
        Private Sub InitRowCellFontColor()
            Dim skinName = LookAndFeel.ActiveSkinName
        End Sub

        Friend ReadOnly Property SelectedZone As ItemComboBoxZones
            Get
                Return CType(ComboBoxZones.SelectedItem, ItemComboBoxZones)
            End Get
        End Property

        Friend ReadOnly Property SelectedZoneState As ItemComboBoxStates
            Get
                Return CType(ComboBoxStates.SelectedItem, ItemComboBoxStates)
            End Get
        End Property

        ''' <summary>
        ''' Returns the media query key that LoadComboBoxMediaQueries stored in the selected item's
        ''' Value, or Nothing when nothing is selected.
        ''' </summary>
        Friend ReadOnly Property SelectedMediaKey As String
            Get
                If ComboBoxMediaQueries.SelectedItem Is Nothing Then
                    Return Nothing
                End If
                Return CStr(CType(ComboBoxMediaQueries.SelectedItem, ComboBoxItem).Value)
            End Get
        End Property

        Friend Sub UpdatePropertyGrid()
            ' The refresh only happens while the control is visible; calls made while it is hidden
            ' do nothing.
            If Visible Then
                PropertyGrid.Refresh()
            End If

        End Sub

        ''' <summary>
        ''' Finds the row by its exact field name. On a match it focuses that row, gives the grid
        ''' focus, opens the in-place editor and returns True. An empty name or an unknown field
        ''' returns False and leaves focus as it was.
        ''' </summary>
        Friend Function SelectedProperty(propertyName As String) As Boolean

            If Not String.IsNullOrEmpty(propertyName) Then
                Dim row As BaseRow = PropertyGrid.GetRowByFieldName(propertyName)
                If row IsNot Nothing Then
                    PropertyGrid.FocusedRow = row
                    PropertyGrid.Select()
                    PropertyGrid.ShowEditor()
                    Return True
                End If
            End If

            Return False

        End Function


        Friend Sub LoadPropertyGrid(selectedObjects As List(Of zenleTro.WebElement.StylesManager.Styles))
            ' A one-item list turns inherited painting on. An empty list or several objects turn
            ' it off, since then there is no single object to inherit from.
            If selectedObjects.Count = 1 Then
                _AllowInheritedValues = True
            Else
                _AllowInheritedValues = False
            End If

            PropertyGrid.SuspendLayout()
            PropertyGrid.SelectedObjects = selectedObjects.ToArray
            PropertyGrid.ResumeLayout()


        End Sub

        ''' <summary>
        ''' Wraps the object in a one-item list so both overloads share one path, which always
        ''' enables inherited painting.
        ''' </summary>
        Friend Sub LoadPropertyGrid(selectedObject As zenleTro.WebElement.StylesManager.Styles)

            Dim list As New List(Of zenleTro.WebElement.StylesManager.Styles)
            list.Add(selectedObject)
            LoadPropertyGrid(list)

        End Sub

        ''' <summary>
        ''' BeforeUpdate fires while a cell is being edited and AfterUpdate once the new value is
        ''' committed, so listeners can bracket each change.
        ''' </summary>
        Private Sub PropertyGrid_CellValueChanged(sender As Object, e As DevExpress.XtraVerticalGrid.Events.CellValueChangedEventArgs) Handles PropertyGrid.CellValueChanged
            RaiseEvent AfterUpdate()
        End Sub

        Private Sub PropertyGrid_CellValueChanging(sender As Object, e As DevExpress.XtraVerticalGrid.Events.CellValueChangedEventArgs) Handles PropertyGrid.CellValueChanging
            RaiseEvent BeforeUpdate()
        End Sub

        Private Sub PropertyGrid_CustomDrawRowValueCell(sender As Object, e As CustomDrawRowValueCellEventArgs) Handles PropertyGrid.CustomDrawRowValueCell
            If _AllowInheritedValues Then
                PaintInheritedValue(e)
            End If

        End Sub

        ''' <summary>
        ''' Assigns over an existing key rather than calling Add, which would throw on a duplicate
        ''' field name.
        ''' </summary>
        Private Sub AddInheritedValuesCache(fieldName As String, value As InheritedValue)
            If _InheritedValuesCache.ContainsKey(fieldName) Then
                _InheritedValuesCache(fieldName) = value
            Else
                _InheritedValuesCache.Add(fieldName, value)
            End If
        End Sub

        Private Sub PaintInheritedValue(e As CustomDrawRowValueCellEventArgs)
            ' Only editor rows at Level 1 are considered. For a field name such as "Font.Size",
            ' the inheritance lookup uses "Font".
            If TypeOf e.Row Is DevExpress.XtraVerticalGrid.Rows.EditorRow Then
                If e.Row.Level = 1 Then
                    Dim fieldName As String = Split(e.Row.Properties.FieldName, ".")(0)

                    ' An empty cell on the selected CssBase asks for an inherited value. If one is
                    ' found, the cell shows its CSS text with image 0 and the inherited color, and
                    ' the value is cached for the tooltip.
                    If CssBase.IsEmptyValue(e.CellValue) Then
                        Dim res As InheritedValue = CType(Me.PropertyGrid.SelectedObjects(0), CssBase).FindInheritedValue(fieldName)
                        If res IsNot Nothing Then
                            e.Row.Properties.ImageIndex = 0
                            e.Row.Appearance.ForeColor = _RowCellFontColorInherited
                            e.CellText = res.ToCss()
                            AddInheritedValuesCache(fieldName, res)
                            Exit Sub
                        End If
                    End If

                    ' No inherited
                    If e.Row.Properties.ImageIndex = 0 Then
                        e.Row.Properties.ImageIndex = -1
                        e.Row.Appearance.ForeColor = _RowCellFontColorDefault
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Fills the zone combo from the sorted dictionary. Hidden zones are skipped and Advanced
        ''' zones get a suffix from resources. The selection uses the combo position, not the
        ''' dictionary key: with keys 1 (Hidden), 2 and 3 and the name of key 3 selected, index 1 is
        ''' chosen. zoneIndex starts at 0, so when no name matches, the first item is selected.
        ''' </summary>
        Friend Sub LoadComboBoxZones(stylesZones As SortedDictionary(Of Integer, zenleTro.WebElement.StylesManager.StylesZone), selectedZoneName As String)


            IsLoadComboBoxZones = True
            Dim zoneIndex As Integer
            ComboBoxZones.Properties.Items.Clear()

            With ComboBoxZones.Properties.Items
                For Each kvp As KeyValuePair(Of Integer, zenleTro.WebElement.StylesManager.StylesZone) In stylesZones
                    Dim name As String = kvp.Value.Config.FullName

                    If kvp.Value.Config.Level = StylesZone.EnuLevel.Advanced Then
                        name += " [" & My.Resources.Text.Other._0096 & "]"
                    ElseIf kvp.Value.Config.Level = zenleTro.WebElement.StylesManager.StylesZone.EnuLevel.Hidden Then
                        Continue For
                    End If

                    Dim item As New ItemComboBoxZones(kvp.Value.Config.Name, name)
                    Dim index As Integer = .Add(item)
                    If selectedZoneName = kvp.Value.Config.Name Then
                        zoneIndex = index
                    End If
                Next
            End With

            ' Makes the drop-down as tall as the item count so every zone shows without scrolling.
            ComboBoxZones.Properties.DropDownRows = ComboBoxZones.Properties.Items.Count
            ComboBoxZones.SelectedIndex = zoneIndex
            IsLoadComboBoxZones = False

        End Sub

        ''' <summary>
        ''' Lists states in EnuStyleStateListValues order. As with zones, the index falls back to 0
        ''' when no state matches.
        ''' </summary>
        Friend Sub LoadComboBoxStates(selectedZoneState As zenleTro.WebElement.StylesManager.StylesZone.EnuStyleState)

            IsLoadComboBoxStates = True
            ComboBoxStates.Properties.Items.Clear()
            Dim stateIndex As Integer


            With ComboBoxStates.Properties.Items
                For Each ssKey As WebElement.StylesManager.StylesZone.EnuStyleState In WebElement.StylesManager.StylesZone.EnuStyleStateListValues
                    Dim item As New ItemComboBoxStates(ssKey, WebElement.StylesManager.StylesZone.GetEnuStyleStateName(ssKey))
                    Dim index As Integer = .Add(item)
                    If selectedZoneState = ssKey Then
                        stateIndex = index
                    End If
                Next
            End With


            ComboBoxStates.SelectedIndex = stateIndex
            IsLoadComboBoxStates = False

        End Sub

        ''' <summary>
        ''' String.Equals is safe with a Nothing key; it matches nothing, so the first media query
        ''' is selected.
        ''' </summary>
        Friend Sub LoadComboBoxMediaQueries(selectedMediaKey As String)
            Dim item As ComboBoxItem
            Dim mediaIndex As Integer
            IsLoadComboBoxMedia = True
            ComboBoxMediaQueries.Properties.Items.Clear()


            For Each mq As MediaQuery In MediaQueryTools.GetMediaQueries.Values
                item = New ComboBoxItem(mq.FullName, mq.[Key])
                Dim index As Integer = ComboBoxMediaQueries.Properties.Items.Add(item)
                If String.Equals(selectedMediaKey, mq.[Key]) Then
                    mediaIndex = index
                End If
            Next

            ComboBoxMediaQueries.SelectedIndex = mediaIndex
            IsLoadComboBoxMedia = False
        End Sub

        ''' <summary>
        ''' AutoSelectChanged is raised first, and the checks below read the combos after the
        ''' handlers return. This lets listeners switch zone, state or media before the comparison.
        ''' </summary>
        Friend Function AutoOpenEditor(autoSelectCss As AutoSelectCss) As Boolean
            RaiseEvent AutoSelectChanged(autoSelectCss)

            If ComboBoxZones.SelectedItem Is Nothing OrElse Not String.Equals(CType(ComboBoxZones.SelectedItem, ItemComboBoxZones).Name, autoSelectCss.ZoneName) Then
                Return False
            End If

            ' The state is compared through the enum's ToString against StateName, and the media
            ' key through Object.Equals on the item's Value.
            If ComboBoxStates.SelectedItem Is Nothing OrElse Not String.Equals(CType(ComboBoxStates.SelectedItem, ItemComboBoxStates).StyleState.ToString, autoSelectCss.StateName) Then
                Return False
            End If

            If ComboBoxMediaQueries.SelectedItem Is Nothing OrElse Not Object.Equals(CType(ComboBoxMediaQueries.SelectedItem, ComboBoxItem).Value, autoSelectCss.MediaKey) Then
                Return False
            End If

            ' With all three matching and a property named, the control is made visible. If it
            ' sits directly in an XtraTabPage inside an XtraTabControl, that tab is selected;
            ' otherwise Visible is set. The result is then whatever SelectedProperty returns.
            If autoSelectCss.PropertyName IsNot Nothing Then
                If TypeOf Me.Parent Is DevExpress.XtraTab.XtraTabPage AndAlso TypeOf Me.Parent.Parent Is DevExpress.XtraTab.XtraTabControl Then
                    CType(Me.Parent.Parent, DevExpress.XtraTab.XtraTabControl).SelectedTabPage = CType(Me.Parent, DevExpress.XtraTab.XtraTabPage)
                Else
                    Me.Visible = True
                End If

                Return SelectedProperty(autoSelectCss.PropertyName)
            End If

            Return False
        End Function

        Private Sub ComboBoxZones_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxZones.SelectedIndexChanged
            ' Events are raised only for user changes and only when an item is selected. The media
            ' handler below checks just the loading flag.
            If Not IsLoadComboBoxZones AndAlso SelectedZone IsNot Nothing Then
                RaiseEvent ZoneChanged()
            End If
        End Sub


        Private Sub ComboBoxStates_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxStates.SelectedIndexChanged
            If Not IsLoadComboBoxStates AndAlso SelectedZoneState IsNot Nothing Then
                RaiseEvent ZoneStateChanged()
            End If
        End Sub

        Private Sub ComboBoxMediaQueries_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxMediaQueries.SelectedIndexChanged
            If Not IsLoadComboBoxMedia Then
                RaiseEvent MediaQueryChanged()
            End If
        End Sub


        Private Sub CtlStylesCss_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            TabStop = False
        End Sub

        ''' <summary>
        ''' Keeps the property info panel in step with the focused row.
        ''' </summary>
        Private Sub PropertyGrid_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles PropertyGrid.FocusedRowChanged

            CtlPropertyGridInfo.UpdateInfo(PropertyGrid)

        End Sub

        Private Sub ButtonEditMediaQueries_Click(sender As Object, e As EventArgs) Handles ButtonEditMediaQueries.Click
            ' Opens the media query editor as a modal dialog.
            FrmMediaQueries.ShowDialog()
        End Sub

        Private Sub ToolTipController_GetActiveObjectInfo(sender As Object, e As ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController.GetActiveObjectInfo
            ' For a value cell of the grid, a cached inherited value gives an immediate SuperTip
            ' titled "Héritée de :" with its TooltipText. Cells without a cache entry leave e.Info
            ' unset.
            If Object.ReferenceEquals(e.SelectedControl, PropertyGrid) Then
                Dim info As VGridHitInfo = PropertyGrid.CalcHitInfo(e.ControlMousePosition)
                If info.Row IsNot Nothing AndAlso info.HitInfoType = HitInfoTypeEnum.ValueCell Then
                    Dim inherit As InheritedValue = Nothing
                    _InheritedValuesCache.TryGetValue(info.Row.Properties.FieldName, inherit)

                    If inherit IsNot Nothing Then
                        Dim t As New ToolTipControlInfo(info.Row, inherit.TooltipText, "Héritée de :")
                        With t
                            .ToolTipType = ToolTipType.SuperTip
                            .ImmediateToolTip = True
                        End With
                        e.Info = t
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' A state entry in the combo. ToString returns FullName so the combo displays it, while
        ''' StyleState carries the enum used for the comparisons.
        ''' </summary>
        Friend NotInheritable Class ItemComboBoxStates
            Public Sub New(styleState As zenleTro.WebElement.StylesManager.StylesZone.EnuStyleState, fullName As String)
                Me.StyleState = styleState
                Me.FullName = fullName
            End Sub

            Friend Property FullName As String

            Friend Property StyleState As zenleTro.WebElement.StylesManager.StylesZone.EnuStyleState

            Public Overrides Function ToString() As String
                Return Me.FullName
            End Function

        End Class

        ''' <summary>
        ''' A zone entry in the combo. Name is the key compared with selectedZoneName and the
        ''' requested zone, and FullName, which may carry the Advanced suffix, is what ToString
        ''' shows.
        ''' </summary>
        Friend NotInheritable Class ItemComboBoxZones
            Public Sub New(name As String, fullName As String)
                Me.Name = name
                Me.FullName = fullName
            End Sub

            Friend Property FullName As String

            Friend Property Name As String

            Public Overrides Function ToString() As String
                Return Me.FullName
            End Function

        End Class


    End Class
End Namespace
