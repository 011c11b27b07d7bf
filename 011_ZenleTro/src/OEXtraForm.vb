Imports System.ComponentModel
Imports DevExpress.XtraEditors

''' <summary>
''' Base of the application's dialogs and of the element editors' forms. While a wait is running,
''' showing one of these forms hides the wait window so the form can be used, and hiding the form
''' brings the wait window back.
''' </summary>
Public Class OEXtraForm
    Inherits XtraForm

    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Not IsInDesignMode Then Tools.Frm.WaitOEXtraFormUpdateVisibility(Me, Not Visible)
    End Sub

    ''' <summary>
    ''' DesignMode alone misses the designer's own flag, so the licence usage mode is also checked.
    ''' </summary>
    Friend ReadOnly Property IsInDesignMode As Boolean
        Get
            Return DesignMode OrElse LicenseManager.UsageMode = LicenseUsageMode.Designtime
        End Get
    End Property

End Class
