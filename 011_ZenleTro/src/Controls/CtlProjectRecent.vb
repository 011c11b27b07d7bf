' A user control that displays one recent project entry. FillData(project) stores the project,
' then fills the name, path and last-access labels and an optional thumbnail. Clicking the name,
' path, thumbnail, open icon or layout area raises the open event with the stored project. The
' delete icon calls the delete helper with the project's full path, then raises the delete event.
' The click handlers all read the project stored by FillData.
Namespace Controls
Friend NotInheritable Class CtlProjectRecent
    Inherits DevExpress.XtraEditors.XtraUserControl

    Public Delegate Sub BrilavikDeleteRecentProjectEventHandler(ByVal control As Object)
    Public Event BrilavikDeleteRecentProject As BrilavikDeleteRecentProjectEventHandler
    Public Delegate Sub BrilavikOpenRecentProjetEventHandler(ByRef control As Object, ByVal project As AppConfig.RecentProject)
    Public Event BrilavikOpenRecentProjet As BrilavikOpenRecentProjetEventHandler

    Private _project As AppConfig.RecentProject

    Public Sub New()
        InitializeComponent()
    End Sub


    Friend Sub FillData()
        ' With no project stored, nothing is filled and the labels keep their designer values.
        If _project Is Nothing Then Return

        LabelLastAccess.Text = String.Format(My.Resources.Text.Control._0114, _project.LastAccessDate)

        ' Nom du projet
        Dim ti As String = _project.Name

        ' Chemin complet du projet
        Dim Folder As String = _project.AbsoluteFullPath

        ' On cadre le texte s'il est trop long
        If (ti.Length > 70) Then
            ' Names longer than 70 characters keep only their last 70, prefixed with "... "; for
            ' example, a 75-character name drops its first 5 characters.
            Dim too_much As Integer = (ti.Length - 70)
            ti = "... " & ti.Remove(0, too_much)
        End If

        LabelName.Text = ti
        LabelPath.Text = Folder


        ' Temps écoulé depuis la date de mise en ligne actuelle
        LabelLastUpload.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

        ' Vignette
        If Not String.IsNullOrEmpty(_project.VignettePath) AndAlso IO.File.Exists(_project.VignettePath) Then
            ' The thumbnail is loaded only when the path is set and the file exists, resized to 70
            ' by 93. A Nothing result leaves the previous image in place.
            Dim b As OBitmap = Tools.Picture.OpenBitmap2(_project.VignettePath, New Tools.Picture.PictureResizeConfig(New Size(70, 93), True, False), "CtlProjectRecent", "ALL", True)
            If b IsNot Nothing Then
                Vignette.Image = b.Bitmap
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stores the project for the click handlers, then refreshes the display.
    ''' </summary>
    Friend Sub FillData(ByVal project As AppConfig.RecentProject)
        _project = project

        FillData()
    End Sub

    Private Sub Image_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Image_delete.Click
        ' The delete helper runs before the event is raised, and the event passes this control so
        ' the handler knows which entry was removed.
        Tools.Common.OpenRecentProjet.Delete(_project.AbsoluteFullPath)
        RaiseEvent BrilavikDeleteRecentProject(Me)
    End Sub

    Private Sub LabelName_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelName.Click
        ' Each clickable area raises the same open event with the stored project.
        RaiseEvent BrilavikOpenRecentProjet(Me, _project)
    End Sub

    Private Sub LabelPath_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelPath.Click
        RaiseEvent BrilavikOpenRecentProjet(Me, _project)
    End Sub

    Private Sub Vignette_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Vignette.Click
        RaiseEvent BrilavikOpenRecentProjet(Me, _project)
    End Sub

    Private Sub Image_open_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Image_open.Click
        RaiseEvent BrilavikOpenRecentProjet(Me, _project)
    End Sub

    Private Sub LayoutControl1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LayoutControl1.Click
        RaiseEvent BrilavikOpenRecentProjet(Me, _project)
    End Sub
End Class
End Namespace
