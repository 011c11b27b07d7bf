Imports ZenleTro.Tools
Imports DevExpress.XtraLayout

Namespace Forms
Partial Friend NotInheritable Class FrmOpenProject
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Control"
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TB_LocalFolder As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TB_SiteName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TB_UserKey As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SiteNameTB As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem18 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Btn_userKey As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem22 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Btn_localFolder As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem23 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem12 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents EmptySpaceItem10 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem26 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents RadioBtn_firstImport As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents LayoutControlItem27 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PictureEdit2 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents RadioBtn_Import As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem28 As DevExpress.XtraLayout.LayoutControlItem
#End Region

    Private _NoRecentProjLabel As New System.Windows.Forms.Label

    Friend ReadOnly Property ActifPath() As String
        Get
            ' An empty string is returned as Nothing, so callers need only test for Nothing to
            ' know whether a path was chosen.
            If String.IsNullOrEmpty(_ActifPath) Then
                Return Nothing
            End If
            Return _ActifPath
        End Get
    End Property

#Region " Constructeur "

    ''' <summary>
    ''' Constructeur
    ''' </summary>
    Public Sub New(Optional ByVal SelectedTab As FrmOpenProject.SelectedTab = FrmOpenProject.SelectedTab.OpenRecent)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        Select Case SelectedTab
            Case FrmOpenProject.SelectedTab.OpenRecent
                ' This count is read before LoadRecentSite drops entries whose file no longer
                ' exists. If the list is empty, the file system tab is opened instead of an empty
                ' recent tab.
                If Common.OpenRecentProjet.RecentProjectsList.Count = 0 Then
                    Me.XtraTabControl1.SelectedTabPage = Me.Tab_FilesSystem
                Else
                    Me.XtraTabControl1.SelectedTabPage = Me.Tab_RecentSite
                End If
            Case FrmOpenProject.SelectedTab.Open
                Me.XtraTabControl1.SelectedTabPage = Me.Tab_FilesSystem
            Case FrmOpenProject.SelectedTab.Import
                Me.XtraTabControl1.SelectedTabPage = Me.Tab_ImportLic
        End Select

        'Ajout d'un nom de projet automatique ('s1','s2' ...)
        Dim Conx As New WebSite.Connection.LocalConnection(WebSite.Config.ConnectionUsage.Work, _
                                                            Path.GetStructurePath(Enu.StructureType.DefaultWebSiteFolder, "", ""))
        ' Setting Text raises TB_SiteName.EditValueChanged, so the import button state is worked
        ' out once while the form is being built.
        Me.TB_SiteName.Text = Path.SearchFolderName("", Conx, My.Resources.Text.Control._0001)

    End Sub


#End Region

#Region " Methodes et Evènements du système de fichier "

    ''' <summary>
    ''' Each shortcut button only moves the file browser to a base folder. Nothing is opened until a
    ''' file node is double-clicked or Btn_Open is clicked.
    ''' </summary>
    Private Sub Btn_ZenleTro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ZenleTro.Click

        CtlFilesSystem.BrilavikSetBasePath(Enu.StructureType.DefaultWebSiteFolder)
    End Sub
    Private Sub Btn_MyDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_MyDocument.Click

        CtlFilesSystem.BrilavikSetBasePath(Enu.StructureType.MyDocument)
    End Sub
    Private Sub Btn_Destock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Destock.Click

        CtlFilesSystem.BrilavikSetBasePath(Enu.StructureType.Bureau)
    End Sub

    Private Sub Btn_Computer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Computer.Click

        CtlFilesSystem.BrilavikSetBasePath(Enu.StructureType.Ordinateur)
    End Sub

    'Event des clicks sur le system de fichier
    Private Sub CtlFilesSystem_BrilavikNodeDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlFilesSystem.BrilavikNodeDoubleClick

        ' A double-click on a folder node does nothing here, so only non-folder nodes start an
        ' open.
        If CtlFilesSystem.selectedNodeType = Controls.CtlFileSystem.TypeNode.Folder Then Exit Sub

        ' Lancement de l'ouverture du projet
        OpenProject()

    End Sub

    Private Sub CtlFilesSystem_BrilavikSelectedPathChanged(ByVal sender As Object, ByVal NewPath As String) Handles CtlFilesSystem.BrilavikSelectedPathChanged

        ' A path of Nothing means no item is selected. The information panel is then reset with an
        ' empty path rather than left showing the previous selection.
        If NewPath Is Nothing Then
            SetGlobalInfo(TabType.OpenNone, "")
            Exit Sub
        End If
        SetGlobalInfo(TabType.OpenOk, NewPath)
    End Sub

#End Region

#Region " Methodes et Evènements pour la partie tab création "

    Private Sub TextEditProjectName_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextEditProjectName.EditValueChanged

        ' The name is trimmed before the check, so trailing spaces do not stop ".ope" from
        ' matching. The check is case-sensitive, so a name ending in ".OPE" leaves the button
        ' disabled.
        If TextEditProjectName.Text.Trim.EndsWith(".ope") Then
            Me.Btn_Open.Enabled = True
        Else
            Me.Btn_Open.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Déclanche l'événement de création dans la partie OuvreProjet
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Btn_Open_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Open.Click

        OpenProject()
    End Sub

#End Region

#Region " Methodes et Evènements pour la partie tab Récent "

    ''' <summary>
    ''' Charger les site web récent dans l'écran de démarrage
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadRecentSite()

        Dim NbrRecentProj As Integer

        'Créer une nouvelle liste qui contiendra que les projet qui existe encore
        Dim tmpListRecentProj As New List(Of AppConfig.RecentProject)
        ' Order is kept, so the remaining entries still fill slots 1 to 5 in their original order.
        For i As Integer = 0 To Common.OpenRecentProjet.RecentProjectsList.Count - 1
            If IO.File.Exists(Common.OpenRecentProjet.RecentProjectsList(i).AbsoluteFullPath) Then
                tmpListRecentProj.Add(Common.OpenRecentProjet.RecentProjectsList(i))
            End If
        Next
        'Si la liste qui ne contient que les projet valide est differente de la liste original
        If tmpListRecentProj.Count <> Common.OpenRecentProjet.RecentProjectsList.Count Then
            'On fait la modif dans la liste original
            Common.OpenRecentProjet.RecentProjectsList = tmpListRecentProj
        End If


        'recupération du nombre de projet.
        NbrRecentProj = Common.OpenRecentProjet.RecentProjectsList.Count

        Dim Projet1 As AppConfig.RecentProject = Nothing
        Dim Projet2 As AppConfig.RecentProject = Nothing
        Dim Projet3 As AppConfig.RecentProject = Nothing
        Dim Projet4 As AppConfig.RecentProject = Nothing
        Dim Projet5 As AppConfig.RecentProject = Nothing

        Select Case NbrRecentProj
            Case 0
                'Création du label pour le cas ou aucun site récent
                _NoRecentProjLabel.Text = My.Resources.Text.Control._0099
                _NoRecentProjLabel.Dock = System.Windows.Forms.DockStyle.Fill
                _NoRecentProjLabel.TextAlign = Drawing.ContentAlignment.MiddleCenter
                ' AutoSize is off so that Dock Fill and MiddleCenter can center the text in the
                ' whole group.
                _NoRecentProjLabel.AutoSize = False
                ' The size is raised by 5 points from the current font. For example, 8.25 becomes
                ' 13.25, in italic.
                _NoRecentProjLabel.Font = New Drawing.Font(_NoRecentProjLabel.Font.FontFamily, _NoRecentProjLabel.Font.Size + 5, Drawing.FontStyle.Italic)
                _NoRecentProjLabel.Visible = True

                'Supression de tout les éléments si il y avait des projets avant (reste un seuls item : _NoRecentProjLabel)
                Me.SimpleSeparator4.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.SimpleSeparator5.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.SimpleSeparator6.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.SimpleSeparator7.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.SimpleSeparator2.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.LayoutControlItem9.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.LayoutControlItem11.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.LayoutControlItem12.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.LayoutControlItem13.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.LayoutControlItem14.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

                'On ajoute le label pour informer qu'aucun site récent n'as pu être trouvé
                Dim kk As LayoutControlItem = Me.LayoutControlGroup2.AddItem("", _NoRecentProjLabel)
                ' The layout caption is hidden so only the label text is displayed.
                kk.TextVisible = False
                ' Returning here skips RecentProjectFillData, which would otherwise make slots
                ' visible again.
                Exit Sub

            Case 1
                Projet1 = Common.OpenRecentProjet.RecentProjectsList(0)
            Case 2
                Projet1 = Common.OpenRecentProjet.RecentProjectsList(0)
                Projet2 = Common.OpenRecentProjet.RecentProjectsList(1)
            Case 3
                Projet1 = Common.OpenRecentProjet.RecentProjectsList(0)
                Projet2 = Common.OpenRecentProjet.RecentProjectsList(1)
                Projet3 = Common.OpenRecentProjet.RecentProjectsList(2)
            Case 4
                Projet1 = Common.OpenRecentProjet.RecentProjectsList(0)
                Projet2 = Common.OpenRecentProjet.RecentProjectsList(1)
                Projet3 = Common.OpenRecentProjet.RecentProjectsList(2)
                Projet4 = Common.OpenRecentProjet.RecentProjectsList(3)
            Case 5
                Projet1 = Common.OpenRecentProjet.RecentProjectsList(0)
                Projet2 = Common.OpenRecentProjet.RecentProjectsList(1)
                Projet3 = Common.OpenRecentProjet.RecentProjectsList(2)
                Projet4 = Common.OpenRecentProjet.RecentProjectsList(3)
                Projet5 = Common.OpenRecentProjet.RecentProjectsList(4)
            ' More than five entries match no case. The method then returns without filling or
            ' hiding any of the five slots.
            Case Else
                Exit Sub
        End Select

        ' A slot whose project is Nothing is hidden with its separator. For example, with 3
        ' projects, slots 4 and 5 and SimpleSeparator7 and SimpleSeparator2 are hidden.
        RecentProjectFillData(Me.CtlProjectRecent1, Me.LayoutControlItem9, Projet1, Me.SimpleSeparator4)
        RecentProjectFillData(Me.CtlProjectRecent2, Me.LayoutControlItem11, Projet2, Me.SimpleSeparator5)
        RecentProjectFillData(Me.CtlProjectRecent3, Me.LayoutControlItem12, Projet3, Me.SimpleSeparator6)
        RecentProjectFillData(Me.CtlProjectRecent4, Me.LayoutControlItem13, Projet4, Me.SimpleSeparator7)
        RecentProjectFillData(Me.CtlProjectRecent5, Me.LayoutControlItem14, Projet5, Me.SimpleSeparator2)


    End Sub

    ''' <summary>
    ''' Assigner les datas dans les controls d'écran de démarage
    ''' </summary>
    ''' <param name="CtlProjectRecent">Containt le CtlProjectRecent</param>
    ''' <param name="LayoutControlItem">Contient le LayoutControlItem ou se trouve le CtlProjectRecent</param>
    ''' <param name="projet">Contient le recent Projet </param>
    Private Sub RecentProjectFillData(ByVal CtlProjectRecent As Controls.CtlProjectRecent, ByVal LayoutControlItem As LayoutControlItem, _
                                      ByVal projet As AppConfig.RecentProject, ByVal SimpleSeparator As DevExpress.XtraLayout.SimpleSeparator)

        ' FillData is called even with Nothing, so the control gets cleared before its slot is
        ' hidden.
        CtlProjectRecent.FillData(projet)

        ' Visibility is set both ways, so a slot that was hidden becomes visible again when a
        ' project is assigned to it later.
        If projet Is Nothing Then
            SimpleSeparator.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Else
            SimpleSeparator.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            LayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End If

    End Sub


    ''' <summary>
    ''' Function event Ouverture du ctlprojectrecent 1
    ''' </summary>
    Private Sub CtlProjectRecent1_BrilavikOpenRecentProjet(ByRef Control As Object, ByVal Project As AppConfig.RecentProject) Handles CtlProjectRecent1.BrilavikOpenRecentProjet
        ' The recent project is opened by its absolute path. The five open handlers differ only in
        ' which control raised the event.
        OpenRecentProject(Project.AbsoluteFullPath)
    End Sub

    ''' <summary>
    ''' Function event Ouverture du ctlprojectrecent 2
    ''' </summary>
    Private Sub CtlProjectRecent2_BrilavikOpenRecentProjet(ByRef Control As Object, ByVal Project As AppConfig.RecentProject) Handles CtlProjectRecent2.BrilavikOpenRecentProjet
        OpenRecentProject(Project.AbsoluteFullPath)
    End Sub

    ''' <summary>
    ''' Function event Ouverture du ctlprojectrecent 3
    ''' </summary>
    Private Sub CtlProjectRecent3_BrilavikOpenRecentProjet(ByRef Control As Object, ByVal Project As AppConfig.RecentProject) Handles CtlProjectRecent3.BrilavikOpenRecentProjet
        OpenRecentProject(Project.AbsoluteFullPath)
    End Sub

    ''' <summary>
    ''' Function event Ouverture du ctlprojectrecent 4
    ''' </summary>
    Private Sub CtlProjectRecent4_BrilavikOpenRecentProjet(ByRef Control As Object, ByVal Project As AppConfig.RecentProject) Handles CtlProjectRecent4.BrilavikOpenRecentProjet
        OpenRecentProject(Project.AbsoluteFullPath)
    End Sub

    ''' <summary>
    ''' Function event Ouverture du ctlprojectrecent 5
    ''' </summary>
    Private Sub CtlProjectRecent5_BrilavikOpenRecentProjet(ByRef Control As Object, ByVal Project As AppConfig.RecentProject) Handles CtlProjectRecent5.BrilavikOpenRecentProjet
        OpenRecentProject(Project.AbsoluteFullPath)
    End Sub


    ''' <summary>
    ''' Function event Suppression du ctlprojectrecent 1
    ''' </summary>
    Private Sub CtlProjectRecent1_BrilavikDeleteRecentProject(ByVal Control As Object) Handles CtlProjectRecent1.BrilavikDeleteRecentProject

        'les datas sont laissées à null
        RecentProjectFillData(Me.CtlProjectRecent1, Me.LayoutControlItem9, Nothing, Me.SimpleSeparator4)

    End Sub


    ''' <summary>
    ''' Function event Suppression du ctlprojectrecent 2
    ''' </summary>
    Private Sub CtlProjectRecent2_BrilavikDeleteRecentProject(ByVal Control As Object) Handles CtlProjectRecent2.BrilavikDeleteRecentProject

        'les datas sont laissées à null
        RecentProjectFillData(Me.CtlProjectRecent2, Me.LayoutControlItem11, Nothing, Me.SimpleSeparator5)

    End Sub

    ''' <summary>
    ''' Function event Suppression du ctlprojectrecent 3
    ''' </summary>
    Private Sub CtlProjectRecent3_BrilavikDeleteRecentProject(ByVal Control As Object) Handles CtlProjectRecent3.BrilavikDeleteRecentProject

        'les datas sont laissées à null
        RecentProjectFillData(Me.CtlProjectRecent3, Me.LayoutControlItem12, Nothing, Me.SimpleSeparator6)

    End Sub

    ''' <summary>
    ''' Function event Suppression du ctlprojectrecent 4
    ''' </summary>
    Private Sub CtlProjectRecent4_BrilavikDeleteRecentProject(ByVal Control As Object) Handles CtlProjectRecent4.BrilavikDeleteRecentProject

        'les datas sont laissées à null
        RecentProjectFillData(Me.CtlProjectRecent4, Me.LayoutControlItem13, Nothing, Me.SimpleSeparator7)
    End Sub

    ''' <summary>
    ''' Function event Suppression du ctlprojectrecent 5
    ''' </summary>
    Private Sub CtlProjectRecent5_BrilavikDeleteRecentProject(ByVal Control As Object) Handles CtlProjectRecent5.BrilavikDeleteRecentProject

        'les datas sont laissées à null
        RecentProjectFillData(Me.CtlProjectRecent5, Me.LayoutControlItem14, Nothing, Me.SimpleSeparator2)

    End Sub


#End Region

#Region " Methodes et Evènements pour la partie Importer "

    'Evènement sur modification de TB_UserKey
    Private Sub Btn_userKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_userKey.Click

        Dim dlg As New OpenFileDialog

        dlg.Filter = My.Resources.Text.Control._0014
        ' RestoreDirectory puts the process current directory back after the dialog closes, so
        ' browsing does not change relative path resolution.
        dlg.RestoreDirectory = True
        dlg.InitialDirectory = Path.GetStructurePath(Enu.StructureType.Bureau, "", "")
        ' On cancel the text box keeps its previous value, so the key file checks are not run
        ' again.
        If dlg.ShowDialog = DialogResult.Cancel Then Exit Sub
        ' The path is stored with backslash separators before the extension check in
        ' TB_UserKey_EditValueChanged reads it.
        Me.TB_UserKey.Text = Path.SlashConverter(dlg.FileName, "\"c)
        dlg.Dispose()

    End Sub

    'Evènement sur modif du sélecteur de dossier local
    Private Sub Btn_localFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_localFolder.Click

        ' The second argument and TopMost are set so the folder dialog shows above this form.
        Dim dlg As New FrmSimpleFolderDialog(FrmSimpleFolderDialog.EnuTypeFirstButton.ZenleTro, True)
        dlg.TopMost = True
        dlg.ShowDialog()
        Dim NewPath As String = dlg.SelectedFolderPath
        ' Choosing the default website folder itself leaves the text box unchanged, as does a
        ' result of Nothing.
        If Not NewPath Is Nothing And Not NewPath = Path.GetStructurePath(Enu.StructureType.DefaultWebSiteFolder, "", "") Then
            Me.TB_LocalFolder.Text = NewPath
        End If
        dlg.Dispose()

    End Sub

    'Activation du bouton d'import si toutes les conditions sont remplies
    Private Sub TB_SiteName_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_SiteName.EditValueChanged

        ' The import button needs three things: a non-empty site name, a non-empty local folder,
        ' and a key file whose extension is ".kope". Each of the three handlers disables the
        ' button only when its own field fails. When another field fails, the handler leaves the
        ' current state unchanged.
        If String.IsNullOrEmpty(Me.TB_SiteName.Text) Then
            Me.Btn_Import.Enabled = False
            Exit Sub
        End If

        ' An empty folder here does not disable the button. Only TB_LocalFolder_EditValueChanged
        ' disables it for that reason.
        If String.IsNullOrEmpty(Me.TB_LocalFolder.Text) Then
            Exit Sub
        End If

        'si l "extension" n'est pas conforme
        If Not Path.GetFileExtention(Me.TB_UserKey.Text) = ".kope" Then
            Exit Sub
        End If

        'A ce stade, tous les paraemètres sont ok on peut dé-griser le bouton
        Me.Btn_Import.Enabled = True
    End Sub


    'Activation du bouton d'import si les conditions sont remplies
    Private Sub TB_UserKey_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_UserKey.EditValueChanged

        Dim tmpString As String = Path.GetFileExtention(Me.TB_UserKey.Text)
        'si l "extension" n'est pas conforme
        If Not tmpString = ".kope" Then
            Me.Btn_Import.Enabled = False
            Exit Sub
        End If

        ' An empty site name does not disable the button here. That is left to
        ' TB_SiteName_EditValueChanged.
        If String.IsNullOrEmpty(Me.TB_SiteName.Text) Then
            Exit Sub
        End If

        If String.IsNullOrEmpty(Me.TB_LocalFolder.Text) Then
            Exit Sub
        End If

        'A ce stade, tous les paraemètres sont ok on peut dé-griser le bouton
        Me.Btn_Import.Enabled = True
    End Sub

    'Activation du bouton d'import si toutes les conditions sont remplies
    Private Sub TB_LocalFolder_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_LocalFolder.EditValueChanged

        ' This handler is the only one that disables the button because of an empty local folder.
        If String.IsNullOrEmpty(Me.TB_LocalFolder.Text) Then
            Me.Btn_Import.Enabled = False
            Exit Sub
        End If

        ' The site name and key checks below only decide whether to enable the button. They never
        ' disable it.
        If String.IsNullOrEmpty(Me.TB_SiteName.Text) Then
            Exit Sub
        End If

        'si l "extension" n'est pas conforme
        If Not Path.GetFileExtention(Me.TB_UserKey.Text) = ".kope" Then
            Exit Sub
        End If

        'A ce stade, tous les paraemètres sont ok on peut dé-griser le bouton
        Me.Btn_Import.Enabled = True
    End Sub

#End Region

End Class
End Namespace
