Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlElementMap
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlElementMap))
        Me.TL_ElementMap = New DevExpress.XtraTreeList.TreeList()
        Me.ImgColl_element = New DevExpress.Utils.ImageCollection(Me.components)
        CType(Me.TL_ElementMap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgColl_element, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TL_ElementMap
        '
        Me.TL_ElementMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TL_ElementMap.DragNodesMode = DevExpress.XtraTreeList.TreeListDragNodesMode.Advanced
        Me.TL_ElementMap.Location = New System.Drawing.Point(0, 0)
        Me.TL_ElementMap.Name = "TL_ElementMap"
        Me.TL_ElementMap.Size = New System.Drawing.Size(213, 315)
        Me.TL_ElementMap.TabIndex = 0
        '
        'ImgColl_element
        '
        Me.ImgColl_element.ImageStream = CType(resources.GetObject("ImgColl_element.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'CtlElementMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TL_ElementMap)
        Me.Name = "CtlElementMap"
        Me.Size = New System.Drawing.Size(213, 315)
        CType(Me.TL_ElementMap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgColl_element, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImgColl_element As DevExpress.Utils.ImageCollection

End Class
End Namespace
