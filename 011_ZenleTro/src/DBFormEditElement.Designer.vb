<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DBFormEditElement
    Inherits OEXtraForm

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
        Me.ListM = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListP = New System.Windows.Forms.ListBox()
        Me.TFormat = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TDefault = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ListC = New System.Windows.Forms.ListBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TBCondition = New System.Windows.Forms.TextBox()
        Me.BAddP = New DevExpress.XtraEditors.SimpleButton()
        Me.BRemoveP = New DevExpress.XtraEditors.SimpleButton()
        Me.BAddPToF = New DevExpress.XtraEditors.SimpleButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.BAddIF = New DevExpress.XtraEditors.SimpleButton()
        Me.ListDP = New System.Windows.Forms.ListBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.BAddDP = New DevExpress.XtraEditors.SimpleButton()
        Me.BRemoveDP = New DevExpress.XtraEditors.SimpleButton()
        Me.BLink = New DevExpress.XtraEditors.SimpleButton()
        Me.ListSrc = New System.Windows.Forms.ListBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ListA = New System.Windows.Forms.ListBox()
        Me.BWriteDBStructure = New DevExpress.XtraEditors.SimpleButton()
        Me.SuspendLayout()
        '
        'ListM
        '
        Me.ListM.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListM.FormattingEnabled = True
        Me.ListM.ItemHeight = 16
        Me.ListM.Location = New System.Drawing.Point(21, 25)
        Me.ListM.Name = "ListM"
        Me.ListM.Size = New System.Drawing.Size(186, 100)
        Me.ListM.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(21, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "HTML Modifiers:"
        '
        'ListP
        '
        Me.ListP.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListP.FormattingEnabled = True
        Me.ListP.ItemHeight = 16
        Me.ListP.Location = New System.Drawing.Point(213, 25)
        Me.ListP.Name = "ListP"
        Me.ListP.Size = New System.Drawing.Size(205, 100)
        Me.ListP.TabIndex = 4
        '
        'TFormat
        '
        Me.TFormat.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TFormat.Location = New System.Drawing.Point(21, 164)
        Me.TFormat.Name = "TFormat"
        Me.TFormat.Size = New System.Drawing.Size(664, 22)
        Me.TFormat.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(21, 148)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(187, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Format (if empty, {P0} is used):"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(18, 220)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Default value:"
        '
        'TDefault
        '
        Me.TDefault.Location = New System.Drawing.Point(21, 236)
        Me.TDefault.Name = "TDefault"
        Me.TDefault.Size = New System.Drawing.Size(664, 21)
        Me.TDefault.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label4.Location = New System.Drawing.Point(210, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(147, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Placeholders' properties:"
        '
        'ListC
        '
        Me.ListC.FormattingEnabled = True
        Me.ListC.Location = New System.Drawing.Point(21, 283)
        Me.ListC.Name = "ListC"
        Me.ListC.Size = New System.Drawing.Size(100, 95)
        Me.ListC.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label5.Location = New System.Drawing.Point(18, 267)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(313, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "All page CONDITIONS (boolean expressions used in IF):"
        '
        'TBCondition
        '
        Me.TBCondition.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.TBCondition.Location = New System.Drawing.Point(127, 283)
        Me.TBCondition.Multiline = True
        Me.TBCondition.Name = "TBCondition"
        Me.TBCondition.Size = New System.Drawing.Size(558, 95)
        Me.TBCondition.TabIndex = 10
        '
        'BAddP
        '
        Me.BAddP.Location = New System.Drawing.Point(213, 125)
        Me.BAddP.Name = "BAddP"
        Me.BAddP.Size = New System.Drawing.Size(50, 23)
        Me.BAddP.TabIndex = 12
        Me.BAddP.Text = "Add"
        '
        'BRemoveP
        '
        Me.BRemoveP.Location = New System.Drawing.Point(368, 125)
        Me.BRemoveP.Name = "BRemoveP"
        Me.BRemoveP.Size = New System.Drawing.Size(50, 23)
        Me.BRemoveP.TabIndex = 13
        Me.BRemoveP.Text = "Delete"
        '
        'BAddPToF
        '
        Me.BAddPToF.Location = New System.Drawing.Point(65, 187)
        Me.BAddPToF.Name = "BAddPToF"
        Me.BAddPToF.Size = New System.Drawing.Size(122, 22)
        Me.BAddPToF.TabIndex = 14
        Me.BAddPToF.Text = "[+] Value (placeholder)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(21, 192)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Insert:"
        '
        'BAddIF
        '
        Me.BAddIF.Location = New System.Drawing.Point(193, 187)
        Me.BAddIF.Name = "BAddIF"
        Me.BAddIF.Size = New System.Drawing.Size(122, 22)
        Me.BAddIF.TabIndex = 14
        Me.BAddIF.Text = "[+] IF block (condition)"
        '
        'ListDP
        '
        Me.ListDP.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListDP.FormattingEnabled = True
        Me.ListDP.ItemHeight = 11
        Me.ListDP.Location = New System.Drawing.Point(442, 25)
        Me.ListDP.Name = "ListDP"
        Me.ListDP.Size = New System.Drawing.Size(243, 92)
        Me.ListDP.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DimGray
        Me.Label7.Location = New System.Drawing.Point(442, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(178, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Element's dynamic properties:"
        '
        'BAddDP
        '
        Me.BAddDP.Location = New System.Drawing.Point(442, 125)
        Me.BAddDP.Name = "BAddDP"
        Me.BAddDP.Size = New System.Drawing.Size(47, 23)
        Me.BAddDP.TabIndex = 12
        Me.BAddDP.Text = "Add"
        '
        'BRemoveDP
        '
        Me.BRemoveDP.Location = New System.Drawing.Point(639, 125)
        Me.BRemoveDP.Name = "BRemoveDP"
        Me.BRemoveDP.Size = New System.Drawing.Size(47, 23)
        Me.BRemoveDP.TabIndex = 13
        Me.BRemoveDP.Text = "Delete"
        '
        'BLink
        '
        Me.BLink.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BLink.Appearance.ForeColor = System.Drawing.Color.Green
        Me.BLink.Appearance.Options.UseFont = True
        Me.BLink.Appearance.Options.UseForeColor = True
        Me.BLink.Location = New System.Drawing.Point(543, 125)
        Me.BLink.Name = "BLink"
        Me.BLink.Size = New System.Drawing.Size(47, 23)
        Me.BLink.TabIndex = 15
        Me.BLink.Text = "Link"
        '
        'ListSrc
        '
        Me.ListSrc.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListSrc.FormattingEnabled = True
        Me.ListSrc.ItemHeight = 16
        Me.ListSrc.Location = New System.Drawing.Point(21, 400)
        Me.ListSrc.Name = "ListSrc"
        Me.ListSrc.Size = New System.Drawing.Size(360, 212)
        Me.ListSrc.TabIndex = 17
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Green
        Me.Label8.Location = New System.Drawing.Point(18, 384)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(160, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "All page SOURCES OF DATA:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(418, 69)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(23, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "<="
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(303, 135)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(15, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "^"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(305, 143)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(11, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "|"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Green
        Me.Label12.Location = New System.Drawing.Point(402, 384)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(118, 13)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "All startup ACTIONS"
        '
        'ListA
        '
        Me.ListA.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListA.FormattingEnabled = True
        Me.ListA.ItemHeight = 14
        Me.ListA.Location = New System.Drawing.Point(396, 400)
        Me.ListA.Name = "ListA"
        Me.ListA.Size = New System.Drawing.Size(289, 214)
        Me.ListA.TabIndex = 17
        '
        'BWriteDBStructure
        '
        Me.BWriteDBStructure.Location = New System.Drawing.Point(21, 659)
        Me.BWriteDBStructure.Name = "BWriteDBStructure"
        Me.BWriteDBStructure.Size = New System.Drawing.Size(107, 23)
        Me.BWriteDBStructure.TabIndex = 18
        Me.BWriteDBStructure.Text = "Write DB structure"
        '
        'DBFormEditElement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(707, 714)
        Me.Controls.Add(Me.BWriteDBStructure)
        Me.Controls.Add(Me.ListA)
        Me.Controls.Add(Me.ListSrc)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.BLink)
        Me.Controls.Add(Me.BAddIF)
        Me.Controls.Add(Me.BAddPToF)
        Me.Controls.Add(Me.BRemoveDP)
        Me.Controls.Add(Me.BRemoveP)
        Me.Controls.Add(Me.BAddDP)
        Me.Controls.Add(Me.BAddP)
        Me.Controls.Add(Me.TBCondition)
        Me.Controls.Add(Me.ListDP)
        Me.Controls.Add(Me.ListC)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TDefault)
        Me.Controls.Add(Me.TFormat)
        Me.Controls.Add(Me.ListP)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListM)
        Me.HelpButton = True
        Me.LookAndFeel.SkinName = "Black"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.Name = "DBFormEditElement"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dynamic content:"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListM As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListP As System.Windows.Forms.ListBox
    Friend WithEvents TFormat As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TDefault As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ListC As System.Windows.Forms.ListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TBCondition As System.Windows.Forms.TextBox
    Friend WithEvents BAddP As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BRemoveP As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BAddPToF As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents BAddIF As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ListDP As System.Windows.Forms.ListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents BAddDP As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BRemoveDP As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BLink As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ListSrc As System.Windows.Forms.ListBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ListA As System.Windows.Forms.ListBox
    Friend WithEvents BWriteDBStructure As DevExpress.XtraEditors.SimpleButton
End Class
