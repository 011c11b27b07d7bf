Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlStyleSpacing
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer


    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlStyleSpacing))
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.SpinTop = New DevExpress.XtraEditors.SpinEdit()
        Me.SpinBottom = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.SpinLeft = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.SpinRight = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.SpinAll = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.SpinTopAuto = New DevExpress.XtraEditors.CheckEdit()
        Me.SpinBottomAuto = New DevExpress.XtraEditors.CheckEdit()
        Me.SpinLeftAuto = New DevExpress.XtraEditors.CheckEdit()
        Me.SpinRightAuto = New DevExpress.XtraEditors.CheckEdit()
        Me.SpinAllAuto = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.SpinTop.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinBottom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinLeft.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinRight.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinAll.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinTopAuto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinBottomAuto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinLeftAuto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinRightAuto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinAllAuto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Options.UseTextOptions = True
        Me.LabelControl1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        '
        'SpinTop
        '
        resources.ApplyResources(Me.SpinTop, "SpinTop")
        Me.SpinTop.Name = "SpinTop"
        Me.SpinTop.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.SpinTop.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpinTop.Properties.Appearance.Options.UseFont = True
        Me.SpinTop.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinTop.Properties.IsFloatValue = False
        Me.SpinTop.Properties.Mask.EditMask = resources.GetString("SpinTop.Properties.Mask.EditMask")
        Me.SpinTop.Properties.NullText = resources.GetString("SpinTop.Properties.NullText")
        Me.SpinTop.Properties.NullValuePrompt = resources.GetString("SpinTop.Properties.NullValuePrompt")
        Me.SpinTop.Properties.NullValuePromptShowForEmptyValue = CType(resources.GetObject("SpinTop.Properties.NullValuePromptShowForEmptyValue"), Boolean)
        '
        'SpinBottom
        '
        resources.ApplyResources(Me.SpinBottom, "SpinBottom")
        Me.SpinBottom.Name = "SpinBottom"
        Me.SpinBottom.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.SpinBottom.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpinBottom.Properties.Appearance.Options.UseFont = True
        Me.SpinBottom.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinBottom.Properties.IsFloatValue = False
        Me.SpinBottom.Properties.Mask.EditMask = resources.GetString("SpinBottom.Properties.Mask.EditMask")
        Me.SpinBottom.Properties.NullText = resources.GetString("SpinBottom.Properties.NullText")
        Me.SpinBottom.Properties.NullValuePrompt = resources.GetString("SpinBottom.Properties.NullValuePrompt")
        Me.SpinBottom.Properties.NullValuePromptShowForEmptyValue = CType(resources.GetObject("SpinBottom.Properties.NullValuePromptShowForEmptyValue"), Boolean)
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Options.UseTextOptions = True
        Me.LabelControl2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
        '
        'SpinLeft
        '
        resources.ApplyResources(Me.SpinLeft, "SpinLeft")
        Me.SpinLeft.Name = "SpinLeft"
        Me.SpinLeft.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.SpinLeft.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpinLeft.Properties.Appearance.Options.UseFont = True
        Me.SpinLeft.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinLeft.Properties.IsFloatValue = False
        Me.SpinLeft.Properties.Mask.EditMask = resources.GetString("SpinLeft.Properties.Mask.EditMask")
        Me.SpinLeft.Properties.NullText = resources.GetString("SpinLeft.Properties.NullText")
        Me.SpinLeft.Properties.NullValuePrompt = resources.GetString("SpinLeft.Properties.NullValuePrompt")
        Me.SpinLeft.Properties.NullValuePromptShowForEmptyValue = CType(resources.GetObject("SpinLeft.Properties.NullValuePromptShowForEmptyValue"), Boolean)
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Options.UseTextOptions = True
        Me.LabelControl3.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.LabelControl3, "LabelControl3")
        Me.LabelControl3.Name = "LabelControl3"
        '
        'SpinRight
        '
        resources.ApplyResources(Me.SpinRight, "SpinRight")
        Me.SpinRight.Name = "SpinRight"
        Me.SpinRight.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.SpinRight.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpinRight.Properties.Appearance.Options.UseFont = True
        Me.SpinRight.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinRight.Properties.IsFloatValue = False
        Me.SpinRight.Properties.Mask.EditMask = resources.GetString("SpinRight.Properties.Mask.EditMask")
        Me.SpinRight.Properties.NullText = resources.GetString("SpinRight.Properties.NullText")
        Me.SpinRight.Properties.NullValuePrompt = resources.GetString("SpinRight.Properties.NullValuePrompt")
        Me.SpinRight.Properties.NullValuePromptShowForEmptyValue = CType(resources.GetObject("SpinRight.Properties.NullValuePromptShowForEmptyValue"), Boolean)
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Options.UseTextOptions = True
        Me.LabelControl4.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.LabelControl4, "LabelControl4")
        Me.LabelControl4.Name = "LabelControl4"
        '
        'SpinAll
        '
        resources.ApplyResources(Me.SpinAll, "SpinAll")
        Me.SpinAll.Name = "SpinAll"
        Me.SpinAll.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.SpinAll.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpinAll.Properties.Appearance.Options.UseFont = True
        Me.SpinAll.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinAll.Properties.IsFloatValue = False
        Me.SpinAll.Properties.Mask.EditMask = resources.GetString("SpinAll.Properties.Mask.EditMask")
        Me.SpinAll.Properties.NullText = resources.GetString("SpinAll.Properties.NullText")
        Me.SpinAll.Properties.NullValuePrompt = resources.GetString("SpinAll.Properties.NullValuePrompt")
        Me.SpinAll.Properties.NullValuePromptShowForEmptyValue = CType(resources.GetObject("SpinAll.Properties.NullValuePromptShowForEmptyValue"), Boolean)
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Options.UseTextOptions = True
        Me.LabelControl5.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.LabelControl5, "LabelControl5")
        Me.LabelControl5.Name = "LabelControl5"
        '
        'SpinTopAuto
        '
        resources.ApplyResources(Me.SpinTopAuto, "SpinTopAuto")
        Me.SpinTopAuto.Name = "SpinTopAuto"
        Me.SpinTopAuto.Properties.Caption = resources.GetString("SpinTopAuto.Properties.Caption")
        '
        'SpinBottomAuto
        '
        resources.ApplyResources(Me.SpinBottomAuto, "SpinBottomAuto")
        Me.SpinBottomAuto.Name = "SpinBottomAuto"
        Me.SpinBottomAuto.Properties.Caption = resources.GetString("SpinBottomAuto.Properties.Caption")
        '
        'SpinLeftAuto
        '
        resources.ApplyResources(Me.SpinLeftAuto, "SpinLeftAuto")
        Me.SpinLeftAuto.Name = "SpinLeftAuto"
        Me.SpinLeftAuto.Properties.Caption = resources.GetString("SpinLeftAuto.Properties.Caption")
        '
        'SpinRightAuto
        '
        resources.ApplyResources(Me.SpinRightAuto, "SpinRightAuto")
        Me.SpinRightAuto.Name = "SpinRightAuto"
        Me.SpinRightAuto.Properties.Caption = resources.GetString("SpinRightAuto.Properties.Caption")
        '
        'SpinAllAuto
        '
        resources.ApplyResources(Me.SpinAllAuto, "SpinAllAuto")
        Me.SpinAllAuto.Name = "SpinAllAuto"
        Me.SpinAllAuto.Properties.Caption = resources.GetString("SpinAllAuto.Properties.Caption")
        '
        'CtlStyleSpacing
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SpinAllAuto)
        Me.Controls.Add(Me.SpinRightAuto)
        Me.Controls.Add(Me.SpinLeftAuto)
        Me.Controls.Add(Me.SpinBottomAuto)
        Me.Controls.Add(Me.SpinTopAuto)
        Me.Controls.Add(Me.SpinAll)
        Me.Controls.Add(Me.LabelControl5)
        Me.Controls.Add(Me.SpinRight)
        Me.Controls.Add(Me.LabelControl4)
        Me.Controls.Add(Me.SpinLeft)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.SpinBottom)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.SpinTop)
        Me.Controls.Add(Me.LabelControl1)
        Me.Name = "CtlStyleSpacing"
        CType(Me.SpinTop.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinBottom.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinLeft.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinRight.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinAll.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinTopAuto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinBottomAuto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinLeftAuto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinRightAuto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinAllAuto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SpinTop As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents SpinBottom As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SpinLeft As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SpinRight As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SpinAll As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SpinTopAuto As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SpinBottomAuto As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SpinLeftAuto As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SpinRightAuto As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SpinAllAuto As DevExpress.XtraEditors.CheckEdit

End Class
End Namespace
