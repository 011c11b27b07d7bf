Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.LinksManager

Namespace Forms
''' <summary>
''' Edits the translated names (URL names) of a page or folder of the site map, one text box for
''' each active language of the project (Controls.CtlSiteMap, "Translate URL").
''' </summary>
Friend NotInheritable Class FrmLocPageNames
    Inherits OEXtraForm

    Private ReadOnly _Boxes As New Dictionary(Of String, TextBox)
    Private ReadOnly _Names As LocalizableString
    Private WithEvents BtnOk As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Private WithEvents BtnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Private Sub New(relativePath As String, names As LocalizableString, isFolder As Boolean)
        _Names = If(names Is Nothing, New LocalizableString, names.Clone())
        Me.Text = If(isFolder, "Folder names", "Page names") & " - " & relativePath
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.AcceptButton = BtnOk
        Me.CancelButton = BtnCancel

        Dim top As Integer = 12
        For Each language As WebSite.Config.Language In Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage()
            Me.Controls.Add(New Label With {.Text = language.Name, .Location = New Point(12, top + 3), .Size = New Size(120, 20)})
            Dim box As New TextBox With {.Location = New Point(136, top), .Size = New Size(240, 20)}
            box.Text = If(_Names.ValueExist(language.Code), _Names.GetValue(language.Code), "")
            Me.Controls.Add(box)
            _Boxes(language.Code) = box
            top += 28
        Next
        BtnOk.Location = New Point(220, top + 8)
        BtnCancel.Location = New Point(301, top + 8)
        Me.Controls.Add(BtnOk)
        Me.Controls.Add(BtnCancel)
        Me.ClientSize = New Size(388, top + 43)
    End Sub

    ''' <summary>
    ''' Shows the dialog; validation is True when the user confirmed, and the edited names are
    ''' returned. Otherwise the given names come back unchanged.
    ''' </summary>
    Friend Shared Function OpenDialog(relativePath As String, names As LocalizableString, ByRef validation As Boolean, owner As IWin32Window, isFolder As Boolean, linksMap As WebElement.LinksManager.LinksMap) As LocalizableString
        validation = False
        Using frm As New FrmLocPageNames(relativePath, names, isFolder)
            If frm.ShowDialog(owner) <> DialogResult.OK Then Return names
            validation = True
            Return frm._Names
        End Using
    End Function

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        For Each kv In _Boxes
            Dim name As String = kv.Value.Text.Trim
            If String.IsNullOrEmpty(name) Then
                ' An empty box removes the translation of that language.
                _Names.RemoveByCulture(kv.Key)
            Else
                WebSite.UIAction.Various.BrilavikValidChar(name, False)
                _Names.SetValue(name, kv.Key)
            End If
        Next
    End Sub

End Class
End Namespace
