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

    Private _IconPng As Bitmap

    ''' <summary>
    ''' The form's icon as a picture (the designers read it from the form's resources); it
    ''' becomes the window icon.
    ''' </summary>
    Public Property IconPng As Bitmap
        Get
            Return _IconPng
        End Get
        Set(value As Bitmap)
            _IconPng = value
            If value IsNot Nothing Then Icon = Icon.FromHandle(value.GetHicon())
        End Set
    End Property

    ''' <summary>
    ''' Whether the form keeps its position from one showing to the next. Every form that sets it
    ''' sets False, so nothing is stored.
    ''' </summary>
    Public Property SaveAndRestaurePosition As Boolean

    ''' <summary>
    ''' True: the user cannot resize the form (fixed border, no maximize); the code still can.
    ''' </summary>
    Public Property FixeSize As Boolean
        Get
            Return FormBorderStyle = FormBorderStyle.FixedDialog
        End Get
        Set(value As Boolean)
            FormBorderStyle = If(value, FormBorderStyle.FixedDialog, FormBorderStyle.Sizable)
            If value Then MaximizeBox = False
        End Set
    End Property

End Class
