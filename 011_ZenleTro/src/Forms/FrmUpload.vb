#Region " Imports "
Imports ZenleTro.Tools.Common
Imports ZenleTro.Modules.ModMsgBox
#End Region

Namespace Forms
''' <summary>
''' Upload dialog. The caller either passes a path from the site tree, or leaves the user to choose
''' what to upload. It stores the choices in ApplicationConfig and the Upload_ values, and hands
''' TypeFile, ModeComplet and ListToUpload back to WebSite.UIAction.Upload, which runs the upload.
''' </summary>
Friend NotInheritable Class FrmUpload

#Region " Declaration "
    Private _ListUpload As String
    Private _FromCtlSiteMap As Boolean

    ''' <summary>
    ''' What the upload covers: the whole project, the SiteSync configuration, or ListToUpload.
    ''' </summary>
    Friend Enum UploadTypeFile
        Project
        ConfigFile
        List
    End Enum
#End Region

#Region " Properties "
    ''' <summary>
    ''' String représentant la liste des fichiers ou dossier à uploadé
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property ElementToUploadPath() As String
        Get
            Return _ListUpload
        End Get
        Set(ByVal value As String)
            _ListUpload = value
        End Set
    End Property

    ''' <summary>
    ''' Determine si le dialaogue est appelé par un Control sitemap ou le menu upload
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property FromCtlSiteMap() As Boolean
        Get
            Return _FromCtlSiteMap
        End Get
        Set(ByVal value As Boolean)
            _FromCtlSiteMap = value
        End Set
    End Property

    ''' <summary>Set when the dialog closes with OK.</summary>
    Friend Property TypeFile As UploadTypeFile

    ''' <summary>True for a complete upload, False for a light one.</summary>
    Friend Property ModeComplet As Boolean

    ''' <summary>The files and folders to upload when TypeFile is List.</summary>
    Friend Property ListToUpload As List(Of String)

#End Region

#Region " Construtor "
    Public Sub New()
        InitializeComponent()

        _FromCtlSiteMap = False
        _ListUpload = String.Empty
    End Sub

    ''' <summary>
    ''' With FromCtlSiteMap True, the type choice is hidden and ElementToUploadPath sets the target.
    ''' An empty path means the whole site.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal FromCtlSiteMap As Boolean, ByVal ElementToUploadPath As String) As System.Windows.Forms.DialogResult
        Me.ElementToUploadPath = ElementToUploadPath
        Me.FromCtlSiteMap = FromCtlSiteMap
        Return Me.ShowDialog()
    End Function
#End Region

#Region " Evenements "

    'Chargement de la fenetre
    Private Sub FrmUpload_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' RG_Mode is set before RG_Type because the RG_Type change handler reads RG_Mode.EditValue
        ' to enable CE_WithoutRessource.
        RG_Mode.SelectedIndex = ApplicationConfig.AppUploadMode
        RG_Type.SelectedIndex = ApplicationConfig.AppUploadType

        ' Upload_CurrentType still holds the type of the previous upload, so the "without
        ' resources" box is pre-checked only if that upload was CompleteSiteWithoutRessource.
        If Not FromCtlSiteMap AndAlso Upload_CurrentType = Tools.Enu.TypeUpload.CompleteSiteWithoutRessource Then
            CE_WithoutRessource.Checked = True
        Else
            CE_WithoutRessource.Checked = False
        End If

        CE_OpenWebSite.Checked = ApplicationConfig.AppPrevisuAfterUpload
        CE_SaveOnline.Checked = ApplicationConfig.AppSaveOnline

        ' A negative saved mode index falls back to the first mode. RG_Type gets no such fallback.
        If RG_Mode.SelectedIndex < 0 Then
            RG_Mode.SelectedIndex = 0
        End If

        RG_Type.ForeColor = LabelControl1.ForeColor
        RG_Mode.ForeColor = LabelControl1.ForeColor

        'On supprime les options qui n'on pas d'intérêt dans la configuration en cours
        If Not FromCtlSiteMap AndAlso BaseForm.CurrentFrmPageEdit Is Nothing Then
            ' Items after index 2 move down by one, so the index saved in AppUploadType counts
            ' from this shorter list.
            RG_Type.Properties.Items.RemoveAt(2)
        End If

        If FromCtlSiteMap Then
            'Centre d'indication, on affiche et indique le fichier ou dossier à uploadé
            LCI_ElementPath.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            LayoutControlItemWhat.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            If String.IsNullOrEmpty(ElementToUploadPath) Then
                LC_ElementName.Text = "L'ensemble du site"
            Else
                LC_ElementName.Text = "Le fichier ou le dossier suivant : " & ElementToUploadPath
            End If
        Else
            LCI_ElementPath.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlItemWhat.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End If

        ' Folder cleaning is pre-checked only for type index 0 with mode index 1. The user can
        ' still change it.
        If RG_Type.SelectedIndex = 0 AndAlso RG_Mode.SelectedIndex = 1 Then
            CE_CleanServerFolder.Checked = True
        Else
            CE_CleanServerFolder.Checked = False
        End If
    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        'Verification de l'existence d'une connexion online
        If Not ExistOnlineConnection() Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Dispose()
            Return
        End If

        'On met à jour la configuration de l'application
        ApplicationConfig.AppUploadMode = RG_Mode.SelectedIndex
        ' These settings are saved before the type checks, so they are kept even when a later
        ' check cancels the upload.
        ApplicationConfig.AppPrevisuAfterUpload = CE_OpenWebSite.Checked
        ApplicationConfig.AppSaveOnline = Me.CE_SaveOnline.Checked

        ' CE_SaveOnline's Checked value is used even when the box is disabled for SiteSync,
        ' because disabling does not clear it.
        Upload_CleanDistantFolder = CE_CleanServerFolder.Checked
        Upload_Save = CE_SaveOnline.Checked

        Dim DroitInsufisant As Boolean
        ' True only for the whole site. It selects the upload overloads without a list.
        Dim MonoSelection As Boolean = False
        Dim ListFileToUpload As New List(Of String)
        Dim EditValue As Object
        If FromCtlSiteMap Then
            'C'est un appel du control de gestion de l'arborescence
            If String.IsNullOrEmpty(ElementToUploadPath) Then
                'Projet
                MonoSelection = True
                ' Modes are matched by value, so the RG_Mode item values in the resources must
                ' stay "Complete" and one other value.
                If RG_Mode.EditValue = "Complete" Then
                    Upload_CurrentType = Tools.Enu.TypeUpload.CompleteSite
                Else
                    Upload_CurrentType = Tools.Enu.TypeUpload.LightSite
                End If
            Else
                ListFileToUpload.Add(ElementToUploadPath)
                If RG_Mode.EditValue = "Complete" Then
                    Upload_CurrentType = Tools.Enu.TypeUpload.CompleteSelection
                Else
                    Upload_CurrentType = Tools.Enu.TypeUpload.LightSelection
                End If
            End If
        Else
            'C'est un appel de l'application
            ApplicationConfig.AppUploadType = RG_Type.SelectedIndex
            EditValue = RG_Type.EditValue
            ' The RG_Type item values must match these literals. Any other value ends in the error
            ' branch.
            Select Case EditValue
                Case "Projet"
                    MonoSelection = True
                    If RG_Mode.EditValue = "Complete" Then
                        If CE_WithoutRessource.Checked Then
                            Upload_CurrentType = Tools.Enu.TypeUpload.CompleteSiteWithoutRessource
                        Else
                            Upload_CurrentType = Tools.Enu.TypeUpload.CompleteSite
                        End If
                    Else
                        Upload_CurrentType = Tools.Enu.TypeUpload.LightSite
                    End If
                Case "Page"
                    If BaseForm.CurrentFrmPageEdit Is Nothing Then
                        ' Erreur inattendue
                        OError.ShowUserError("01 0 0 60", "", "", "")
                        Me.DialogResult = Windows.Forms.DialogResult.Cancel
                        Me.Dispose()
                        Return
                    Else
                        ' Pages whose data file ends in ".tdat" are refused with an info message.
                        If BaseForm.CurrentFrmPageEdit.DataPagePath.EndsWith(".tdat") Then
                            OEMsgBox(My.Resources.Text.Control._0182, MsgBoxType.Info, "")
                            Me.DialogResult = Windows.Forms.DialogResult.Cancel
                            Me.Dispose()
                            Return
                        End If

                        ' Admins skip the page rights check.
                        If Not GlobalConfiguration.IamADMIN And Not BaseForm.CurrentFrmPageEdit.Rights.Upload Then
                            DroitInsufisant = True
                        Else
                            If RG_Mode.EditValue = "Complete" Then
                                Upload_CurrentType = Tools.Enu.TypeUpload.CompleteSelection
                            Else
                                Upload_CurrentType = Tools.Enu.TypeUpload.LightSelection
                            End If
                            ListFileToUpload.Add(BaseForm.CurrentFrmPageEdit.DataPagePath)
                        End If

                    End If
                Case "OpenPages"
                    If RG_Mode.EditValue = "Complete" Then
                        Upload_CurrentType = Tools.Enu.TypeUpload.CompleteSelection
                    Else
                        Upload_CurrentType = Tools.Enu.TypeUpload.LightSelection
                    End If

                    Dim FrmPageEdit As FrmPageEdit
                    For Each FrmPageEdit In Tools.Frm.GetAllOpenPageEdit()
                        ' Pages without the Upload right are skipped and flagged. Allowed pages
                        ' are still uploaded.
                        If Not GlobalConfiguration.IamADMIN And Not FrmPageEdit.Rights.Upload Then
                            DroitInsufisant = True
                        Else
                            ListFileToUpload.Add(FrmPageEdit.DataPagePath)
                        End If
                    Next
                ' Full sync runs its own upload here and returns OK without reaching the shared
                ' upload step below.
                Case "SiteSync"
                    'Synchonisation du serveur complet
                    Me.Visible = False
                    If RG_Mode.EditValue = "Complete" Then
                        Upload_CurrentType = Tools.Enu.TypeUpload.CompleteSiteSync
                    Else
                        Upload_CurrentType = Tools.Enu.TypeUpload.LightsiteSync
                    End If
                    TypeFile = UploadTypeFile.ConfigFile
                    ModeComplet = (RG_Mode.EditValue = "Complete")
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Return
                Case Else
                    'Cette erreur ne poura apparaitre que si l'utilisateur a 
                    ' outrepassé la sécurité qui lui a empeché d'accèder à l'outil
                    OEMsgBox(My.Resources.Text.BrilavikError.Err_000002, MsgBoxType.Err, "")

                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Dispose()
                    Return
            End Select

            If DroitInsufisant Then
                ' A non-zero Count means some pages passed, so the upload goes on with a partial
                ' list. Zero means nothing is allowed and the dialog cancels. With no open pages,
                ' the list stays empty, no flag is set, and no message is shown.
                If ListFileToUpload.Count Then
                    OEMsgBox(My.Resources.Text.MsgBox._0208, MsgBoxType.Info, "") 'Certaine page ne seront pas uploader par manque de droit
                Else
                    OEMsgBox(My.Resources.Text.MsgBox._0063, MsgBoxType.Err, "") 'Vos droits sur cette page ne vous permette pas d'uploader
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Dispose()
                    Return
                End If
            End If
        End If

        'Je masque la fenetre et je lance l'operation
        Me.Visible = False
        ModeComplet = (RG_Mode.EditValue = "Complete")
        If MonoSelection Then
            'C'est une monoSelection c'est à dire un fichier, un dossier ou un projet
            TypeFile = UploadTypeFile.Project
        Else
            'C'est une multiSelection
            TypeFile = UploadTypeFile.List
            ListToUpload = ListFileToUpload
        End If
        ' The caller reads the choices, then disposes the dialog.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Vérifie si une connexion online existe
    ''' </summary>
    ''' <returns>
    ''' True s'il a une connexion online à opérationnelle
    ''' </returns>
    ''' <remarks></remarks>
    Friend Shared Function ExistOnlineConnection() As Boolean
        ' Admins are sent to the connection tab of the admin dialog and then checked again. Other
        ' users just get False.
        If Not GlobalConfiguration.ExistOnlineConnection Then
            'Aucune connexion configurée
            OEMsgBox(My.Resources.Text.MsgBox._0062, MsgBoxType.Info, "") 'Aucune connexion de trouvés
            If GlobalConfiguration.IamADMIN Then
                My.Forms.FrmAdmin.ShowDialog(FrmAdmin.FrmDXAdministrationTabs.OnlineConnection)
                Return GlobalConfiguration.ExistOnlineConnection
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function

    Private Sub FrmUpload_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' An OK close keeps the form so the caller can read the choices.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then Exit Sub
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Dispose()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Dispose()
    End Sub

#End Region


    Private Sub RG_Type_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RG_Type.SelectedIndexChanged
        Dim RG As DevExpress.XtraEditors.RadioGroup = CType(sender, DevExpress.XtraEditors.RadioGroup)

        ' Both boxes are reset first, so each type starts from the same state. The "without
        ' resources" box is enabled only for the whole site in Complete mode.
        CE_WithoutRessource.Enabled = False
        CE_SaveOnline.Enabled = True
        Select Case RG.EditValue
            Case "SiteSync"
                CE_SaveOnline.Enabled = False
            Case "Projet"
                If RG_Mode.EditValue = "Complete" Then
                    CE_WithoutRessource.Enabled = True
                End If
        End Select
    End Sub

    Private Sub RG_Mode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RG_Mode.SelectedIndexChanged
        Dim RG As DevExpress.XtraEditors.RadioGroup = CType(sender, DevExpress.XtraEditors.RadioGroup)

        ' This is the same rule as in RG_Type_SelectedIndexChanged, applied when the mode changes.
        If RG.EditValue = "Complete" AndAlso RG_Type.EditValue = "Projet" Then
            CE_WithoutRessource.Enabled = True
        Else
            CE_WithoutRessource.Enabled = False
        End If

    End Sub

End Class
End Namespace
