Namespace AppConfig.Editor.form
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfigSendMail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConfigSendMail))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.TxtSMTPPassWrd = New DevExpress.XtraEditors.TextEdit()
        Me.TxtSMTPUser = New DevExpress.XtraEditors.TextEdit()
        Me.SpinSMTPPort = New DevExpress.XtraEditors.SpinEdit()
        Me.TxtSMTPHost = New DevExpress.XtraEditors.TextEdit()
        Me.RadioTypeSendMail = New DevExpress.XtraEditors.RadioGroup()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupSMTP = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.TxtSMTPPassWrd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtSMTPUser.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinSMTPPort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtSMTPHost.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioTypeSendMail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupSMTP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.TxtSMTPPassWrd)
        Me.LayoutControl1.Controls.Add(Me.TxtSMTPUser)
        Me.LayoutControl1.Controls.Add(Me.SpinSMTPPort)
        Me.LayoutControl1.Controls.Add(Me.TxtSMTPHost)
        Me.LayoutControl1.Controls.Add(Me.RadioTypeSendMail)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(454, 238)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'TxtSMTPPassWrd
        '
        Me.TxtSMTPPassWrd.Location = New System.Drawing.Point(130, 194)
        Me.TxtSMTPPassWrd.Name = "TxtSMTPPassWrd"
        Me.TxtSMTPPassWrd.Size = New System.Drawing.Size(300, 20)
        Me.TxtSMTPPassWrd.StyleController = Me.LayoutControl1
        Me.TxtSMTPPassWrd.TabIndex = 8
        '
        'TxtSMTPUser
        '
        Me.TxtSMTPUser.Location = New System.Drawing.Point(130, 170)
        Me.TxtSMTPUser.Name = "TxtSMTPUser"
        Me.TxtSMTPUser.Size = New System.Drawing.Size(300, 20)
        Me.TxtSMTPUser.StyleController = Me.LayoutControl1
        Me.TxtSMTPUser.TabIndex = 7
        '
        'SpinSMTPPort
        '
        Me.SpinSMTPPort.EditValue = New Decimal(New Integer() {25, 0, 0, 0})
        Me.SpinSMTPPort.Location = New System.Drawing.Point(380, 146)
        Me.SpinSMTPPort.Name = "SpinSMTPPort"
        Me.SpinSMTPPort.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinSMTPPort.Properties.Mask.EditMask = "d"
        Me.SpinSMTPPort.Size = New System.Drawing.Size(50, 20)
        Me.SpinSMTPPort.StyleController = Me.LayoutControl1
        Me.SpinSMTPPort.TabIndex = 6
        '
        'TxtSMTPHost
        '
        Me.TxtSMTPHost.Location = New System.Drawing.Point(130, 146)
        Me.TxtSMTPHost.Name = "TxtSMTPHost"
        Me.TxtSMTPHost.Size = New System.Drawing.Size(214, 20)
        Me.TxtSMTPHost.StyleController = Me.LayoutControl1
        Me.TxtSMTPHost.TabIndex = 5
        '
        'RadioTypeSendMail
        '
        Me.RadioTypeSendMail.Location = New System.Drawing.Point(12, 28)
        Me.RadioTypeSendMail.Name = "RadioTypeSendMail"
        Me.RadioTypeSendMail.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(0, Short), "Fonction PHP ""mail"" (défaut)"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(1, Short), "Fonction PHP ""sendmail"""), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(2, Short), "Fonction PHP ""Qmail"""), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(3, Short), "SMTP")})
        Me.RadioTypeSendMail.Size = New System.Drawing.Size(430, 82)
        Me.RadioTypeSendMail.StyleController = Me.LayoutControl1
        Me.RadioTypeSendMail.TabIndex = 4
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlGroupSMTP})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(454, 238)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Text = "Root"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.RadioTypeSendMail
        Me.LayoutControlItem1.CustomizationFormText = "Méthode d'envoi des e-mails du site :"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(434, 102)
        Me.LayoutControlItem1.Text = "Méthode d'envoi des e-mails du site :"
        Me.LayoutControlItem1.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(177, 13)
        '
        'LayoutControlGroupSMTP
        '
        Me.LayoutControlGroupSMTP.CustomizationFormText = "Configuration du SMTP"
        Me.LayoutControlGroupSMTP.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem5})
        Me.LayoutControlGroupSMTP.Location = New System.Drawing.Point(0, 102)
        Me.LayoutControlGroupSMTP.Name = "LayoutControlGroupSMTP"
        Me.LayoutControlGroupSMTP.Size = New System.Drawing.Size(434, 116)
        Me.LayoutControlGroupSMTP.Text = "Configuration du SMTP"
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.TxtSMTPHost
        Me.LayoutControlItem2.CustomizationFormText = "Adresse du serveur :"
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(324, 24)
        Me.LayoutControlItem2.Text = "Adresse du serveur :"
        Me.LayoutControlItem2.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(101, 13)
        Me.LayoutControlItem2.TextToControlDistance = 5
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.SpinSMTPPort
        Me.LayoutControlItem3.CustomizationFormText = "Port :"
        Me.LayoutControlItem3.Location = New System.Drawing.Point(324, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(86, 24)
        Me.LayoutControlItem3.Text = "Port :"
        Me.LayoutControlItem3.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(27, 13)
        Me.LayoutControlItem3.TextToControlDistance = 5
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.TxtSMTPUser
        Me.LayoutControlItem4.CustomizationFormText = "Utilisateur :"
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(410, 24)
        Me.LayoutControlItem4.Text = "Utilisateur :"
        Me.LayoutControlItem4.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(101, 20)
        Me.LayoutControlItem4.TextToControlDistance = 5
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.TxtSMTPPassWrd
        Me.LayoutControlItem5.CustomizationFormText = "Mot de passe :"
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(410, 24)
        Me.LayoutControlItem5.Text = "Mot de passe :"
        Me.LayoutControlItem5.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(101, 13)
        Me.LayoutControlItem5.TextToControlDistance = 5
        '
        'FrmConfigSendMail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(454, 238)
        Me.Controls.Add(Me.LayoutControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmConfigSendMail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuration des envois d'e-mail"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.TxtSMTPPassWrd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtSMTPUser.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinSMTPPort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtSMTPHost.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioTypeSendMail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupSMTP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents RadioTypeSendMail As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TxtSMTPPassWrd As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TxtSMTPUser As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SpinSMTPPort As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents TxtSMTPHost As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroupSMTP As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
