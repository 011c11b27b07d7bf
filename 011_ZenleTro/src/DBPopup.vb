Imports DevExpress.XtraBars

<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1001:TypesThatOwnDisposableFieldsShouldBeDisposable")> _
Partial Public Class DBPopup

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Both list boxes raise this one handler, so code added here must check which sender fired.
    ''' </summary>
    Private Sub LBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBox1.SelectedIndexChanged, LBox2.SelectedIndexChanged

    End Sub
End Class
