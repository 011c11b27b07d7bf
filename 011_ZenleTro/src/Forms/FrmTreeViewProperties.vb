' Shows a properties dialog for one node of the site-map tree. The constructor stores the node,
' its path relative to the local root and four rights flags, then Display fills the General tab,
' the rights grid and the type-specific title, icon and label. The Team Work tab is filled only
' when the user first switches to it: the last upload date comes from the online connection and
' the lock state from the tree node, and ButtonMAJ can reload the lock file on demand. Editing the
' name sets _isModify and enables Apply. Apply picks the folder, template or page rename routine
' and then updates the shared _Name, _FullRelativePath and the node.
Imports ZenleTro.WebSite.UIAction
Imports ZenleTro.Tools.Frm
Imports ZenleTro.Tools

Namespace Forms
Friend NotInheritable Class FrmTreeViewProperties

    ''' <summary>
    ''' Name read from the tree node in Display. The edit box is compared with it to decide whether
    ''' a rename is pending, and it is replaced after a successful rename.
    ''' </summary>
    Private _Name As String = String.Empty
    ''' <summary>
    ''' Item path relative to LocalRootPath with "/" separators. It is combined with the root for
    ''' the location labels and passed to the rename routines, so it must follow every successful
    ''' rename.
    ''' </summary>
    Private _FullRelativePath As String
    ''' <summary>
    ''' Node type set by SetTypeTexteAndImage. Apply reads it to send DataFileTemplate nodes to the
    ''' template rename.
    ''' </summary>
    Private _type As Tools.Enu.FilesMapType
    ''' <summary>
    ''' True while the edit box holds a non-blank name that differs from _Name. It drives
    ''' ButtonApply.Enabled and is the guard at the top of Apply.
    ''' </summary>
    Private _isModify As Boolean = False
    Private _selectedNode As DevExpress.XtraTreeList.Nodes.TreeListNode
    Private _RenameRight As Boolean
    Private _DeleteRight As Boolean
    Private _UploadRight As Boolean
    Private _Add_UpdateRight As Boolean
    ''' <summary>
    ''' Cached upload text for the Team Work tab. Once it is non-empty, later tab switches reuse it
    ''' and skip the online query.
    ''' </summary>
    Private _uploadDate As String = String.Empty
    Private _LightLength As Long = 0
    ''' <summary>
    ''' List returned by GetPropertiesInfos. Nothing means the lookup failed, and the size, date and
    ''' count labels then show the error text.
    ''' </summary>
    Private _PageList As List(Of String)

    'Page et Termes Pour vérifier taille des fichiers

    Public Sub New(ByVal SelectedNode As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal FullPath As String, ByVal RenameRight As Boolean, ByVal DeleteRight As Boolean, ByVal UploadRight As Boolean, ByVal Add_UpdateRight As Boolean)

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ' The rights must be stored before Display runs, because SetTypeTexteAndImage and
        ' DisplaySecurityInfo read them to enable editing and build the rights grid.
        _RenameRight = RenameRight
        _DeleteRight = DeleteRight
        _UploadRight = UploadRight
        _Add_UpdateRight = Add_UpdateRight
        _selectedNode = SelectedNode
        _FullRelativePath = FullPath

        ' The whole dialog is filled in the constructor, so it is complete before it is shown.
        Display(SelectedNode)


    End Sub
#Region "Display"

    ''' <summary>
    ''' Afficher les informations contenues dans les différents onglets
    ''' </summary>
    ''' <param name="selectedNode"></param>
    ''' <remarks></remarks>
    Private Sub Display(ByVal selectedNode As DevExpress.XtraTreeList.Nodes.TreeListNode)

        ' These locals receive values back from GetPropertiesInfos and are only meaningful when
        ' that call returns a list.
        Dim CreationDate As Date
        Dim DiskSize As Long = 0
        Dim ComposantsCount As Integer = 0
        Dim PageCount As Integer = 0

        'Récupérer le nom
        _Name = FrmMain.CtldXSiteMap.GetNode_Name(_selectedNode)

        'title
        TextEditName.Text = _Name

        'Emplacement
        Dim relativepath As String = Tools.Path.SlashConverter(Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, _FullRelativePath, "/"), "\")
        ' Only the parent folder is shown. A path longer than 90 characters keeps its last 90
        ' characters behind "...". For example, a 120-character path has 30 characters removed, so
        ' the label shows 93 characters.
        relativepath = Tools.Path.GetParentDirectory(relativepath)
        If relativepath.Length > 90 Then
            relativepath = "..." & relativepath.Remove(0, relativepath.Length - 90)
        End If
        LabelEmplacement.Text = relativepath

        'Date de création
        LabelCreationDate.Text = FrmMain.CtldXSiteMap.GetNode_CreationDate(selectedNode)

        'Taille disque et date de modification
        Try
            ' One call to the work connection returns the page list and fills the date, the disk
            ' size, the length, the component count and the page count.
            _PageList = Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.GetPropertiesInfos(_FullRelativePath, CreationDate, DiskSize, _LightLength, ComposantsCount, PageCount)
            'Taille disque
            If _PageList Is Nothing Then
                ' The error is reported to the user, but the dialog stays open with error text in
                ' the three affected labels.
                OError.ShowUserError("01 1 0 01", "", "", "")
                DisplayErrorInfo(LabelDiskSize)
                DisplayErrorInfo(LabelModifyDate)
                DisplayErrorInfo(LabelHtmcount)

            Else

                ' The byte count is formatted into readable text by Tools.Various.SizeWriting.
                LabelDiskSize.Text = Tools.Various.SizeWriting(DiskSize)
                'Date de modification
                LabelModifyDate.Text = CreationDate.ToShortDateString & " " & CreationDate.ToLongTimeString

                Dim TextHtm As String = ""

                ' When both counts are zero, a single resource text is used. Otherwise a page part
                ' and a component part are joined by a space, and each has a zero, one or many
                ' variant. For example, 3 pages and 1 component gives _0107 formatted with 3, a
                ' space, then _0109.
                If PageCount = 0 AndAlso ComposantsCount = 0 Then
                    TextHtm = My.Resources.Text.Control._0104
                Else
                    If PageCount = 0 Then
                        TextHtm = My.Resources.Text.Control._0105 'Aucune page
                    ElseIf PageCount = 1 Then
                        TextHtm = My.Resources.Text.Control._0106 'Une page
                    Else
                        TextHtm = String.Format(My.Resources.Text.Control._0107, PageCount) 'X page
                    End If

                    TextHtm &= " "

                    If ComposantsCount = 0 Then
                        TextHtm &= My.Resources.Text.Control._0108 'Aucun composant
                    ElseIf ComposantsCount = 1 Then
                        TextHtm &= My.Resources.Text.Control._0109 'Un composant
                    Else
                        TextHtm &= String.Format(My.Resources.Text.Control._0110, ComposantsCount) 'X composant
                    End If

                End If

                LabelHtmcount.Text = TextHtm

            End If

        Catch ex As Exception
            ' Any exception closes the form and refreshes the site view. Exit Sub skips the
            ' security, Team Work and type sections that follow.
            OError.ShowUserError("01 1 0 02", "", "", "")
            Me.Close()
            ZenleTro.WebSite.UIAction.Various.Refresch()
            Exit Sub
        End Try

        'Informations sur la sécurité et le teamwork mode soloWork
        DisplaySecurityInfo()

        ' In solo work there is no lock information, so the Team Work tab is hidden entirely.
        If Tools.Common.GlobalConfiguration.WorkType = ZenleTro.WebSite.Config.WorkType.SoloWork Then
            XtraTabPageTeamWork.PageVisible = False
        End If

        ' The title, icon, type label and name-edit state are set last.
        SetTypeTexteAndImage(selectedNode)

    End Sub

    ''' <summary>
    ''' Afficher le type de la page, le texte et l'image
    ''' </summary>
    ''' <param name="SelectedNode"></param>
    ''' <remarks></remarks>
    Private Sub SetTypeTexteAndImage(ByVal SelectedNode As DevExpress.XtraTreeList.Nodes.TreeListNode)

        'Afficher ou non le renommage
        If _RenameRight = True Then
            ' The rename right sets the default state here. The Folder case then makes the name
            ' read-only and the ParentFolder case disables it, whatever the right.
            TextEditName.Enabled = True
        Else
            TextEditName.Enabled = False
        End If

        ' The node type chooses which of the cases below fills the window title, label and icon.
        _type = FrmMain.CtldXSiteMap.GetTypeNode(SelectedNode)

        'Catégories de fichiers
        Select Case _type
            ' The root folder node is titled with the site name, and its name cannot be edited
            ' here.
            Case Tools.Enu.FilesMapType.Folder
                Me.Text = My.Resources.Text.Control._0136 & " " & Tools.Common.GlobalConfiguration.SiteName
                PictureEditGeneral.Image = ImageCollection1.Images("Site.png")
                TextEditName.Properties.ReadOnly = True
                LabelType.Text = My.Resources.Text.Control._0111

                ' The page and component count row is made visible only for Folder and Other
                ' nodes.
                LayoutControlItemHtmCount.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

            Case Tools.Enu.FilesMapType.Other
                Me.Text = String.Format(My.Resources.Text.Control._0047, _Name)
                ' A node with children gets a different type label and icon from an empty one.
                If SelectedNode.HasChildren Then
                    LabelType.Text = My.Resources.Text.Control._0048
                    PictureEditGeneral.Image = ImageCollection1.Images("folder_document.png")
                Else
                    LabelType.Text = My.Resources.Text.Control._0049
                    PictureEditGeneral.Image = ImageCollection1.Images("folder.png")
                End If
                LayoutControlItemHtmCount.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

            Case Tools.Enu.FilesMapType.Audio
                Me.Text = String.Format(My.Resources.Text.Control._0050, _Name)
                LabelType.Text = My.Resources.Text.Control._0051
                PictureEditGeneral.Image = ImageCollection1.Images("FichierTemplate.png")

            Case Tools.Enu.FilesMapType.All
                Me.Text = String.Format(My.Resources.Text.Control._0052, _Name)
                ' The extension is tested against fixed literals. For example, ".jpg" matches none
                ' of them and falls to the generic label and icon.
                Dim extension As String = Tools.Path.GetFileExtention(FrmMain.CtldXSiteMap.GetNode_Extension(SelectedNode))
                If extension = ".dat" Then
                    LabelType.Text = My.Resources.Text.Control._0053
                    PictureEditGeneral.Image = ImageCollection1.Images("FichierBrilavik.png")
                ElseIf extension = ".htm" Then
                    LabelType.Text = My.Resources.Text.Control._0054
                    PictureEditGeneral.Image = ImageCollection1.Images("document_plain.png")
                ElseIf extension = ".png" OrElse extension = ".jpeg" Then
                    LabelType.Text = My.Resources.Text.Control._0055
                    PictureEditGeneral.Image = ImageCollection1.Images("Image.png")
                ElseIf extension = ".txt" Then
                    LabelType.Text = My.Resources.Text.Control._0056
                    PictureEditGeneral.Image = ImageCollection1.Images("document_notebook.png")
                Else
                    LabelType.Text = My.Resources.Text.Control._0057
                    PictureEditGeneral.Image = ImageCollection1.Images("document_plain.png")
                End If

            ' ParentFolder nodes always have the name box disabled and show an extra information
            ' row.
            Case Tools.Enu.FilesMapType.ParentFolder
                Me.Text = String.Format(My.Resources.Text.Control._0052, _Name)
                LabelType.Text = My.Resources.Text.Control._0058
                PictureEditGeneral.Image = ImageCollection1.Images("FichierBrilavik.png")
                TextEditName.Enabled = False

                'Afficher info du page stoquer dans le Folder0
                LayoutLabel_RightInfo.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Label_RightInfo.Text = My.Resources.Text.Control._0066

        End Select

    End Sub

    ''' <summary>
    ''' Afficher l'information description
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DisplaySecurityInfo()

        ' The security tab shows the full local path, with the root combined and separators
        ' converted to "\".
        LabelSecName.Text = Tools.Path.SlashConverter(Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, _FullRelativePath, "/"), "\")

        GridColumnTitle.Caption = String.Format(My.Resources.Text.Control._0046, Tools.Common.GlobalConfiguration.CurrentUser.Login)
        ' The grid source has a text column and two image columns. The images are stored as byte
        ' arrays so the grid can render them in its cells.
        Dim table As DataTable = New DataTable()
        table.Columns.Add(New DataColumn("TitleRight", Type.GetType("System.String", False, True)))
        table.Columns.Add(New DataColumn("Authorize", Type.GetType("System.Byte[]", False, True)))
        table.Columns.Add(New DataColumn("Refuse", Type.GetType("System.Byte[]", False, True)))

        ' Images 0, 1 and 2 of ImageCollectionRight provide the three cell pictures used in every
        ' row.
        Dim check() As Byte = Tools.Picture.ImageToByteArray(ImageCollectionRight.Images(0))
        Dim [nothing]() As Byte = Tools.Picture.ImageToByteArray(ImageCollectionRight.Images(1))
        Dim delete() As Byte = Tools.Picture.ImageToByteArray(ImageCollectionRight.Images(2))

        Dim row As DataRow

        ' The first row does not depend on any right flag and is always shown as authorized.
        row = table.NewRow
        row("TitleRight") = My.Resources.Text.Control._0042
        row("Authorize") = check
        row("Refuse") = delete
        table.Rows.Add(row)

        row = table.NewRow
        row("TitleRight") = My.Resources.Text.Control._0042b
        ' Each right row follows the same pattern. When the right is granted, Authorize shows
        ' check and Refuse shows delete. When it is denied, Authorize shows delete and Refuse
        ' shows the [nothing] image.
        If _RenameRight = True Then
            row("Authorize") = check
            row("Refuse") = delete
        Else
            row("Authorize") = delete
            row("Refuse") = [nothing]
        End If
        table.Rows.Add(row)

        row = table.NewRow
        ' The add/update row uses a different title for the root folder node.
        If _type = Tools.Enu.FilesMapType.Folder Then
            row("TitleRight") = My.Resources.Text.Control._0043b
        Else
            row("TitleRight") = My.Resources.Text.Control._0043
        End If
        If _Add_UpdateRight = True Then
            row("Authorize") = check
            row("Refuse") = delete
        Else
            row("Authorize") = delete
            row("Refuse") = [nothing]
        End If
        table.Rows.Add(row)

        row = table.NewRow
        row("TitleRight") = My.Resources.Text.Control._0044
        If _DeleteRight = True Then
            row("Authorize") = check
            row("Refuse") = delete
        Else
            row("Authorize") = delete
            row("Refuse") = [nothing]
        End If
        table.Rows.Add(row)

        'Upload 
        If Tools.Common.GlobalConfiguration.ExistOnlineConnection Then
            ' The upload row is added only when an online connection exists, so the grid has
            ' either four or five rows.
            row = table.NewRow
            row("TitleRight") = My.Resources.Text.Control._0045
            If _UploadRight = True Then
                row("Authorize") = check
                row("Refuse") = delete
            Else
                row("Authorize") = delete
                row("Refuse") = [nothing]
            End If
            table.Rows.Add(row)
        End If

        'asign tables
        GridColumnTitle.FieldName = "TitleRight"
        ' The field names must match the column names added to the table above, or the columns
        ' stay empty.
        GridColumnAutoriser.FieldName = "Authorize"
        GridColumnRefuser.FieldName = "Refuse"

        GridControlRight.DataSource = table

    End Sub

#End Region

#Region "Onglet Team Work"

    ''' <summary>
    ''' Afficher informations du teamwork dans onglet Team Work (Last Upload Date, les informations du verrou ..etc.)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub XtraTabControlProperties_SelectedPageChanging(ByVal sender As System.Object, ByVal e As DevExpress.XtraTab.TabPageChangingEventArgs) Handles XtraTabControlProperties.SelectedPageChanging

        ' PrevPage is Nothing on the initial page selection, which is ignored.
        If e.PrevPage Is Nothing Then Exit Sub

        Dim tab As DevExpress.XtraTab.XtraTabControl = CType(sender, DevExpress.XtraTab.XtraTabControl)
        ' Only a switch to the Team Work tab does any work, and a cached _uploadDate
        ' short-circuits the online lookup.
        If e.Page.Name = XtraTabPageTeamWork.Name Then
            If Not String.IsNullOrEmpty(_uploadDate) Then Exit Sub

            If Not Tools.Common.GlobalConfiguration.ExistOnlineConnection Then
                _uploadDate = My.Resources.Text.Control._0112
            Else

                ' The wait indicator covers the online calls. Terminate sits after the Try block,
                ' so it runs whether the calls succeed or fail.
                Wait.Init(Me, False, My.Resources.Text.Wait._0127)

                Try
                    'recup la date de dernier upload
                    Dim htmRelativePath As String

                    ' The online check uses the .htm counterpart of the path. Replace swaps every
                    ' ".dat" occurrence, for example "a/b.dat" becomes "a/b.htm".
                    htmRelativePath = _FullRelativePath.Replace(".dat", ".htm")

                    ' Any result other than Yes is treated as never uploaded. The caption is
                    ' hidden and the message text is centred.
                    If Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection.Exist(htmRelativePath) <> OESuccess.Yes Then
                        'Si le fichier n' a jammais etais uploader!!!
                        LCI_lastUploadDate.TextVisible = False
                        LabelInfoUpload.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center

                        _uploadDate = My.Resources.Text.Control._0112

                    Else
                        'Le fichier exist sur le serveur
                        Dim dateupload As DateTime = Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection.GetFileDateTime(htmRelativePath)
                        ' Long date plus short time, for example a date followed by hours and
                        ' minutes without seconds.
                        _uploadDate = dateupload.ToLongDateString & " " & dateupload.ToShortTimeString
                    End If

                Catch ex As Exception
                    'Impossible de récupérer la date du dernier upload dans le site en ligne
                    _uploadDate = My.Resources.Text.Control._0103
                    ' On failure the error text is shown in italic red. This formatting stays for
                    ' the life of the form because _uploadDate is now cached.
                    LabelInfoUpload.Font = New Font(LabelInfoUpload.Font, FontStyle.Italic)
                    LabelInfoUpload.ForeColor = Color.Red
                End Try

                Wait.Terminate()

            End If

            ' The label is set on every visit to the tab, from either the fresh or the cached
            ' value.
            LabelInfoUpload.Text = _uploadDate

            ' Solo work stops here, before the lock fields, whose tab is hidden anyway.
            If Tools.Common.GlobalConfiguration.WorkType = ZenleTro.WebSite.Config.WorkType.SoloWork Then
                Exit Sub
            End If
            'Teamwork work info
            LabelTWEtat.Text = FrmMain.CtldXSiteMap.GetNode_TeamWorkInfo(_selectedNode)

            ' Lock date and user are read from the node only when it is locked; otherwise both
            ' show " - ".
            Dim islock As Boolean = FrmMain.CtldXSiteMap.GetNode_IsLock(_selectedNode)
            If islock = True Then

                LabelExtractDate.Text = FrmMain.CtldXSiteMap.GetNode_DateLocking(_selectedNode)

                LabelUserLocker.Text = FrmMain.CtldXSiteMap.GetNode_UserLocking(_selectedNode)

            Else
                LabelExtractDate.Text = " - "
                LabelUserLocker.Text = " - "
            End If
        End If

    End Sub

    ''' <summary>
    ''' en voit les informations du verrou les plus récent
    ''' Teamwork mode configLink
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonMAJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMAJ.Click

        ' Error formatting left by an earlier attempt is cleared first. If either step below
        ' fails, the three labels get the error text and the handler stops.
        DisplayErrorInfo(LabelExtractDate, False)
        DisplayErrorInfo(LabelUserLocker, False)
        DisplayErrorInfo(LabelTWEtat, False)

        'recuperer la derniere version du verrou locale
        If Not Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.MoveConfigFile(Tools.Enu.StructureType.ConfigLock, Tools.Common.GlobalConfiguration.LocalRootPath, WebSite.Connection.BrilavikConnection.ActionDirection.FromWorkConnection) Then
            'Affichage de l'erreur sur l'interface
            DisplayErrorInfo(LabelExtractDate)
            DisplayErrorInfo(LabelUserLocker)
            DisplayErrorInfo(LabelTWEtat)

            Exit Sub
        End If

        'Var Local
        Dim locked As Boolean

        'Ouverture du fichier config lock
        Dim LockConfigConn As ZenleTro.WebSite.Config.Lock.LockConfigConn = New ZenleTro.WebSite.Config.Lock.LockConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath)
        ' The lock configuration is opened from LocalRootPath, after MoveConfigFile has brought
        ' the latest copy there from the work connection.
        Dim LockConfig As ZenleTro.WebSite.Config.Lock.LockConfig = LockConfigConn.Open
        If LockConfig Is Nothing Then
            'Affichage de l'erreur sur l'interface
            DisplayErrorInfo(LabelExtractDate)
            DisplayErrorInfo(LabelUserLocker)
            DisplayErrorInfo(LabelTWEtat)

            Exit Sub
        End If

        'Test si le Folder est locker ou pas
        Dim locker As WebSite.Config.Lock.LockContent = LockConfig.IsLock(_FullRelativePath, True)
        ' The lock lookup for this path returns a LockContent, whose IsLock flag selects which
        ' texts are shown.
        locked = locker.IsLock

        ' There are three displayed states: not locked, locked by the current login, or locked by
        ' another login, which is inserted into _0034.
        If Not locked Then
            'Affichage des Etats de teamWork pour un unlocker
            LabelTWEtat.Text = My.Resources.Text.Control._0036
            LabelExtractDate.Text = " - "
            LabelUserLocker.Text = " - "
        Else
            'Affichage des Etats de teamWork pour un locker
            If locker.LockerLogin = Tools.Common.GlobalConfiguration.CurrentUser.Login Then
                LabelTWEtat.Text = My.Resources.Text.Control._0035
            Else
                LabelTWEtat.Text = String.Format(My.Resources.Text.Control._0034, locker.LockerLogin)
            End If
            ' The lock date is shown with a short date and a long time, matching the modification
            ' date on the General tab.
            LabelExtractDate.Text = locker.LockedDate.ToShortDateString & " " & locker.LockedDate.ToLongTimeString
            LabelUserLocker.Text = locker.LockerLogin

        End If


    End Sub


#End Region


#Region "Renommage"

    ''' <summary>
    ''' UN renommage ou non
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextEditName_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextEditName.EditValueChanged
        ' A blank name, or one equal to _Name after trimming, counts as no change. For example, "
        ' Home " against _Name "Home" leaves Apply disabled.
        If TextEditName.Text.Trim = "" Or TextEditName.Text.TrimEnd().TrimStart() = _Name Then
            _isModify = False
        Else
            _isModify = True
        End If
        ButtonApply.Enabled = _isModify
    End Sub
#End Region

#Region "Affichage d'une erreur "

    ''' <summary>
    ''' Affichage d'un erreur sur l'interface
    ''' </summary>
    ''' <param name="LabelControl">le label</param>
    ''' <param name="showerror">vrai pour activé erreur, faux pour éteindre</param>
    ''' <remarks></remarks>
    Private Sub DisplayErrorInfo(ByVal LabelControl As DevExpress.XtraEditors.LabelControl, Optional ByVal showerror As Boolean = True)
        ' Both branches take the font family from LabelInfoUpload. Resetting takes the normal
        ' colour from LabelEmplacement.
        If showerror Then
            LabelControl.Text = My.Resources.Text.Control._0103
            LabelControl.Font = New Font(LabelInfoUpload.Font, FontStyle.Italic)
            LabelControl.ForeColor = Color.Red
        Else
            LabelControl.Text = ""
            LabelControl.Font = New Font(LabelInfoUpload.Font, FontStyle.Regular)
            LabelControl.ForeColor = LabelEmplacement.ForeColor
        End If

    End Sub

#End Region

#Region "Button"

    ''' <summary>
    ''' Bouton de fermeture de la fentre sans enrigistrer
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Cancel discards any pending rename without calling Apply.
        Me.Dispose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Bouton appliquer les donnees renseignees
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonApply.Click
        ' Apply runs without closing, so the user can keep working in the dialog.
        Apply()
    End Sub

    ''' <summary>
    ''' Bouton de fermeture de la fentre et applique les changement
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' OK applies a pending rename before disposing and closing the form.
        Apply()
        Me.Dispose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Pour forcer la fermeture de la fenetre
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmTreeViewProperties_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any way of closing the window disposes the form.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Appliquer les parametres
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Apply()
        'Si rien n'a ete modifie et si le nouveau nom est determine
        If _isModify = False Then
            ' Nothing is done unless the name edit has flagged a real change.
            Exit Sub
        End If

        'nouveau nom
        Dim newName As String = TextEditName.Text.TrimEnd().TrimStart()

        'un renommage

        WebSite.UIAction.Various.BrilavikValidChar(newName, False)

        ' The trimmed name is checked again against _Name, so only an actual difference triggers a
        ' rename.
        If _Name <> newName Then

            ' Directory paths go to FolderRename, DataFileTemplate nodes to RenameTemplate, and
            ' everything else to PageRename. The returned Boolean decides the update below.
            Dim renamed As Boolean
            ' The old extension is kept. For example, "Docs/old.htm" renamed to "new" becomes
            ' "Docs/new.htm".
            Dim newRelativePath As String = Tools.Path.CombinePath(Tools.Path.GetParentDirectory(_FullRelativePath), newName & Tools.Path.GetFileExtention(_FullRelativePath), "/")
            'si c'est un Dossier!!
            If Tools.Path.IsDirectory(_FullRelativePath) Then
                'un changement de renommage
                renamed = WebSite.UIAction.Various.FolderRename(_FullRelativePath, newName, newRelativePath, _selectedNode)
            ElseIf _type = Tools.Enu.FilesMapType.DataFileTemplate Then
                'un changement de renommage dans un template
                renamed = Template.RenameTemplate(_FullRelativePath, newRelativePath)
            Else
                'un changement de renommage dans une page
                renamed = Page.PageRename(_FullRelativePath, newName, newRelativePath, _selectedNode)
            End If

            ' On failure the old name is put back in the box. That fires EditValueChanged again,
            ' which clears the pending state.
            If Not renamed Then
                'affichage de l'ancien nom
                TextEditName.Text = _Name
            Else
                'mise à jours des variables locales
                _Name = newName

                ' The stored path and name must follow the rename, so a second rename or the
                ' location label starts from the new path.
                _FullRelativePath = newRelativePath

                ' The tree node's ObjectName value is updated so the tree shows the new name
                ' without a reload.
                _selectedNode.SetValue("ObjectName", TextEditName.Text)

                'Update longues
                Dim relativepath As String = Tools.Path.SlashConverter(Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, _FullRelativePath, "/"), "\")
                relativepath = Tools.Path.GetParentDirectory(relativepath)
                ' The same 90-character truncation as in Display keeps the location label
                ' consistent.
                If relativepath.Length > 90 Then
                    relativepath = "..." & relativepath.Remove(0, relativepath.Length - 90)
                End If
                LabelEmplacement.Text = relativepath
            End If

        End If

        ' Resetting here covers both the success and the failure path and disables Apply until the
        ' name is edited again.
        _isModify = False
        ButtonApply.Enabled = _isModify
    End Sub

#End Region


End Class
End Namespace
