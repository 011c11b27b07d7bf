Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CtlListOf
    Inherits System.Windows.Forms.UserControl

    'UserControl1 remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlListOf))
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.BtnAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnUp = New System.Windows.Forms.ToolStripButton()
        Me.BtnDown = New System.Windows.Forms.ToolStripButton()
        Me.BtnDelete = New System.Windows.Forms.ToolStripButton()
        Me.PropertyGrid = New System.Windows.Forms.PropertyGrid()
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.ListName = New System.Windows.Forms.ListBox()
        Me.ToolStrip2.SuspendLayout()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip2
        '
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnAdd, Me.ToolStripSeparator1, Me.BtnUp, Me.BtnDown, Me.BtnDelete})
        resources.ApplyResources(Me.ToolStrip2, "ToolStrip2")
        Me.ToolStrip2.Name = "ToolStrip2"
        '
        'BtnAdd
        '
        resources.ApplyResources(Me.BtnAdd, "BtnAdd")
        Me.BtnAdd.Name = "BtnAdd"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'BtnUp
        '
        resources.ApplyResources(Me.BtnUp, "BtnUp")
        Me.BtnUp.Name = "BtnUp"
        '
        'BtnDown
        '
        resources.ApplyResources(Me.BtnDown, "BtnDown")
        Me.BtnDown.Name = "BtnDown"
        '
        'BtnDelete
        '
        resources.ApplyResources(Me.BtnDelete, "BtnDelete")
        Me.BtnDelete.Name = "BtnDelete"
        '
        'PropertyGrid
        '
        resources.ApplyResources(Me.PropertyGrid, "PropertyGrid")
        Me.PropertyGrid.Name = "PropertyGrid"
        '
        'SplitContainer
        '
        resources.ApplyResources(Me.SplitContainer, "SplitContainer")
        Me.SplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.Controls.Add(Me.ListName)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.PropertyGrid)
        '
        'ListName
        '
        resources.ApplyResources(Me.ListName, "ListName")
        Me.ListName.FormattingEnabled = True
        Me.ListName.Name = "ListName"
        '
        'CtlListOf
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Name = "CtlListOf"
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        Me.SplitContainer.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip2 As ToolStrip
    Friend WithEvents BtnAdd As ToolStripButton
    Friend WithEvents BtnDelete As ToolStripButton
    Friend WithEvents PropertyGrid As PropertyGrid
    Friend WithEvents SplitContainer As SplitContainer
    Friend WithEvents ListName As ListBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents BtnUp As ToolStripButton
    Friend WithEvents BtnDown As ToolStripButton
End Class
End Namespace
