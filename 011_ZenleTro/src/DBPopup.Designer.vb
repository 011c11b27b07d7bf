<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DBPopup
    Inherits zenleTro.OEXtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.LBox1 = New DevExpress.XtraEditors.ListBoxControl
        Me.LBox2 = New DevExpress.XtraEditors.ListBoxControl
        Me.Memo1 = New DevExpress.XtraEditors.MemoEdit
        Me.Label1 = New DevExpress.XtraEditors.LabelControl
        Me.BOk = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton
        CType(Me.LBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Memo1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LBox1
        '
        Me.LBox1.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LBox1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBox1.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.LBox1.Appearance.Options.UseFont = True
        Me.LBox1.Appearance.Options.UseTextOptions = True
        Me.LBox1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LBox1.Items.AddRange(New Object() {"(0..N)<--------->(1)", "(1)<--------->(0..N)", "(0..N)<------>(0..N)", "(1)<------------>(1)"})
        Me.LBox1.Location = New System.Drawing.Point(163, 29)
        Me.LBox1.Name = "LBox1"
        Me.LBox1.Size = New System.Drawing.Size(137, 85)
        Me.LBox1.TabIndex = 0
        '
        'LBox2
        '
        Me.LBox2.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LBox2.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBox2.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.LBox2.Appearance.Options.UseFont = True
        Me.LBox2.Appearance.Options.UseTextOptions = True
        Me.LBox2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LBox2.Items.AddRange(New Object() {"Table", "Table"})
        Me.LBox2.Location = New System.Drawing.Point(320, 29)
        Me.LBox2.Name = "LBox2"
        Me.LBox2.Size = New System.Drawing.Size(137, 85)
        Me.LBox2.TabIndex = 0
        '
        'Memo1
        '
        Me.Memo1.EditValue = "Table"
        Me.Memo1.Location = New System.Drawing.Point(12, 29)
        Me.Memo1.Name = "Memo1"
        Me.Memo1.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.Memo1.Properties.Appearance.BackColor2 = System.Drawing.Color.Transparent
        Me.Memo1.Properties.Appearance.Options.UseBackColor = True
        Me.Memo1.Properties.Appearance.Options.UseTextOptions = True
        Me.Memo1.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.Memo1.Properties.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.Memo1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.Memo1.Properties.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.Memo1.Size = New System.Drawing.Size(134, 36)
        Me.Memo1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(13, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Result"
        '
        'BOk
        '
        Me.BOk.Location = New System.Drawing.Point(331, 129)
        Me.BOk.Name = "BOk"
        Me.BOk.Size = New System.Drawing.Size(75, 23)
        Me.BOk.TabIndex = 3
        Me.BOk.Text = "Ok"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(412, 129)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton1.TabIndex = 3
        Me.SimpleButton1.Text = "Cancel"
        '
        'DBPopup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(499, 164)
        Me.Controls.Add(Me.SimpleButton1)
        Me.Controls.Add(Me.BOk)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Memo1)
        Me.Controls.Add(Me.LBox2)
        Me.Controls.Add(Me.LBox1)
        Me.Name = "DBPopup"
        CType(Me.LBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Memo1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LBox1 As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents LBox2 As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents Memo1 As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents Label1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton

End Class
