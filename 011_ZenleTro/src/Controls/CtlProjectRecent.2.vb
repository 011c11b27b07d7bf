' Shows one recent-project entry: FillData(Project) stores the project and fills the name, path,
' last-access date and thumbnail. Clicking the name, path, thumbnail, open image or layout raises
' the open event with that stored project. The delete image removes the entry by path and then
' raises the delete event.
Namespace Controls
Friend NotInheritable Class CtlProjectRecent

  ''' <summary>
  ''' Set only by FillData(Project) and read by the parameterless FillData and every click handler.
  ''' </summary>
  Private _project As AppConfig.RecentProject

  Public Sub New()
    MyBase.New()

    ' Cet appel est requis par le concepteur.
    InitializeComponent()

    ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().


  End Sub

  Friend Sub FillData()
    ' With no project stored, the labels keep their designer values.
    If _project Is Nothing Then
      Return
    End If

    LabelLastAccess.Text = String.Format(My.Resources.Text.Control._0114, _project.LastAccessDate)

    Dim path, name As String

    name = _project.Name
    path = _project.AbsoluteFullPath

    ' Keeps only the last 70 characters. For example, an 85-character name loses its first 15 and
    ' is shown as "... " plus 70 characters.
    If name.Length > 70 Then
      Dim level As Integer = name.Length - 70
      name = "... " & name.Remove(0, level)
    End If
    LabelName.Text = name
    LabelPath.Text = path
    ' The last-upload row is hidden every time the data is filled.
    LabelLastUpload.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

    ' If the file is missing, the current image is left in place; otherwise it is loaded resized
    ' to fit 70×93.
    If Not String.IsNullOrEmpty(_project.VignettePath) AndAlso IO.File.Exists(_project.VignettePath) Then
      Dim oBMP As OBitmap
      oBMP = Tools.Picture.OpenBitmap2(_project.VignettePath, New Tools.Picture.PictureResizeConfig(New Size(70, 93), True, False), "CtlProjectRecent", "ALL")
      If oBMP IsNot Nothing Then
        Vignette.Image = oBMP.Bitmap
      End If
    End If

  End Sub

  Friend Sub FillData(ByVal Project As AppConfig.RecentProject)
    Me._project = Project
    FillData()
  End Sub

  Private Sub Image_delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Image_delete.Click
    Tools.Common.OpenRecentProjet.Delete(_project.AbsoluteFullPath)
    ' Raised only after the entry is deleted by its absolute path.
    RaiseEvent BrilavikDeleteRecentProject(Me)
  End Sub

  Private Sub LabelName_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelName.Click
    RaiseEvent BrilavikOpenRecentProjet(Me, _project)
  End Sub

  Private Sub LabelPath_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelPath.Click
    RaiseEvent BrilavikOpenRecentProjet(Me, _project)
  End Sub

  Private Sub Vignette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Vignette.Click
    RaiseEvent BrilavikOpenRecentProjet(Me, _project)
  End Sub

  Private Sub Image_open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Image_open.Click
    RaiseEvent BrilavikOpenRecentProjet(Me, _project)
  End Sub

  Private Sub LayoutControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LayoutControl1.Click
    RaiseEvent BrilavikOpenRecentProjet(Me, _project)
  End Sub

  ''' <summary>
  ''' Control is passed ByRef, so a handler can reassign the caller's reference.
  ''' </summary>
  Public Event BrilavikOpenRecentProjet(ByRef Control As Object, ByVal Project As AppConfig.RecentProject)
  Public Event BrilavikDeleteRecentProject(ByVal Control As Object)

End Class
End Namespace
