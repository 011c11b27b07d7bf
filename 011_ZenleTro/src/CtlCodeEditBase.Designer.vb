<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlCodeEditBase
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlCodeEditBase))
        Me.PMFind = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BBIFind = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIFindNext = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIFindPrev = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIFindReplace = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIFindReplaceAll = New DevExpress.XtraBars.BarButtonItem()
        Me.BMPopup = New DevExpress.XtraBars.BarManager(Me.components)
        Me.SkinsImages16 = New zenleTro.SkinsImages16(Me.components)
        Me.BBIUndo = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIRedo = New DevExpress.XtraBars.BarButtonItem()
        Me.BBITernVarRename = New DevExpress.XtraBars.BarButtonItem()
        Me.BBICopy = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIPaste = New DevExpress.XtraBars.BarButtonItem()
        Me.BBICut = New DevExpress.XtraBars.BarButtonItem()
        Me.BBITernJumpToDef = New DevExpress.XtraBars.BarButtonItem()
        Me.BBITernShowDocs = New DevExpress.XtraBars.BarButtonItem()
        Me.BBITernShowDef = New DevExpress.XtraBars.BarButtonItem()
        Me.BBITernVarUsage = New DevExpress.XtraBars.BarButtonItem()
        Me.PMContext = New DevExpress.XtraBars.PopupMenu(Me.components)
        CType(Me.PMFind, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BMPopup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SkinsImages16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMContext, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PMFind
        '
        Me.PMFind.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIFind), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIFindNext), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIFindPrev), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIFindReplace, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIFindReplaceAll)})
        Me.PMFind.Manager = Me.BMPopup
        Me.PMFind.Name = "PMFind"
        '
        'BBIFind
        '
        resources.ApplyResources(Me.BBIFind, "BBIFind")
        Me.BBIFind.CategoryGuid = New System.Guid("2601183a-d40e-4250-9fb9-e02f07e45a35")
        Me.BBIFind.Id = 0
        Me.BBIFind.ImageIndex = 5
        Me.BBIFind.Name = "BBIFind"
        '
        'BBIFindNext
        '
        resources.ApplyResources(Me.BBIFindNext, "BBIFindNext")
        Me.BBIFindNext.CategoryGuid = New System.Guid("2601183a-d40e-4250-9fb9-e02f07e45a35")
        Me.BBIFindNext.Id = 1
        Me.BBIFindNext.ImageIndex = 8
        Me.BBIFindNext.Name = "BBIFindNext"
        '
        'BBIFindPrev
        '
        resources.ApplyResources(Me.BBIFindPrev, "BBIFindPrev")
        Me.BBIFindPrev.CategoryGuid = New System.Guid("2601183a-d40e-4250-9fb9-e02f07e45a35")
        Me.BBIFindPrev.Id = 2
        Me.BBIFindPrev.ImageIndex = 3
        Me.BBIFindPrev.Name = "BBIFindPrev"
        '
        'BBIFindReplace
        '
        resources.ApplyResources(Me.BBIFindReplace, "BBIFindReplace")
        Me.BBIFindReplace.CategoryGuid = New System.Guid("2601183a-d40e-4250-9fb9-e02f07e45a35")
        Me.BBIFindReplace.Id = 3
        Me.BBIFindReplace.ImageIndex = 6
        Me.BBIFindReplace.Name = "BBIFindReplace"
        '
        'BBIFindReplaceAll
        '
        resources.ApplyResources(Me.BBIFindReplaceAll, "BBIFindReplaceAll")
        Me.BBIFindReplaceAll.CategoryGuid = New System.Guid("2601183a-d40e-4250-9fb9-e02f07e45a35")
        Me.BBIFindReplaceAll.Id = 4
        Me.BBIFindReplaceAll.ImageIndex = 7
        Me.BBIFindReplaceAll.Name = "BBIFindReplaceAll"
        '
        'BMPopup
        '
        Me.BMPopup.AllowCustomization = False
        Me.BMPopup.Categories.AddRange(New DevExpress.XtraBars.BarManagerCategory() {CType(resources.GetObject("BMPopup.Categories"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("BMPopup.Categories1"), DevExpress.XtraBars.BarManagerCategory)})
        Me.BMPopup.DockingEnabled = False
        Me.BMPopup.Form = Me
        Me.BMPopup.Images = Me.SkinsImages16
        Me.BMPopup.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBIFind, Me.BBIFindNext, Me.BBIFindPrev, Me.BBIFindReplace, Me.BBIFindReplaceAll, Me.BBIUndo, Me.BBIRedo, Me.BBITernVarRename, Me.BBICopy, Me.BBIPaste, Me.BBICut, Me.BBITernJumpToDef, Me.BBITernShowDocs, Me.BBITernShowDef, Me.BBITernVarUsage})
        Me.BMPopup.MaxItemId = 17
        '
        'SkinsImages16
        '
        resources.ApplyResources(Me.SkinsImages16, "SkinsImages16")
        Me.SkinsImages16.ImageStream = CType(resources.GetObject("SkinsImages16.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.SkinsImages16.RegisterAssemblies(New String() {"LibImg16"})
        Me.SkinsImages16.InsertImage(1, "copy.png", "LibImg16.copy.png", 0)
        Me.SkinsImages16.Images.SetKeyName(0, "copy.png")
        Me.SkinsImages16.InsertImage(1, "cut.png", "LibImg16.cut.png", 1)
        Me.SkinsImages16.Images.SetKeyName(1, "cut.png")
        Me.SkinsImages16.InsertImage(1, "clipboard_paste.png", "LibImg16.clipboard_paste.png", 2)
        Me.SkinsImages16.Images.SetKeyName(2, "clipboard_paste.png")
        Me.SkinsImages16.InsertImage(1, "undo.png", "LibImg16.undo.png", 3)
        Me.SkinsImages16.Images.SetKeyName(3, "undo.png")
        Me.SkinsImages16.InsertImage(1, "redo.png", "LibImg16.redo.png", 4)
        Me.SkinsImages16.Images.SetKeyName(4, "redo.png")
        Me.SkinsImages16.InsertImage(1, "find_text.png", "LibImg16.find_text.png", 5)
        Me.SkinsImages16.Images.SetKeyName(5, "find_text.png")
        Me.SkinsImages16.InsertImage(1, "find_replace.png", "LibImg16.find_replace.png", 6)
        Me.SkinsImages16.Images.SetKeyName(6, "find_replace.png")
        Me.SkinsImages16.InsertImage(1, "arrow_circle2.png", "LibImg16.arrow_circle2.png", 7)
        Me.SkinsImages16.Images.SetKeyName(7, "arrow_circle2.png")
        Me.SkinsImages16.InsertImage(1, "find_again.png", "LibImg16.find_again.png", 8)
        Me.SkinsImages16.Images.SetKeyName(8, "find_again.png")
        Me.SkinsImages16.InsertImage(1, "text_field.png", "LibImg16.text_field.png", 9)
        Me.SkinsImages16.Images.SetKeyName(9, "text_field.png")
        Me.SkinsImages16.InsertImage(1, "selection_find.png", "LibImg16.selection_find.png", 10)
        Me.SkinsImages16.Images.SetKeyName(10, "selection_find.png")
        Me.SkinsImages16.InsertImage(1, "box_surprise.png", "LibImg16.box_surprise.png", 11)
        Me.SkinsImages16.Images.SetKeyName(11, "box_surprise.png")
        Me.SkinsImages16.InsertImage(1, "text_align_right.png", "LibImg16.text_align_right.png", 12)
        Me.SkinsImages16.Images.SetKeyName(12, "text_align_right.png")
        '
        'BBIUndo
        '
        resources.ApplyResources(Me.BBIUndo, "BBIUndo")
        Me.BBIUndo.Id = 5
        Me.BBIUndo.ImageIndex = 3
        Me.BBIUndo.Name = "BBIUndo"
        '
        'BBIRedo
        '
        resources.ApplyResources(Me.BBIRedo, "BBIRedo")
        Me.BBIRedo.Id = 6
        Me.BBIRedo.ImageIndex = 4
        Me.BBIRedo.Name = "BBIRedo"
        '
        'BBITernVarRename
        '
        resources.ApplyResources(Me.BBITernVarRename, "BBITernVarRename")
        Me.BBITernVarRename.CategoryGuid = New System.Guid("6eb0b66c-cb81-48c0-993e-91e161d2d35e")
        Me.BBITernVarRename.Id = 9
        Me.BBITernVarRename.ImageIndex = 9
        Me.BBITernVarRename.Name = "BBITernVarRename"
        '
        'BBICopy
        '
        resources.ApplyResources(Me.BBICopy, "BBICopy")
        Me.BBICopy.Id = 10
        Me.BBICopy.ImageIndex = 0
        Me.BBICopy.Name = "BBICopy"
        '
        'BBIPaste
        '
        resources.ApplyResources(Me.BBIPaste, "BBIPaste")
        Me.BBIPaste.Id = 11
        Me.BBIPaste.ImageIndex = 2
        Me.BBIPaste.Name = "BBIPaste"
        '
        'BBICut
        '
        resources.ApplyResources(Me.BBICut, "BBICut")
        Me.BBICut.Id = 12
        Me.BBICut.ImageIndex = 1
        Me.BBICut.Name = "BBICut"
        '
        'BBITernJumpToDef
        '
        resources.ApplyResources(Me.BBITernJumpToDef, "BBITernJumpToDef")
        Me.BBITernJumpToDef.CategoryGuid = New System.Guid("6eb0b66c-cb81-48c0-993e-91e161d2d35e")
        Me.BBITernJumpToDef.Id = 13
        Me.BBITernJumpToDef.ImageIndex = 8
        Me.BBITernJumpToDef.Name = "BBITernJumpToDef"
        '
        'BBITernShowDocs
        '
        resources.ApplyResources(Me.BBITernShowDocs, "BBITernShowDocs")
        Me.BBITernShowDocs.CategoryGuid = New System.Guid("6eb0b66c-cb81-48c0-993e-91e161d2d35e")
        Me.BBITernShowDocs.Id = 14
        Me.BBITernShowDocs.ImageIndex = 11
        Me.BBITernShowDocs.Name = "BBITernShowDocs"
        '
        'BBITernShowDef
        '
        resources.ApplyResources(Me.BBITernShowDef, "BBITernShowDef")
        Me.BBITernShowDef.CategoryGuid = New System.Guid("6eb0b66c-cb81-48c0-993e-91e161d2d35e")
        Me.BBITernShowDef.Id = 15
        Me.BBITernShowDef.ImageIndex = 11
        Me.BBITernShowDef.Name = "BBITernShowDef"
        '
        'BBITernVarUsage
        '
        resources.ApplyResources(Me.BBITernVarUsage, "BBITernVarUsage")
        Me.BBITernVarUsage.CategoryGuid = New System.Guid("6eb0b66c-cb81-48c0-993e-91e161d2d35e")
        Me.BBITernVarUsage.Id = 16
        Me.BBITernVarUsage.ImageIndex = 10
        Me.BBITernVarUsage.Name = "BBITernVarUsage"
        '
        'PMContext
        '
        Me.PMContext.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBICopy), New DevExpress.XtraBars.LinkPersistInfo(Me.BBICut), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPaste), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIUndo, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIRedo), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIFind, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIFindReplace), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIFindReplaceAll), New DevExpress.XtraBars.LinkPersistInfo(Me.BBITernVarRename, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBITernJumpToDef), New DevExpress.XtraBars.LinkPersistInfo(Me.BBITernShowDocs), New DevExpress.XtraBars.LinkPersistInfo(Me.BBITernShowDef), New DevExpress.XtraBars.LinkPersistInfo(Me.BBITernVarUsage)})
        Me.PMContext.Manager = Me.BMPopup
        Me.PMContext.Name = "PMContext"
        '
        'CtlCodeEditBase
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "CtlCodeEditBase"
        CType(Me.PMFind, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BMPopup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SkinsImages16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMContext, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PMFind As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BMPopup As DevExpress.XtraBars.BarManager
    Friend WithEvents BBIFind As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIFindNext As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIFindPrev As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIFindReplace As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIFindReplaceAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMContext As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BBIUndo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIRedo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBITernVarRename As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBICopy As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPaste As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBICut As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBITernJumpToDef As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBITernShowDocs As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBITernShowDef As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBITernVarUsage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SkinsImages16 As zenleTro.SkinsImages16
End Class
