Imports DevExpress.XtraGrid.Views.Grid
Imports zenleTro.WebElement.StylesManager.CssItems
Imports zenleTro.Controls
Imports zenleTro.WebSite
Imports zenleTro.WebSite.UIAction
Imports zenleTro.WebElement.Common

Namespace Forms
''' <summary>
''' Asks for the file name, the title and the template of a new page (WebSite.UIAction.PageEdit.CreateNew).
''' Works like FrmCreateTemplatePage, for pages (.dat) instead of templates.
''' </summary>
Friend NotInheritable Class FrmCreatePage

    Private _WebPageName As String
    Private _rootPath As String
    Private _SectionsMedia As New SectionsMedia

    Public Sub New(Optional ByVal rootPath As String = "")
        InitializeComponent()

        ' An empty rootPath is the site's root, where its pages are.
        _rootPath = rootPath
        _WebPageName = Tools.File.SearchFileName(_rootPath, Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection, "page {0}", ".dat")
        _WebPageName = Tools.Path.GetFileOrFolderName(_WebPageName, False).TrimEnd
        DisplayData()
        LoadCBEXbodySize()
    End Sub

    ' Display the default name and the list of templates
    Private Sub DisplayData()
        Me.Txt_PageFileName.Text = _WebPageName
        Me.Txt_PageTitle.Text = _WebPageName
        Dim templates() As String = Tools.Common.GlobalConfiguration.WorkingSystem.GetTemplatesList
        ' Index 0 is the "no template" entry with an empty value.
        CBETemplate.Properties.Items.Add(New FilterItem(My.Resources.Text.Control._0135, ""))
        For Each templatename As String In templates
            CBETemplate.Properties.Items.Add(New FilterItem(Tools.Path.GetFileOrFolderName(templatename, False), templatename))
        Next
        CBETemplate.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Returns the page file name as XXXX.ext, or Nothing after a cancel.
    ''' </summary>
    Friend Function GetWebPageName(Optional ByVal extent As String = ".dat") As String
        If String.IsNullOrEmpty(_WebPageName) Then
            Return Nothing
        Else
            Return _WebPageName & extent
        End If
    End Function

    Friend Function GetTitlePage() As String
        Return Me.Txt_PageTitle.Text.Trim
    End Function

    ''' <summary>
    ''' The path of the chosen template, or "" for a page without template.
    ''' </summary>
    Friend Function GetTemplate() As String
        If Me.CBETemplate.SelectedIndex <= 0 Then
            Return ""
        Else
            Dim t As FilterItem = Me.CBETemplate.Properties.Items.Item(Me.CBETemplate.SelectedIndex)
            Return Tools.Path.GetStructurePath(zenleTro.Tools.Enu.StructureType.Templates, "", t.Value.ToString)
        End If
    End Function

    Friend Function GetSectionsMedia() As SectionsMedia
        Return _SectionsMedia
    End Function

    Friend Function GetXbodySize() As CssUnit
        Dim CssUnit As New CssUnit
        ' Index 0 leaves the unit unset; with a template the width comes from the template.
        Select Case CBEXbodySize.SelectedIndex
            Case 1
                CssUnit.SetCss("100%")
            Case 2
                CssUnit.SetCss("80%")
        End Select
        Return CssUnit
    End Function

    Private Sub Txt_PageFileName_EditValueChanged(sender As Object, e As EventArgs) Handles Txt_PageFileName.EditValueChanged
        ' A name made only of spaces also disables OK.
        Btn_Ok.Enabled = Not String.IsNullOrEmpty(Txt_PageFileName.Text.Trim)
    End Sub

    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click
        Dim newName As String = Txt_PageFileName.Text
        ' The generated default name skips both the character check and the duplicate check.
        If _WebPageName <> newName Then
            Various.BrilavikValidChar(newName, False)
            ' Taken as SearchFileName takes it: on the connection, or by an open page not yet saved.
            Dim newPath As String = Tools.Path.CombinePath(_rootPath, newName.Trim & ".dat", "/"c)
            If Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.FileNameExist(newPath, False) = OESuccess.Yes _
                OrElse Tools.Frm.FindFrmPageEdit(newPath) IsNot Nothing Then
                OError.ShowUserError("01 2 0 13", "", "", "")
                Txt_PageFileName.Text = ""
                Exit Sub
            End If
            _WebPageName = newName.TrimEnd
        End If
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        DialogResult = DialogResult.Cancel
        ' With the name cleared, GetWebPageName returns Nothing after a cancel.
        _WebPageName = ""
        Me.Close()
    End Sub

    Private Sub LoadCBEXbodySize()
        Me.CBEXbodySize.Properties.Items.Clear()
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
            .SectionsMedia = Me._SectionsMedia
            .ShowDialog()
        End With
        Me.CtlSectionView.LoadData(Me._SectionsMedia.GetSectionsData("DEFAULT"))
    End Sub

    Private Sub CBEXbodySize_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBEXbodySize.SelectedIndexChanged
        Select Case Me.CBEXbodySize.SelectedIndex
            Case 0, 2
                Me.CtlSectionView.BodySize = CtlSectionView.EnumBodySize.CenterBlock
            Case 1
                Me.CtlSectionView.BodySize = CtlSectionView.EnumBodySize.Full
        End Select
    End Sub

    Private Sub CBETemplate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBETemplate.SelectedIndexChanged
        Dim templatePath As String = GetTemplate()
        LoadCBEXbodySize()
        If Not String.IsNullOrEmpty(templatePath) Then
            ' The sections of the chosen template are the starting point of the new page.
            Dim pge As WebElement.PageConn = Tools.Common.GlobalConfiguration.WorkingSystem.PageNew("tmp.dat", "tmp", templatePath)
            _SectionsMedia = pge.Page.XBody.SectionsMedia
        Else
            _SectionsMedia = New SectionsMedia
        End If
        Me.CtlSectionView.LoadData(Me._SectionsMedia.GetSectionsData("DEFAULT"))
    End Sub
End Class
End Namespace
