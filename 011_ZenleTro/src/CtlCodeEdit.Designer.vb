<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlCodeEdit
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlCodeEdit))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BBICopy = New DevExpress.XtraBars.BarButtonItem()
        Me.BBICut = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIPaste = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIUndo = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIRedo = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIUncomment = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIComment = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIIndent = New DevExpress.XtraBars.BarButtonItem()
        Me.BSIMode = New DevExpress.XtraBars.BarSubItem()
        Me.BSIModeHTML = New DevExpress.XtraBars.BarCheckItem()
        Me.BSIModeJavascript = New DevExpress.XtraBars.BarCheckItem()
        Me.BSIModePHP = New DevExpress.XtraBars.BarCheckItem()
        Me.BSIModeCSS = New DevExpress.XtraBars.BarCheckItem()
        Me.BSIStyles = New DevExpress.XtraBars.BarSubItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.CtlBrowser = New ZenleTro.CtlBrowser()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBIUncomment, Me.BBIComment, Me.BBICopy, Me.BBICut, Me.BBIPaste, Me.BBIUndo, Me.BBIRedo, Me.BBIIndent, Me.BSIMode, Me.BSIModeHTML, Me.BSIModeJavascript, Me.BSIModePHP, Me.BSIModeCSS, Me.BSIStyles})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 30
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBICopy), New DevExpress.XtraBars.LinkPersistInfo(Me.BBICut), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPaste), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIUndo, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIRedo), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIUncomment, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIComment), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIIndent, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIMode, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIStyles)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Main menu"
        '
        'BBICopy
        '
        Me.BBICopy.Glyph = CType(resources.GetObject("BBICopy.Glyph"), System.Drawing.Image)
        Me.BBICopy.Hint = "Copier"
        Me.BBICopy.Id = 2
        Me.BBICopy.Name = "BBICopy"
        '
        'BBICut
        '
        Me.BBICut.Glyph = CType(resources.GetObject("BBICut.Glyph"), System.Drawing.Image)
        Me.BBICut.Hint = "Couper"
        Me.BBICut.Id = 3
        Me.BBICut.Name = "BBICut"
        '
        'BBIPaste
        '
        Me.BBIPaste.Caption = "BBIPaste"
        Me.BBIPaste.Glyph = CType(resources.GetObject("BBIPaste.Glyph"), System.Drawing.Image)
        Me.BBIPaste.Hint = "Coller"
        Me.BBIPaste.Id = 4
        Me.BBIPaste.Name = "BBIPaste"
        '
        'BBIUndo
        '
        Me.BBIUndo.Glyph = CType(resources.GetObject("BBIUndo.Glyph"), System.Drawing.Image)
        Me.BBIUndo.Hint = "Annuler"
        Me.BBIUndo.Id = 5
        Me.BBIUndo.Name = "BBIUndo"
        '
        'BBIRedo
        '
        Me.BBIRedo.Glyph = CType(resources.GetObject("BBIRedo.Glyph"), System.Drawing.Image)
        Me.BBIRedo.Hint = "Rétablir"
        Me.BBIRedo.Id = 6
        Me.BBIRedo.Name = "BBIRedo"
        '
        'BBIUncomment
        '
        Me.BBIUncomment.Glyph = CType(resources.GetObject("BBIUncomment.Glyph"), System.Drawing.Image)
        Me.BBIUncomment.Hint = "Commenter"
        Me.BBIUncomment.Id = 0
        Me.BBIUncomment.Name = "BBIUncomment"
        '
        'BBIComment
        '
        Me.BBIComment.Glyph = CType(resources.GetObject("BBIComment.Glyph"), System.Drawing.Image)
        Me.BBIComment.Hint = "Décommenter"
        Me.BBIComment.Id = 1
        Me.BBIComment.Name = "BBIComment"
        '
        'BBIIndent
        '
        Me.BBIIndent.Glyph = CType(resources.GetObject("BBIIndent.Glyph"), System.Drawing.Image)
        Me.BBIIndent.Hint = "Formater"
        Me.BBIIndent.Id = 7
        Me.BBIIndent.Name = "BBIIndent"
        '
        'BSIMode
        '
        Me.BSIMode.Caption = "Mode"
        Me.BSIMode.Hint = "Mode d'affichage"
        Me.BSIMode.Id = 8
        Me.BSIMode.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BSIModeHTML), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIModeJavascript), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIModePHP), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIModeCSS)})
        Me.BSIMode.Name = "BSIMode"
        '
        'BSIModeHTML
        '
        Me.BSIModeHTML.Caption = "HTML"
        Me.BSIModeHTML.GroupIndex = 8795
        Me.BSIModeHTML.Id = 14
        Me.BSIModeHTML.Name = "BSIModeHTML"
        '
        'BSIModeJavascript
        '
        Me.BSIModeJavascript.Caption = "Javascript"
        Me.BSIModeJavascript.GroupIndex = 8795
        Me.BSIModeJavascript.Id = 15
        Me.BSIModeJavascript.Name = "BSIModeJavascript"
        '
        'BSIModePHP
        '
        Me.BSIModePHP.Caption = "PHP"
        Me.BSIModePHP.GroupIndex = 8795
        Me.BSIModePHP.Id = 16
        Me.BSIModePHP.Name = "BSIModePHP"
        '
        'BSIModeCSS
        '
        Me.BSIModeCSS.Caption = "CSS"
        Me.BSIModeCSS.GroupIndex = 8795
        Me.BSIModeCSS.Id = 17
        Me.BSIModeCSS.Name = "BSIModeCSS"
        '
        'BSIStyles
        '
        Me.BSIStyles.Caption = "Styles"
        Me.BSIStyles.Glyph = CType(resources.GetObject("BSIStyles.Glyph"), System.Drawing.Image)
        Me.BSIStyles.Hint = "Style de l'affichage"
        Me.BSIStyles.Id = 19
        Me.BSIStyles.Name = "BSIStyles"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(446, 26)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 308)
        Me.barDockControlBottom.Size = New System.Drawing.Size(446, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 26)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 282)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(446, 26)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 282)
        '
        'CtlBrowser
        '
        Me.CtlBrowser.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.CtlBrowser.Appearance.Options.UseBackColor = True
        Me.CtlBrowser.BoundObject = Nothing
        Me.CtlBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlBrowser.IsWebBrowserContextMenuEnabled = True
        Me.CtlBrowser.Location = New System.Drawing.Point(0, 26)
        Me.CtlBrowser.Name = "CtlBrowser"
        Me.CtlBrowser.PageCacheDisabled = False
        Me.CtlBrowser.ShortcutsEnabled = True
        Me.CtlBrowser.Size = New System.Drawing.Size(446, 282)
        Me.CtlBrowser.StartupUrl = "about:blank"
        Me.CtlBrowser.TabIndex = 4
        '
        'CtlCodeEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CtlBrowser)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlCodeEdit"
        Me.Size = New System.Drawing.Size(446, 308)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BBIUncomment As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents CtlBrowser As ZenleTro.CtlBrowser
    Friend WithEvents BBIComment As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBICopy As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBICut As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPaste As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIUndo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIRedo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIIndent As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSIMode As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BSIModeHTML As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BSIModeJavascript As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BSIModePHP As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BSIModeCSS As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BSIStyles As DevExpress.XtraBars.BarSubItem

End Class
