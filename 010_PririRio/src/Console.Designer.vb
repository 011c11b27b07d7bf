<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Console
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Console))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.TSBClear = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuDebug = New System.Windows.Forms.ToolStripDropDownButton()
        Me.OpenSendToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnDebugOpenProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnDebugSendPagesUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnDebugSendProjectUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnDebugCloseProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.RunTestCodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoogleTestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextBoxLog = New System.Windows.Forms.TextBox()
        Me.NotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBClear, Me.ToolStripSeparator1, Me.MenuDebug})
        resources.ApplyResources(Me.ToolStrip, "ToolStrip")
        Me.ToolStrip.Name = "ToolStrip"
        '
        'TSBClear
        '
        resources.ApplyResources(Me.TSBClear, "TSBClear")
        Me.TSBClear.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        Me.TSBClear.Name = "TSBClear"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'MenuDebug
        '
        Me.MenuDebug.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenSendToolStripMenuItem, Me.ToolStripSeparator3, Me.BtnDebugOpenProject, Me.BtnDebugSendPagesUpdate, Me.BtnDebugSendProjectUpdate, Me.BtnDebugCloseProject, Me.ToolStripSeparator2, Me.RunTestCodeToolStripMenuItem, Me.GoogleTestToolStripMenuItem})
        resources.ApplyResources(Me.MenuDebug, "MenuDebug")
        Me.MenuDebug.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.MenuDebug.Name = "MenuDebug"
        '
        'OpenSendToolStripMenuItem
        '
        Me.OpenSendToolStripMenuItem.Name = "OpenSendToolStripMenuItem"
        resources.ApplyResources(Me.OpenSendToolStripMenuItem, "OpenSendToolStripMenuItem")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'BtnDebugOpenProject
        '
        Me.BtnDebugOpenProject.Name = "BtnDebugOpenProject"
        resources.ApplyResources(Me.BtnDebugOpenProject, "BtnDebugOpenProject")
        '
        'BtnDebugSendPagesUpdate
        '
        Me.BtnDebugSendPagesUpdate.Name = "BtnDebugSendPagesUpdate"
        resources.ApplyResources(Me.BtnDebugSendPagesUpdate, "BtnDebugSendPagesUpdate")
        '
        'BtnDebugSendProjectUpdate
        '
        Me.BtnDebugSendProjectUpdate.Name = "BtnDebugSendProjectUpdate"
        resources.ApplyResources(Me.BtnDebugSendProjectUpdate, "BtnDebugSendProjectUpdate")
        '
        'BtnDebugCloseProject
        '
        Me.BtnDebugCloseProject.Name = "BtnDebugCloseProject"
        resources.ApplyResources(Me.BtnDebugCloseProject, "BtnDebugCloseProject")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'RunTestCodeToolStripMenuItem
        '
        Me.RunTestCodeToolStripMenuItem.Name = "RunTestCodeToolStripMenuItem"
        resources.ApplyResources(Me.RunTestCodeToolStripMenuItem, "RunTestCodeToolStripMenuItem")
        '
        'GoogleTestToolStripMenuItem
        '
        Me.GoogleTestToolStripMenuItem.Name = "GoogleTestToolStripMenuItem"
        resources.ApplyResources(Me.GoogleTestToolStripMenuItem, "GoogleTestToolStripMenuItem")
        '
        'TextBoxLog
        '
        Me.TextBoxLog.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TextBoxLog, "TextBoxLog")
        Me.TextBoxLog.Name = "TextBoxLog"
        Me.TextBoxLog.ReadOnly = True
        '
        'NotifyIcon
        '
        resources.ApplyResources(Me.NotifyIcon, "NotifyIcon")
        '
        'Console
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TextBoxLog)
        Me.Controls.Add(Me.ToolStrip)
        Me.Name = "Console"
        Me.ShowInTaskbar = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents TextBoxLog As System.Windows.Forms.TextBox
    Friend WithEvents NotifyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents MenuDebug As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnDebugOpenProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnDebugSendPagesUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnDebugCloseProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnDebugSendProjectUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RunTestCodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenSendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GoogleTestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSBClear As System.Windows.Forms.ToolStripButton
End Class
