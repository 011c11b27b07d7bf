Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlBrowserMedia
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlBrowserMedia))
        Me.SplitContainerH = New zenleTro.Controls.SplitContainerBrowserMedia()
        Me.SplitContainerV = New zenleTro.Controls.SplitContainerBrowserMedia()
        Me.PanelBrowser = New DevExpress.XtraEditors.PanelControl()
        Me.LabelHeight = New DevExpress.XtraEditors.LabelControl()
        Me.LabelWidth = New DevExpress.XtraEditors.LabelControl()
        CType(Me.SplitContainerH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerH.SuspendLayout()
        CType(Me.SplitContainerV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerV.SuspendLayout()
        CType(Me.PanelBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainerH
        '
        Me.SplitContainerH.AlwaysScrollActiveControlIntoView = False
        Me.SplitContainerH.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.SplitContainerH.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.SplitContainerH, "SplitContainerH")
        Me.SplitContainerH.MaxSize = 0
        Me.SplitContainerH.MinSize = 0
        Me.SplitContainerH.Name = "SplitContainerH"
        Me.SplitContainerH.Panel1.Controls.Add(Me.SplitContainerV)
        resources.ApplyResources(Me.SplitContainerH.Panel1, "SplitContainerH.Panel1")
        Me.SplitContainerH.Panel2.Controls.Add(Me.LabelWidth)
        Me.SplitContainerH.SplitterPosition = 341
        '
        'SplitContainerV
        '
        resources.ApplyResources(Me.SplitContainerV, "SplitContainerV")
        Me.SplitContainerV.Horizontal = False
        Me.SplitContainerV.MaxSize = 0
        Me.SplitContainerV.MinSize = 0
        Me.SplitContainerV.Name = "SplitContainerV"
        Me.SplitContainerV.Panel1.Controls.Add(Me.PanelBrowser)
        Me.SplitContainerV.Panel2.Controls.Add(Me.LabelHeight)
        Me.SplitContainerV.SplitterPosition = 221
        '
        'PanelBrowser
        '
        Me.PanelBrowser.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        resources.ApplyResources(Me.PanelBrowser, "PanelBrowser")
        Me.PanelBrowser.Name = "PanelBrowser"
        '
        'LabelHeight
        '
        resources.ApplyResources(Me.LabelHeight, "LabelHeight")
        Me.LabelHeight.Name = "LabelHeight"
        '
        'LabelWidth
        '
        resources.ApplyResources(Me.LabelWidth, "LabelWidth")
        Me.LabelWidth.Name = "LabelWidth"
        '
        'CtlBrowserMedia
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainerH)
        Me.DoubleBuffered = True
        Me.Name = "CtlBrowserMedia"
        CType(Me.SplitContainerH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerH.ResumeLayout(False)
        CType(Me.SplitContainerV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerV.ResumeLayout(False)
        CType(Me.PanelBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainerH As SplitContainerBrowserMedia
    Friend WithEvents PanelBrowser As DevExpress.XtraEditors.PanelControl
    Friend WithEvents SplitContainerV As SplitContainerBrowserMedia
    Friend WithEvents LabelHeight As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelWidth As DevExpress.XtraEditors.LabelControl
End Class
End Namespace
