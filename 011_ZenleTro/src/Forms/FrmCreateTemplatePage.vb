' A modal dialog that collects a name for a new template page, an optional parent template, a body
' width choice and a section layout, and hands them to the caller after it closes. The constructor
' proposes a free file name and fills the template list, then builds the width options for the
' selected entry. Picking a parent template replaces the shared SectionsMedia with the one read
' from a temporary page built on that template. Picking no template gives a fresh SectionsMedia
' instead. Each time SectionsMedia is replaced or edited, the section view is reloaded from its
' "DEFAULT" data.
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraSpellChecker.Parser
Imports zenleTro.WebElement
Imports HtmlAgilityPack
Imports zenleTro.WebElement.StylesManager.CssItems
Imports zenleTro.Controls
Imports zenleTro.WebSite
Imports zenleTro.WebSite.UIAction
Imports zenleTro.WebElement.Common

Namespace Forms
Friend NotInheritable Class FrmCreateTemplatePage

    Private _TemplatePageName As String
    ''' <summary>
    ''' Default folder used by Btn_Ok_Click to check for a name clash. The constructor replaces it
    ''' only when a non-empty rootPath is passed.
    ''' </summary>
    Private _rootPath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Templates, "", "")
    Private _SectionsMedia As New SectionsMedia

    Public Sub New(Optional ByVal rootPath As String = "")
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _TemplatePageName = Tools.File.SearchFileName(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Templates, "", ""), Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection, My.Resources.Text.Control._0086, ".tdat")
        ' Stored without an extension so that Get_TemplatePageName can append the one the caller
        ' asks for.
        _TemplatePageName = Tools.Path.GetFileOrFolderName(_TemplatePageName, False).TrimEnd
        If Not String.IsNullOrEmpty(rootPath) Then
            _rootPath = rootPath
        End If
        DisplayData()
        ' Runs after DisplayData because it casts CBETemplate.SelectedItem, which is set only once
        ' DisplayData has selected entry 0.
        LoadCBEXbodySize()
    End Sub

    ' Display the default name and the list of templates
    Private Sub DisplayData()
        Me.Txt_TemplateFileName.Text = _TemplatePageName
        Dim templates() As String = Tools.Common.GlobalConfiguration.WorkingSystem.GetTemplatesList
        ' Entry 0 is the no-template item with an empty value. GetTemplateParentPath and
        ' LoadCBEXbodySize both read index 0 or an empty value as "no parent".
        CBETemplate.Properties.Items.Add(New FilterItem(My.Resources.Text.Control._0135, ""))
        For Each templatename As String In templates
            CBETemplate.Properties.Items.Add(New FilterItem(Tools.Path.GetFileOrFolderName(templatename, False), templatename))
        Next
        CBETemplate.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Retourne le nom de la page structure sous la forme XXXX.ext , ou nothing
    ''' </summary>
    Friend Function Get_TemplatePageName(Optional ByVal extent As String = ".tdat") As String
        If String.IsNullOrEmpty(_TemplatePageName) Then
            Return Nothing
        Else
            ' For example, the name "Page1" with the default argument gives "Page1.tdat". After
            ' Cancel the name is empty, so this returns Nothing.
            Return _TemplatePageName & extent
        End If
    End Function

    ' Validate TextEdits on changes.
    Private Sub Txt_TemplateFileName_EditValueChanged_1(sender As Object, e As EventArgs) Handles Txt_TemplateFileName.EditValueChanged
        If String.IsNullOrEmpty(Txt_TemplateFileName.Text.Trim) Then
            Btn_Ok.Enabled = False
        Else
            Btn_Ok.Enabled = True
        End If
    End Sub

    Friend Function GetTemplateParentPath() As String
        ' Index 0 is the no-template entry. The empty string returned here tells
        ' CBETemplate_SelectedIndexChanged to start from a fresh SectionsMedia.
        If Me.CBETemplate.SelectedIndex = 0 Then
            Return ""
        Else
            Dim t As FilterItem = Me.CBETemplate.Properties.Items.Item(Me.CBETemplate.SelectedIndex)
            Return Tools.Path.GetStructurePath(zenleTro.Tools.Enu.StructureType.Templates, "", t.Value.ToString)
        End If
    End Function

    Friend Function GetSectionsMedia() As SectionsMedia
        Return _SectionsMedia
    End Function

    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click
        Dim newName As String = Txt_TemplateFileName.Text
        ' If the proposed default name is kept, validation and the existence check are skipped.
        If _TemplatePageName <> newName Then

            'Vérifie si le nouveau nom est conforme
            Various.BrilavikValidChar(newName, False)

            'Vérifie si le nom de la page existe déjà
            If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.FileNameExist(Tools.Path.CombinePath(_rootPath, Txt_TemplateFileName.Text.Trim, "/"c), False) = OESuccess.Yes Then
                OError.ShowUserError("01 2 0 13", "", "", "")
                Txt_TemplateFileName.Text = ""
                Exit Sub
            End If
            _TemplatePageName = newName.TrimEnd
        End If
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    'Cancel.
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        DialogResult = DialogResult.Cancel
        ' Clearing the name makes Get_TemplatePageName return Nothing, so a caller can detect the
        ' cancel.
        _TemplatePageName = ""
        Me.Close()
    End Sub

    Friend Function GetXbodySize() As WebElement.StylesManager.CssItems.CssUnit
        Dim CssUnit As New CssUnit
        ' Index 1 gives "100%" and index 2 gives "80%". Index 0 leaves the CssUnit unset, and so
        ' does the single entry shown when a template is chosen.
        Select Case CBEXbodySize.SelectedIndex
            Case 1
                CssUnit.SetCss("100%")
            Case 2
                CssUnit.SetCss("80%")
        End Select
        Return CssUnit
    End Function

    Private Sub LoadCBEXbodySize()
        Me.CBEXbodySize.Properties.Items.Clear()
        ' An empty Value means the no-template entry, which offers three enabled width choices.
        ' Any real template gets one disabled entry tagged -1.
        If String.IsNullOrEmpty(CType(Me.CBETemplate.SelectedItem, FilterItem).Value) Then
            Me.CBEXbodySize.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0512, 0))
            Me.CBEXbodySize.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0513, 1))
            Me.CBEXbodySize.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0514, 2))
            Me.CBEXbodySize.Enabled = True
        Else
            Me.CBEXbodySize.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0515, -1))
            Me.CBEXbodySize.Enabled = False
        End If
        Me.CBEXbodySize.SelectedIndex = 0
    End Sub

    Private Sub FrmCreatePage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.CtlSectionView.ViewMode = CtlSectionView.EnumViewMode.EditButton
        Me.CtlSectionView.LoadData(Me._SectionsMedia.GetSectionsData("DEFAULT"))
    End Sub

    Private Sub CtlSectionView_SBEditClick() Handles CtlSectionView.SBEditClick
        With New FrmPageSection
            ' The section dialog edits the same SectionsMedia instance this form holds, so the
            ' reload after it closes shows the changes.
            .SectionsMedia = Me._SectionsMedia
            .ShowDialog()
        End With
        Me.CtlSectionView.LoadData(Me._SectionsMedia.GetSectionsData("DEFAULT"))
    End Sub

    Private Sub CBEXbodySize_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBEXbodySize.SelectedIndexChanged
        Select Case Me.CBEXbodySize.SelectedIndex
            ' Indexes 0 and 2 both display a centred block. Only index 1 displays the full width.
            Case 0, 2
                Me.CtlSectionView.BodySize = CtlSectionView.EnumBodySize.CenterBlock
            Case 1
                Me.CtlSectionView.BodySize = CtlSectionView.EnumBodySize.Full
        End Select
    End Sub

    Private Sub CBETemplate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBETemplate.SelectedIndexChanged
        Dim TemplateParentPath As String = GetTemplateParentPath()
        LoadCBEXbodySize()
        If Not String.IsNullOrEmpty(TemplateParentPath) Then
            ' A throwaway page named "tmp.dat" is built on the parent template only to read its
            ' body sections.
            Dim pge As PageConn = Tools.Common.GlobalConfiguration.WorkingSystem.PageNew("tmp.dat", "tmp", TemplateParentPath)
            _SectionsMedia = pge.Page.XBody.SectionsMedia
        Else
            _SectionsMedia = New SectionsMedia
        End If
        Me.CtlSectionView.LoadData(Me._SectionsMedia.GetSectionsData("DEFAULT"))
    End Sub
End Class
End Namespace
