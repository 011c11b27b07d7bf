Imports zenleTro.WebElement.Common

Namespace Forms
''' <summary>
''' Edits the sections (header, footer, side panels) of a page or template for each media query,
''' through CtlSectionEdit. The edits go straight into SectionsMedia; callers read
''' SectionsMedia.Updated after the dialog closes.
''' </summary>
Friend NotInheritable Class FrmPageSection

    Private _SectionsMedia As SectionsMedia

    Friend Property SectionsMedia As SectionsMedia
        Get
            Return _SectionsMedia
        End Get
        Set(value As SectionsMedia)
            _SectionsMedia = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub FrmPageSection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Without sections there is nothing to edit, and the control stays disabled.
        If _SectionsMedia IsNot Nothing Then
            Me.CtlSectionEdit.LoadData(_SectionsMedia)
        End If
    End Sub

    Private Sub Btn_Close_Click(sender As Object, e As EventArgs) Handles Btn_Close.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
End Namespace
