' Edits the per-media-query section layout of a page inside a tabbed control. LoadData receives a
' SectionsMedia, builds the media-query menu and selects "DEFAULT". After that, each menu click or
' checkbox change goes through SelectMediaQuery, which rebinds _SectionsData and reloads the
' section editor and the five panel editors. Events from the bound SectionsData keep tab
' visibility and the selected tab in step with the data, and tab clicks write the chosen panel
' back to it.
Imports zenleTro.WebElement.Common
Imports zenleTro.Modules
Namespace Controls
Public Class CtlSectionEdit

#Region "Constructeur"
    Public Sub New()
        ' The control stays disabled until LoadData supplies the data, because the handlers below
        ' assume _SectionsMedia is set.
        Me.InitializeComponent()
        MyBase.Enabled = False
    End Sub
#End Region

#Region "Chargement du contrôle"
    ''' <summary>
    ''' Holds every media query's sections data. CheckActivate_CheckedChanged and
    ''' UpdateMediaQueryButtonCheck look up entries here by key.
    ''' </summary>
    Private _SectionsMedia As SectionsMedia

    Friend Sub LoadData(sections As SectionsMedia)
        'On affecte la sources de données sur les média queries
        Me._SectionsMedia = sections
        'Charge les boutons des média queries
        LoadMediaQueriesButtons()
        'Active le média query 
        SelectMediaQuery("DEFAULT")
        'Active le contrôle
        MyBase.Enabled = True
    End Sub
#End Region

#Region "Gestion des média queries"
    ''' <summary>
    ''' The SectionsData for the media query being edited, or Nothing when that query has no data.
    ''' Because it is WithEvents, assigning Nothing or another instance moves the two handlers below
    ''' to the new object.
    ''' </summary>
    Private WithEvents _SectionsData As SectionsData
    ''' <summary>
    ''' Set by SelectMediaQuery only after the key has been found. A failed lookup keeps the
    ''' previous key, so the checkbox acts on the last valid query.
    ''' </summary>
    Private _CurrentKeyName As String
    ''' <summary>
    ''' When a panel is switched on or off, its tab is shown or hidden, and that panel's editor
    ''' refreshes its inherited state.
    ''' </summary>
    Private Sub _SectionsData_ActivateChanged(panelName As SectionsData.EnuPanelName) Handles _SectionsData.ActivateChanged
        'On met à jour l'état des onglets
        LoadTabControlPageState()

        'on force à mettre à jour la vue associée
        UpdateAccordingToInheritedStatus(panelName)
    End Sub
    ''' <summary>
    ''' Only newValue matters here. SelectMediaQuery calls this directly with the same value twice
    ''' to sync the tab after a rebind.
    ''' </summary>
    Private Sub _SectionsData_SelectedChanged(oldValue As SectionsData.EnuPanelName, newValue As SectionsData.EnuPanelName) Handles _SectionsData.SelectedChanged
        'On représente la chose au niveau des onglets
        Select Case newValue
            Case SectionsData.EnuPanelName.Content
                TabControl.SelectedTabPage = TabPageMain
            Case SectionsData.EnuPanelName.Left
                TabControl.SelectedTabPage = TabPageLeft
            Case SectionsData.EnuPanelName.Right
                TabControl.SelectedTabPage = TabPageRight
            Case SectionsData.EnuPanelName.Bottom
                TabControl.SelectedTabPage = TabPageBottom
            Case SectionsData.EnuPanelName.Top
                TabControl.SelectedTabPage = TabPageTop
        End Select
    End Sub
    ''' <summary>
    ''' The Content tab is never hidden; only the four side panels follow their Activated flag.
    ''' </summary>
    Private Sub LoadTabControlPageState()
        'On représente la chose au niveau des onglets
        Me.TabPageBottom.PageVisible = Me._SectionsData.GetSectionData(SectionsData.EnuPanelName.Bottom).Activated
        Me.TabPageLeft.PageVisible = Me._SectionsData.GetSectionData(SectionsData.EnuPanelName.Left).Activated
        Me.TabPageRight.PageVisible = Me._SectionsData.GetSectionData(SectionsData.EnuPanelName.Right).Activated
        Me.TabPageTop.PageVisible = Me._SectionsData.GetSectionData(SectionsData.EnuPanelName.Top).Activated
    End Sub
    ''' <summary>
    ''' Content has no case here, so activating it refreshes nothing.
    ''' </summary>
    Private Sub UpdateAccordingToInheritedStatus(panelName As SectionsData.EnuPanelName)
        'on force à mettre à jour la vue associée
        Select Case panelName
            Case SectionsData.EnuPanelName.Left : CtlSectionDataLeft.UpdateAccordingToInheritedStatus()
            Case SectionsData.EnuPanelName.Top : CtlSectionDataTop.UpdateAccordingToInheritedStatus()
            Case SectionsData.EnuPanelName.Right : CtlSectionDataRight.UpdateAccordingToInheritedStatus()
            Case SectionsData.EnuPanelName.Bottom : CtlSectionDataBottom.UpdateAccordingToInheritedStatus()
        End Select
    End Sub
    Private Sub TabControl_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles TabControl.SelectedPageChanged
        'On effectue la sélection de la bonne section
        Select Case e.Page.Name
            Case "TabPageBottom" : _SectionsData.Selected = SectionsData.EnuPanelName.Bottom
            Case "TabPageLeft" : _SectionsData.Selected = SectionsData.EnuPanelName.Left
            Case "TabPageRight" : _SectionsData.Selected = SectionsData.EnuPanelName.Right
            Case "TabPageTop" : _SectionsData.Selected = SectionsData.EnuPanelName.Top
            Case Else : _SectionsData.Selected = SectionsData.EnuPanelName.Content
        End Select
    End Sub
#End Region

#Region "Gestions des Média queries"
    Private Sub SelectMediaQuery(key As String)
        ' A Nothing key does nothing and leaves the current binding in place.
        If key IsNot Nothing Then
            Dim MQKName As String = key

            'On récumère la media query
            Dim mq As MediaQuery = MediaQueryTools.FindMediaQuery(MQKName)
            ' An unknown key shows a critical message and returns before any state changes.
            If mq Is Nothing Then
                ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Control._0503, MQKName), MsgBoxType.Critique, "")
                Exit Sub
            End If
            Me._CurrentKeyName = key
            Dim mqData = Me._SectionsMedia.GetSectionsData(MQKName)
            ' The caption and checkbox text are updated even when the query has no data yet, so
            ' the user can tick the box to create it.
            Me.BSIMediaQueries.Caption = mq.FullName
            Me.CheckActivate.Text = String.Format("Activer : {0}", mq.FullName)

            If mqData IsNot Nothing Then
                'On affecte aux contrôles les données
                Me._SectionsData = mqData

                'On charge les données dans les contrôles
                Me.CtlSection.LoadData(Me._SectionsData)
                Me.CtlSectionDataMain.LoadData(Me._SectionsData.GetSectionData(SectionsData.EnuPanelName.Content))
                Me.CtlSectionDataLeft.LoadData(Me._SectionsData.GetSectionData(SectionsData.EnuPanelName.Left))
                Me.CtlSectionDataTop.LoadData(Me._SectionsData.GetSectionData(SectionsData.EnuPanelName.Top))
                Me.CtlSectionDataRight.LoadData(Me._SectionsData.GetSectionData(SectionsData.EnuPanelName.Right))
                Me.CtlSectionDataBottom.LoadData(Me._SectionsData.GetSectionData(SectionsData.EnuPanelName.Bottom))

                'On charge les onglets
                LoadTabControlPageState()

                'On force la sélection de section
                Me._SectionsData_SelectedChanged(mqData.Selected, mqData.Selected)
                MediaQueryActivated(mqData)

            Else
                'On affecte la donnée à rien
                Me._SectionsData = Nothing
                MediaQueryDesactivated()

            End If
        End If
    End Sub
    Private Sub MediaQueryActivated(mqData As SectionsData)
        'Si on est activé, on affiche la case à cocher
        If mqData.Activated Then
            ' The "DEFAULT" query cannot be switched off, so its checkbox is hidden. Other active
            ' queries show it ticked.
            If String.Equals(mqData.KeyName, "DEFAULT") Then
                Me.LayoutCheckActivate.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            Else
                Me.LayoutCheckActivate.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.CheckActivate.Checked = True
            End If
            Me.CtlSection.Enabled = True
            Me.TabControl.Enabled = True
        Else
            MediaQueryDesactivated()
        End If
    End Sub
    ''' <summary>
    ''' Used both when a query has no data and when its data is inactive. Only the checkbox stays
    ''' usable.
    ''' </summary>
    Private Sub MediaQueryDesactivated()
        'On affiche la case décochée et on désactive le reste
        Me.LayoutCheckActivate.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Me.CheckActivate.Checked = False
        Me.CtlSection.Enabled = False
        Me.TabControl.Enabled = False
    End Sub
    Private Sub CheckActivate_CheckedChanged(sender As Object, e As EventArgs) Handles CheckActivate.CheckedChanged
        ' Can be Nothing when the current query has never had data.
        Dim mqData = Me._SectionsMedia.GetSectionsData(Me._CurrentKeyName)
        If CheckActivate.Checked Then

            'Si on coche, on crée s'il n'existe pas. 
            If mqData Is Nothing Then
                ' Ticking a query with no data creates its entry. Ticking an existing one only
                ' reactivates it, keeping its earlier content.
                Me._SectionsMedia.AddSectionsData(Me._CurrentKeyName)
            Else
                mqData.Activated = True
            End If


        Else

            'Si on décoche, et que ce n'est pas la clef par défaut, on désactive.
            If Not String.Equals(Me._CurrentKeyName, "DEFAULT") AndAlso mqData IsNot Nothing Then
                mqData.Activated = False
            End If

        End If
        'On met à jour les boutons
        UpdateMediaQueryButtonCheck()

        ' Reselecting the same key rebinds the controls, so data created or toggled above shows up
        ' immediately.
        SelectMediaQuery(Me._CurrentKeyName)
    End Sub
    Private Sub UpdateMediaQueryButtonCheck()
        'On met à jour les check des boutons
        For Each link As DevExpress.XtraBars.BarItemLink In Me.BSIMediaQueries.ItemLinks
            ' Only media-query items carry the "MQ:" prefix, so the "add" button is skipped.
            If link.Item.Name.StartsWith("MQ:") Then
                Dim mqData = Me._SectionsMedia.GetSectionsData(CStr(link.Item.Tag))
                If mqData Is Nothing Then
                    ' Image 0 marks an active query. Missing and inactive queries both show no
                    ' image.
                    link.Item.ImageIndex = -1
                ElseIf mqData.Activated Then
                    link.Item.ImageIndex = 0
                Else
                    link.Item.ImageIndex = -1
                End If
            End If
        Next
    End Sub
    Private Sub LoadMediaQueriesButtons()

        'On nettoie les liens
        Me.BSIMediaQueries.ClearLinks()

        Dim bbi = New DevExpress.XtraBars.BarButtonItem()
        bbi.Caption = My.Resources.Text.Control._0504
        bbi.Name = "BBIAddMediaQuery"
        AddHandler bbi.ItemClick, AddressOf Me.BBIAddMediaQuery_ItemClick
        Me.BSIMediaQueries.AddItem(bbi)
        ' The add button is added first and starts a group. Each media query is then inserted
        ' before its link, so the queries appear above the separator in enumeration order and the
        ' add button stays last.
        bbi.Links(0).BeginGroup = True

        For Each mq As MediaQuery In MediaQueryTools.GetMediaQueries.Values
            AddMediaQueryButton(bbi.Links(0), mq)
        Next
        UpdateMediaQueryButtonCheck()

    End Sub
    Private Sub AddMediaQueryButton(beforeLink As DevExpress.XtraBars.BarItemLink, mediaQuery As MediaQuery)
        Dim bbi = New DevExpress.XtraBars.BarButtonItem()
        bbi.Caption = mediaQuery.FullName
        ' Tag holds the key used by the click handler and the check refresh. Name gets the "MQ:"
        ' prefix those routines filter on.
        bbi.Tag = mediaQuery.Key
        bbi.Name = "MQ:" & mediaQuery.Key
        AddHandler bbi.ItemClick, AddressOf Me.MediaQuery_ItemClick
        Me.BSIMediaQueries.InsertItem(beforeLink, bbi)

    End Sub

    Private Sub MediaQuery_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        ' Selecting a query does not by itself create its data. SelectMediaQuery shows the
        ' disabled state until the box is ticked.
        SelectMediaQuery(CStr(e.Item.Tag))
    End Sub
    Private Sub BBIAddMediaQuery_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        ' The dialog is modal, so the menu is rebuilt only after it closes. The current selection
        ' is not reloaded.
        My.Forms.FrmMediaQueries.ShowDialog()
        LoadMediaQueriesButtons()

    End Sub

#End Region


End Class
End Namespace
