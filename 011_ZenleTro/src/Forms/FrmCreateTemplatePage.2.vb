' Dialog that proposes a default template page name, lets the user pick an optional parent
' template, and checks a changed name against existing files before closing with OK. The
' constructor computes the default name and fills the controls. Callers read the outcome through
' Get_TemplatePageName and GetTemplateParentPath after the dialog closes. Cancel clears the stored
' name, so Get_TemplatePageName then returns Nothing.
Imports DevExpress.XtraEditors
Imports ZenleTro.Tools
Imports ZenleTro.Tools.Common
Imports ZenleTro.Tools.Enu
Namespace Forms
Friend NotInheritable Class FrmCreateTemplatePage
    Private _TemplatePageName As String
    ''' <summary>
    ''' Default root for the existence check; the constructor replaces it only when a non-empty
    ''' RootPath is passed.
    ''' </summary>
    Private _rootPath As String = ZenleTro.Tools.Path.GetStructurePath(StructureType.Templates, "", "")

    Public Sub New(Optional ByVal RootPath As String = "")
        InitializeComponent()
        ' The default name is always searched under the templates structure path, so a custom
        ' RootPath only affects the check done on OK.
        _TemplatePageName = File.SearchFileName(Path.GetStructurePath(StructureType.Templates, "", ""), GlobalConfiguration.WorkingSystem.WorkConnection, My.Resources.Text.Control._0086, ".tdat")
        _TemplatePageName = Path.GetFileOrFolderName(_TemplatePageName, False).TrimEnd
        If Not String.IsNullOrEmpty(RootPath) Then
            _rootPath = RootPath
        End If
        Me.DisplayData()
    End Sub

    Private Sub DisplayData()
        Me.Txt_TemplateFileName.Text = _TemplatePageName
        Dim templatesPages(), tempPage As String
        templatesPages = GlobalConfiguration.WorkingSystem.GetTemplatesList()
        ' Index 0 is an entry with an empty value meaning "no parent template";
        ' GetTemplateParentPath relies on this position.
        Me.CBETemplate.Properties.Items.Add(New DevExpress.XtraGrid.Views.Grid.FilterItem(My.Resources.Text.Control._0135, ""))
        For Each tempPage In templatesPages
            Me.CBETemplate.Properties.Items.Add(New DevExpress.XtraGrid.Views.Grid.FilterItem(Path.GetFileOrFolderName(tempPage, False), tempPage))
        Next
        Me.CBETemplate.SelectedIndex = 0
    End Sub

    Friend Function Get_TemplatePageName(Optional ByVal extent As String = ".tdat") As String
        ' Empty after Cancel, so the caller gets Nothing rather than just the extension.
        If String.IsNullOrEmpty(_TemplatePageName) Then Return Nothing
        Return _TemplatePageName + extent
    End Function

    Private Sub Txt_TemplateFileName_EditValueChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_TemplateFileName.EditValueChanged
        If String.IsNullOrEmpty(Txt_TemplateFileName.Text.Trim) Then
            Btn_Ok.Enabled = False
        Else
            Btn_Ok.Enabled = True
        End If
    End Sub

    Friend Function GetTemplateParentPath() As String
        If Me.CBETemplate.SelectedIndex = 0 Then Return ""
        Dim fi As DevExpress.XtraGrid.Views.Grid.FilterItem = CType(Me.CBETemplate.Properties.Items(Me.CBETemplate.SelectedIndex), DevExpress.XtraGrid.Views.Grid.FilterItem)
        Return Path.GetStructurePath(StructureType.Templates, "", fi.Value.ToString)
    End Function

    Private Sub Btn_Ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        Dim checkValue As String = Txt_TemplateFileName.Text
        ' Keeping the proposed default name skips character validation and the existence check.
        If _TemplatePageName <> checkValue Then
            WebSite.UIAction.Various.BrilavikValidChar(checkValue, False)
            If GlobalConfiguration.WorkingSystem.WorkConnection.FileNameExist(Path.CombinePath(_rootPath, Txt_TemplateFileName.Text.Trim, "/"c), False) = OESuccess.Yes Then
                OError.ShowUserError("01 2 0 13", "", "", "")
                ' Clearing the text disables OK through the EditValueChanged handler until a new
                ' name is typed.
                Txt_TemplateFileName.Text = ""
                Return
            Else
                _TemplatePageName = checkValue.TrimEnd
            End If
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        _TemplatePageName = ""
        Me.Close()
    End Sub

End Class
End Namespace
