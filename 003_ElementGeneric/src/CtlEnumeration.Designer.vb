<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlEnumeration
    Inherits System.Windows.Forms.UserControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlEnumeration))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.TextBoxNewName = New System.Windows.Forms.ToolStripTextBox()
        Me.BtnAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnUp = New System.Windows.Forms.ToolStripButton()
        Me.BtnDown = New System.Windows.Forms.ToolStripButton()
        Me.BtnEdit = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnEditName = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnEditNum = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListBox = New System.Windows.Forms.ListBox()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TextBoxNewName, Me.BtnAdd, Me.ToolStripSeparator1, Me.BtnDelete, Me.ToolStripSeparator2, Me.BtnUp, Me.BtnDown, Me.BtnEdit})
        resources.ApplyResources(Me.ToolStrip, "ToolStrip")
        Me.ToolStrip.Name = "ToolStrip"
        '
        'TextBoxNewName
        '
        Me.TextBoxNewName.Name = "TextBoxNewName"
        resources.ApplyResources(Me.TextBoxNewName, "TextBoxNewName")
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
        'BtnDelete
        '
        Me.BtnDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BtnDelete, "BtnDelete")
        Me.BtnDelete.Name = "BtnDelete"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'BtnUp
        '
        Me.BtnUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BtnUp, "BtnUp")
        Me.BtnUp.Name = "BtnUp"
        '
        'BtnDown
        '
        Me.BtnDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BtnDown, "BtnDown")
        Me.BtnDown.Name = "BtnDown"
        '
        'BtnEdit
        '
        Me.BtnEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnEditName, Me.BtnEditNum})
        resources.ApplyResources(Me.BtnEdit, "BtnEdit")
        Me.BtnEdit.Name = "BtnEdit"
        '
        'BtnEditName
        '
        Me.BtnEditName.Name = "BtnEditName"
        resources.ApplyResources(Me.BtnEditName, "BtnEditName")
        '
        'BtnEditNum
        '
        Me.BtnEditNum.Name = "BtnEditNum"
        resources.ApplyResources(Me.BtnEditNum, "BtnEditNum")
        '
        'ListBox
        '
        resources.ApplyResources(Me.ListBox, "ListBox")
        Me.ListBox.FormattingEnabled = True
        Me.ListBox.Name = "ListBox"
        '
        'CtlEnumeration
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ListBox)
        Me.Controls.Add(Me.ToolStrip)
        Me.Name = "CtlEnumeration"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents TextBoxNewName As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ListBox As System.Windows.Forms.ListBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnEdit As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnEditName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnEditNum As System.Windows.Forms.ToolStripMenuItem

End Class
