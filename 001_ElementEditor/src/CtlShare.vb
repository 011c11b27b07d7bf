Imports zenleTro
Imports zenleTro.CtlBrowser
Imports zenleTro.Tools
Imports System.Windows.Forms
Public Class CtlShare
    Private _Browser As CtlBrowser
#Region "Initialization"
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        If Not IsInDesignMode Then
            ' In the designer _Browser stays Nothing.
            _Browser = New CtlBrowser(New CtlBrowser.BrowserSettings, Path.GetExternalUrl("ElementEditorShare"))
            _Browser.Dock = DockStyle.Fill
            Controls.Add(_Browser)
        End If
    End Sub
#End Region

    Private Sub CtlHome_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub


#Region "Me"
    Friend ReadOnly Property IsInDesignMode As Boolean
        Get
            If DesignMode Then Return True
            ' DesignMode is still False inside the constructor, before Site is set, so the license
            ' mode catches design time there.
            If System.ComponentModel.LicenseManager.UsageMode = System.ComponentModel.LicenseUsageMode.Designtime Then
                Return True
            Else
                Dim c As Control = Me
                ' Nested controls have no site of their own, so ancestors are checked.
                While c IsNot Nothing
                    If c.Site IsNot Nothing AndAlso c.Site.DesignMode Then
                        Return True
                    End If
                    c = c.Parent
                End While
                Return False
            End If
        End Get
    End Property
#End Region

End Class
