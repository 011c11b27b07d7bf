<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlResXText
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlResXText))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridResXListText = New System.Windows.Forms.DataGridView()
        Me.ColName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OldName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Updated = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DataGridResXListText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridResXListText
        '
        Me.DataGridResXListText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridResXListText.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridResXListText.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColName, Me.ColValue, Me.OldName, Me.Updated})
        resources.ApplyResources(Me.DataGridResXListText, "DataGridResXListText")
        Me.DataGridResXListText.Name = "DataGridResXListText"
        '
        'ColName
        '
        Me.ColName.DataPropertyName = "Name"
        resources.ApplyResources(Me.ColName, "ColName")
        Me.ColName.Name = "ColName"
        '
        'ColValue
        '
        Me.ColValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ColValue.DataPropertyName = "Value"
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColValue.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.ColValue, "ColValue")
        Me.ColValue.Name = "ColValue"
        '
        'OldName
        '
        Me.OldName.DataPropertyName = "OldName"
        resources.ApplyResources(Me.OldName, "OldName")
        Me.OldName.Name = "OldName"
        '
        'Updated
        '
        Me.Updated.DataPropertyName = "Updated"
        resources.ApplyResources(Me.Updated, "Updated")
        Me.Updated.Name = "Updated"
        '
        'CtlResXText
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DataGridResXListText)
        Me.Name = "CtlResXText"
        CType(Me.DataGridResXListText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataGridResXListText As Windows.Forms.DataGridView
    Friend WithEvents ColName As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColValue As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OldName As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Updated As Windows.Forms.DataGridViewTextBoxColumn
End Class
