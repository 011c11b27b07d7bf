''' <summary>
''' Form whose constructor only initializes its designer-generated components.
''' </summary>
Friend NotInheritable Class FrmImportModel

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
