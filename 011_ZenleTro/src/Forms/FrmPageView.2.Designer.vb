Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPageView
    Inherits DevExpress.XtraEditors.XtraForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPageView))
        Me.CtlBrowser = New ZenleTro.CtlBrowser
        Me.SuspendLayout()
        '
        'CtlBrowser
        '
        Me.CtlBrowser.Appearance.BackColor = System.Drawing.Color.White
        Me.CtlBrowser.Appearance.Options.UseBackColor = True
        Me.CtlBrowser.BoundObject = Nothing
        resources.ApplyResources(Me.CtlBrowser, "CtlBrowser")
        Me.CtlBrowser.IsWebBrowserContextMenuEnabled = False
        Me.CtlBrowser.Name = "CtlBrowser"
        Me.CtlBrowser.PageCacheDisabled = False
        Me.CtlBrowser.ShortcutsEnabled = True
        Me.CtlBrowser.StartupUrl = "about:blank"
        '
        'FrmPageView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CtlBrowser)
        Me.Name = "FrmPageView"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtlBrowser As ZenleTro.CtlBrowser

End Class
End Namespace
