' Previews a background image and lets the user replace it, clear it or cancel. Every assignment
' to ImagePath reloads the preview through UpdateValue. The dialog result tells the caller the
' outcome: OK with a new path, No after clearing, Cancel with the path unchanged.
Namespace WebElement.Editors.Form
Friend NotInheritable Class FrmBackgroundImage
    Private _ImagePath As String
    Friend Property ImagePath As String
        Get
            Return _ImagePath
        End Get
        Set(value As String)
            _ImagePath = value
            ' Keeps the preview in step with the path; setting the field directly would skip this.
            UpdateValue()
        End Set
    End Property

    Friend Sub UpdateValue()
        Dim Value As OBitmap = Tools.Picture.OpenBitmap2(_ImagePath, "FrmBackgroundImage")
        ' When loading yields nothing, the preview is cleared instead of keeping the previous
        ' image.
        If Not Value Is Nothing Then
            PictureEdit.Image = Value.Bitmap
        Else
            PictureEdit.Image = Nothing
        End If
    End Sub

    Public Sub New(ByVal Image_Path As String)
        InitializeComponent()
        ' Set after InitializeComponent so PictureEdit exists when UpdateValue runs.
        ImagePath = Image_Path
    End Sub
    Private Sub SBUpdate_Click(sender As Object, e As EventArgs) Handles SBUpdate.Click
        Dim OD As New OpenFileDialog
        OD.InitialDirectory = CStr(5)
        OD.Filter = WebSite.SiteMap.FilesMap.GetListExtensionFileDialog(Tools.Enu.FilesMapType.Image)
        OD.RestoreDirectory = True
        OD.Multiselect = False

        If OD.ShowDialog = Windows.Forms.DialogResult.OK Then
            ImagePath = OD.FileName
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub
    Private Sub SBDelete_Click(sender As Object, e As EventArgs) Handles SBDelete.Click
        ImagePath = Nothing
        DialogResult = Windows.Forms.DialogResult.No
        Close()
    End Sub
    Private Sub SBCancel_Click(sender As Object, e As EventArgs) Handles SBCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
End Namespace
