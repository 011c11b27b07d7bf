<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPropertyType
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPropertyType))
        Me.ColorDialog = New System.Windows.Forms.ColorDialog()
        Me.ComboBoxType = New System.Windows.Forms.ComboBox()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabObject = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BtnSelectObject = New System.Windows.Forms.Button()
        Me.TextBoxObjectName = New System.Windows.Forms.TextBox()
        Me.TabEnum = New System.Windows.Forms.TabPage()
        Me.CtlEnumeration = New ElementGeneric.CtlEnumeration()
        Me.TabValue = New System.Windows.Forms.TabPage()
        Me.ComboBoxDefaultText = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabNumber = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NumericUpDefaultInteger = New System.Windows.Forms.NumericUpDown()
        Me.TabBool = New System.Windows.Forms.TabPage()
        Me.CheckBoxDefaultBool = New System.Windows.Forms.CheckBox()
        Me.TabColor = New System.Windows.Forms.TabPage()
        Me.TextBoxDefaultColor = New System.Windows.Forms.TextBox()
        Me.BtnColor = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabEmpty = New System.Windows.Forms.TabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnOk = New System.Windows.Forms.Button()
        Me.TabControl.SuspendLayout()
        Me.TabObject.SuspendLayout()
        Me.TabEnum.SuspendLayout()
        Me.TabValue.SuspendLayout()
        Me.TabNumber.SuspendLayout()
        CType(Me.NumericUpDefaultInteger, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabBool.SuspendLayout()
        Me.TabColor.SuspendLayout()
        Me.TabEmpty.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBoxType
        '
        Me.ComboBoxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxType.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxType, "ComboBoxType")
        Me.ComboBoxType.Name = "ComboBoxType"
        '
        'TabControl
        '
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.Controls.Add(Me.TabObject)
        Me.TabControl.Controls.Add(Me.TabEnum)
        Me.TabControl.Controls.Add(Me.TabValue)
        Me.TabControl.Controls.Add(Me.TabNumber)
        Me.TabControl.Controls.Add(Me.TabBool)
        Me.TabControl.Controls.Add(Me.TabColor)
        Me.TabControl.Controls.Add(Me.TabEmpty)
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.TabStop = False
        '
        'TabObject
        '
        Me.TabObject.Controls.Add(Me.Label2)
        Me.TabObject.Controls.Add(Me.BtnSelectObject)
        Me.TabObject.Controls.Add(Me.TextBoxObjectName)
        resources.ApplyResources(Me.TabObject, "TabObject")
        Me.TabObject.Name = "TabObject"
        Me.TabObject.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'BtnSelectObject
        '
        resources.ApplyResources(Me.BtnSelectObject, "BtnSelectObject")
        Me.BtnSelectObject.Name = "BtnSelectObject"
        Me.BtnSelectObject.UseVisualStyleBackColor = True
        '
        'TextBoxObjectName
        '
        resources.ApplyResources(Me.TextBoxObjectName, "TextBoxObjectName")
        Me.TextBoxObjectName.Name = "TextBoxObjectName"
        '
        'TabEnum
        '
        Me.TabEnum.Controls.Add(Me.CtlEnumeration)
        resources.ApplyResources(Me.TabEnum, "TabEnum")
        Me.TabEnum.Name = "TabEnum"
        Me.TabEnum.UseVisualStyleBackColor = True
        '
        'CtlEnumeration
        '
        resources.ApplyResources(Me.CtlEnumeration, "CtlEnumeration")
        Me.CtlEnumeration.Name = "CtlEnumeration"
        '
        'TabValue
        '
        Me.TabValue.Controls.Add(Me.ComboBoxDefaultText)
        Me.TabValue.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.TabValue, "TabValue")
        Me.TabValue.Name = "TabValue"
        Me.TabValue.UseVisualStyleBackColor = True
        '
        'ComboBoxDefaultText
        '
        Me.ComboBoxDefaultText.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxDefaultText, "ComboBoxDefaultText")
        Me.ComboBoxDefaultText.Name = "ComboBoxDefaultText"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'TabNumber
        '
        Me.TabNumber.Controls.Add(Me.Label5)
        Me.TabNumber.Controls.Add(Me.NumericUpDefaultInteger)
        resources.ApplyResources(Me.TabNumber, "TabNumber")
        Me.TabNumber.Name = "TabNumber"
        Me.TabNumber.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'NumericUpDefaultInteger
        '
        resources.ApplyResources(Me.NumericUpDefaultInteger, "NumericUpDefaultInteger")
        Me.NumericUpDefaultInteger.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.NumericUpDefaultInteger.Name = "NumericUpDefaultInteger"
        '
        'TabBool
        '
        Me.TabBool.Controls.Add(Me.CheckBoxDefaultBool)
        resources.ApplyResources(Me.TabBool, "TabBool")
        Me.TabBool.Name = "TabBool"
        Me.TabBool.UseVisualStyleBackColor = True
        '
        'CheckBoxDefaultBool
        '
        resources.ApplyResources(Me.CheckBoxDefaultBool, "CheckBoxDefaultBool")
        Me.CheckBoxDefaultBool.Name = "CheckBoxDefaultBool"
        Me.CheckBoxDefaultBool.UseVisualStyleBackColor = True
        '
        'TabColor
        '
        Me.TabColor.Controls.Add(Me.TextBoxDefaultColor)
        Me.TabColor.Controls.Add(Me.BtnColor)
        Me.TabColor.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.TabColor, "TabColor")
        Me.TabColor.Name = "TabColor"
        Me.TabColor.UseVisualStyleBackColor = True
        '
        'TextBoxDefaultColor
        '
        resources.ApplyResources(Me.TextBoxDefaultColor, "TextBoxDefaultColor")
        Me.TextBoxDefaultColor.Name = "TextBoxDefaultColor"
        '
        'BtnColor
        '
        resources.ApplyResources(Me.BtnColor, "BtnColor")
        Me.BtnColor.Name = "BtnColor"
        Me.BtnColor.UseVisualStyleBackColor = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'TabEmpty
        '
        Me.TabEmpty.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.TabEmpty, "TabEmpty")
        Me.TabEmpty.Name = "TabEmpty"
        Me.TabEmpty.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'BtnCancel
        '
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'BtnOk
        '
        resources.ApplyResources(Me.BtnOk, "BtnOk")
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.UseVisualStyleBackColor = True
        '
        'FrmPropertyType
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.ComboBoxType)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPropertyType"
        Me.ShowInTaskbar = False
        Me.TabControl.ResumeLayout(False)
        Me.TabObject.ResumeLayout(False)
        Me.TabObject.PerformLayout()
        Me.TabEnum.ResumeLayout(False)
        Me.TabValue.ResumeLayout(False)
        Me.TabValue.PerformLayout()
        Me.TabNumber.ResumeLayout(False)
        CType(Me.NumericUpDefaultInteger, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabBool.ResumeLayout(False)
        Me.TabBool.PerformLayout()
        Me.TabColor.ResumeLayout(False)
        Me.TabColor.PerformLayout()
        Me.TabEmpty.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ComboBoxType As ComboBox
    Friend WithEvents TabControl As TabControl
    Friend WithEvents TabObject As TabPage
    Friend WithEvents TabEnum As TabPage
    Friend WithEvents Label1 As Label
    Friend WithEvents BtnSelectObject As Button
    Friend WithEvents TextBoxObjectName As TextBox
    Friend WithEvents TabValue As TabPage
    Friend WithEvents BtnCancel As Button
    Friend WithEvents BtnOk As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TabEmpty As TabPage
    Friend WithEvents Label4 As Label
    Friend WithEvents CtlEnumeration As CtlEnumeration
    Friend WithEvents ComboBoxDefaultText As ComboBox
    Friend WithEvents TabNumber As TabPage
    Friend WithEvents Label5 As Label
    Friend WithEvents NumericUpDefaultInteger As NumericUpDown
    Friend WithEvents TabBool As TabPage
    Friend WithEvents CheckBoxDefaultBool As CheckBox
    Friend WithEvents TabColor As TabPage
    Friend WithEvents Label6 As Label
    Friend WithEvents BtnColor As Button
    Friend WithEvents ColorDialog As ColorDialog
    Friend WithEvents TextBoxDefaultColor As TextBox
End Class
