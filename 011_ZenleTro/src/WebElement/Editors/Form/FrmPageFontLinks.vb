' Edits link styles (StylesLinks) in a DevExpress vertical property grid, either one StylesLinks
' object directly or, for several elements at once, the StylesLinks of one named zone of each
' element. Any cell change marks the form as updated; changes to the normal color or text
' decoration are also copied into the visited color or decoration. When elements are edited rather
' than a skin, each change records a Before snapshot while the value is changing and an After
' snapshot once it is set, then live-updates the current page editor. An optional property row is
' focused and opened for editing when the form is first shown.
#Region " imports "

Imports System.Collections.Generic
Imports DevExpress.XtraVerticalGrid.Events
Imports DevExpress.XtraVerticalGrid
Imports zenleTro.WebElement.StylesManager

#End Region

Namespace WebElement.Editors.Form

    Friend NotInheritable Class FrmPageFontLinks


        ''' <summary>
        ''' Set to True by any cell value change and never reset here, so it reports whether
        ''' anything was edited during the form's life.
        ''' </summary>
        Friend ReadOnly Property IsUpdated As Boolean


        ''' <summary>
        ''' True only in the constructors that take a single StylesLinks; it then stops the
        ''' snapshots and live updates in the cell-change handlers.
        ''' </summary>
        Private _IsUpdateSkin As Boolean

        Sub New(stylesLinks As StylesLinks)
            MyBase.New()

            ' Cet appel est requis par le Concepteur Windows Form.
            InitializeComponent()

            ' Ajoutez le code d'initialisation après l'appel InitializeComponent().

            _IsUpdateSkin = True

            Call Common.PropertyGridConf.SetConf(PropertyGrid)
            Call LoadStylesLinks(stylesLinks)
        End Sub


        ''' <summary>
        ''' Field name of the grid row to focus when the form is shown; it stays Nothing when no
        ''' AutoSelectCss is passed.
        ''' </summary>
        Private _AutoSelectProperty As String

        Sub New(stylesLinks As StylesLinks, autoSelectCss As AutoSelectCss)
            MyBase.New()

            ' Cet appel est requis par le Concepteur Windows Form.
            InitializeComponent()

            ' Ajoutez le code d'initialisation après l'appel InitializeComponent().

            _IsUpdateSkin = True

            Call Common.PropertyGridConf.SetConf(PropertyGrid)
            Call LoadStylesLinks(stylesLinks)

            If autoSelectCss IsNot Nothing Then
                _AutoSelectProperty = autoSelectCss.PropertyName
            End If
        End Sub

        ''' <summary>
        ''' The element constructors leave _IsUpdateSkin False, so edits here are snapshotted and
        ''' pushed live to the page editor.
        ''' </summary>
        Sub New(elements As List(Of Elements.ElementBase), zoneName As String)
            MyBase.New()

            ' Cet appel est requis par le Concepteur Windows Form.
            InitializeComponent()

            ' Ajoutez le code d'initialisation après l'appel InitializeComponent().

            Call Common.PropertyGridConf.SetConf(PropertyGrid)
            Call LoadActiveStylesLinks(elements, zoneName)
        End Sub

        Sub New(elements As List(Of Elements.ElementBase), autoSelectCss As AutoSelectCss)
            MyBase.New()

            ' Cet appel est requis par le Concepteur Windows Form.
            InitializeComponent()

            ' Ajoutez le code d'initialisation après l'appel InitializeComponent().

            Call Common.PropertyGridConf.SetConf(PropertyGrid)

            If autoSelectCss IsNot Nothing Then
                Call LoadActiveStylesLinks(elements, autoSelectCss.ZoneName)
                _AutoSelectProperty = autoSelectCss.PropertyName
            Else
                ' With no AutoSelectCss, the elements' "BaseDiv" zone is edited.
                Call LoadActiveStylesLinks(elements, "BaseDiv")
            End If
        End Sub


        ''' <summary>
        ''' Runs at Shown, once the grid has its rows; the field is cleared afterwards so the
        ''' auto-selection happens only once, even if the row was not found.
        ''' </summary>
        Private Sub FrmPageFontLinks_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            If Not String.IsNullOrEmpty(_AutoSelectProperty) Then
                Dim row As Rows.BaseRow = PropertyGrid.GetRowByFieldName(_AutoSelectProperty)
                If row IsNot Nothing Then
                    PropertyGrid.FocusedRow = row
                    PropertyGrid.ShowEditor()
                End If
                _AutoSelectProperty = Nothing
            End If
        End Sub

        Private Sub LoadStylesLinks(stylesLinks As StylesLinks)
            Me.PropertyGrid.SelectedObject = stylesLinks
        End Sub


        ''' <summary>
        ''' Builds one StylesLinks per element, in list order, and hands them all to the grid so an
        ''' edit applies to every element. Top-level rows with index 2 or higher are then collapsed,
        ''' leaving the first two (index 0 and 1) expanded.
        ''' </summary>
        Private Sub LoadActiveStylesLinks(elements As List(Of Elements.ElementBase), zoneName As String)
            Dim stylesLinksList As New List(Of StylesLinks)
            For Each element In elements
                Dim stylesLinks = element.StylesSkin.GetZone(zoneName).StylesLinks
                stylesLinksList.Add(stylesLinks)
            Next

            Me.PropertyGrid.SelectedObjects = stylesLinksList.ToArray
            For Each row As Rows.BaseRow In PropertyGrid.Rows
                If row.Level = 0 And row.Index > 1 Then
                    row.Expanded = False
                End If
            Next
        End Sub


        Private Sub PropertyGrid_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) _
            Handles PropertyGrid.CellValueChanged
            _IsUpdated = True
            ' Keeps visited links matching normal links, e.g. picking a normal color sets that
            ' same CssColor as VisitedColor on every selected object;
            ' BeginDataUpdate/EndDataUpdate wrap the loop so the grid refreshes once.
            Select Case e.Row.Name
                Case "rowNormalColor"
                    PropertyGrid.BeginDataUpdate()
                    For Each stylesLinks As StylesLinks In PropertyGrid.SelectedObjects
                        stylesLinks.VisitedColor = CType(e.Value, CssItems.CssColor)
                    Next
                    PropertyGrid.EndDataUpdate()
                Case "rowNormalTextDecoration"
                    PropertyGrid.BeginDataUpdate()

                    For Each stylesLinks As StylesLinks In PropertyGrid.SelectedObjects
                        stylesLinks.VisitedTextDecoration = CType(e.Value, CssItems.CssEnum.TextDecoration)
                    Next
                    PropertyGrid.EndDataUpdate()
            End Select

            If BaseForm.CurrentFrmPageEdit IsNot Nothing Then
                If Not _IsUpdateSkin Then
                    BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStylesLinks(Tools.Enu.EnuSnapShootType.After)
                    BaseForm.CurrentFrmPageEdit.LiveUpdateStylesLinksSelected()
                End If
            End If
        End Sub


        ''' <summary>
        ''' CellValueChanging fires before CellValueChanged, so this Before snapshot precedes the
        ''' After snapshot taken there.
        ''' </summary>
        Private Sub PropertyGrid_CellValueChanging(sender As Object, e As CellValueChangedEventArgs) _
            Handles PropertyGrid.CellValueChanging
            If BaseForm.CurrentFrmPageEdit IsNot Nothing Then
                If Not _IsUpdateSkin Then
                    BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStylesLinks(Tools.Enu.EnuSnapShootType.Before)
                End If
            End If
        End Sub

        Private Sub Btn_ok_Click(sender As Object, e As EventArgs) Handles Btn_ok.Click
            ' Returns Cancel when nothing was edited; otherwise the form's existing DialogResult
            ' is left as it is.
            If Not _IsUpdated Then
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            End If
            Me.Close()
        End Sub
    End Class
End Namespace
