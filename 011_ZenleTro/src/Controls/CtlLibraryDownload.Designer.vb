Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlLibraryDownload
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur de contrôles Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur de contrôles Windows Form
    'Elle peut être modifiée à l'aide du Concepteur de contrôles Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlLibraryDownload))
        Me.WebBrowserEx = New WebBrowserEx()
        Me.SuspendLayout()
        '
        'WebBrowserEx
        '
        resources.ApplyResources(Me.WebBrowserEx, "WebBrowserEx")
        Me.WebBrowserEx.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserEx.Name = "WebBrowserEx"
        Me.WebBrowserEx.ScrollBarsEnabled = False
        '
        'CtlLibraryDownload
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.WebBrowserEx)
        Me.Name = "CtlLibraryDownload"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WebBrowserEx As WebBrowserEx

End Class
End Namespace
