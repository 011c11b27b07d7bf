' Shows a preview of a background image and lets the user replace or remove its path. Every change
' to ImagePath, from the constructor or either button, goes through the property setter, which
' reloads the preview. The caller reads the outcome from DialogResult and ImagePath: OK means a
' new file was chosen, No means the image was removed, and Cancel leaves the path as it was passed
' in.
Imports ZenleTro.Tools

Namespace WebElement.Editors.Form
Friend Class FrmBackgroundImage

#Region "Variable"

	Private _ImagePath As String
	''' <summary>
	''' Setting this property always refreshes PictureEdit.
	''' </summary>
	Friend Property ImagePath As String
		Get
			Return _ImagePath
		End Get
		Set(value As String)
			_ImagePath = value
			UpdateValue()
		End Set
	End Property
	Friend Sub UpdateValue()

		Dim _Object As OBitmap = Picture.OpenBitmap2(_ImagePath, "FrmBackgroundImage")

		' If no bitmap comes back, the preview is emptied instead of keeping the previous image.
		If _Object IsNot Nothing Then
			PictureEdit.Image = _Object.Bitmap
		Else
			PictureEdit.Image = Nothing
		End If

	End Sub

#End Region

#Region "New"

	Public Sub New(ByVal Image_Path As String)

		' Cet appel est requis par le concepteur.
		InitializeComponent()

		' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
		ImagePath = Image_Path

	End Sub

#End Region

#Region "Control"

	Private Sub SBUpdate_Click(sender As System.Object, e As System.EventArgs) Handles SBUpdate.Click

		Dim OpenFileDialog As New OpenFileDialog
		OpenFileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
		OpenFileDialog.Filter = ZenleTro.WebSite.SiteMap.FilesMap.GetListExtensionFileDialog(Enu.FilesMapType.Image)
		OpenFileDialog.RestoreDirectory = True
		OpenFileDialog.Multiselect = False

		If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
			' The path is stored before closing, so a caller that gets OK can read the chosen file
			' from ImagePath.
			ImagePath = OpenFileDialog.FileName
			Me.DialogResult = System.Windows.Forms.DialogResult.OK
			Me.Close()
		End If

	End Sub

	Private Sub SBDelete_Click(sender As System.Object, e As System.EventArgs) Handles SBDelete.Click
		' Clearing the path and returning No lets the caller tell a removal apart from a cancel.
		ImagePath = Nothing
		Me.DialogResult = System.Windows.Forms.DialogResult.No
		Me.Close()
	End Sub

	Private Sub SBCancel_Click(sender As System.Object, e As System.EventArgs) Handles SBCancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

#End Region

End Class
End Namespace
