' Edits, in a property grid, the value returned by Serialization.Clone for a given object, in a
' dialog titled with the given name. The caller reads the edited object from NewObj and checks
' DialogResult to decide whether to keep it.
Namespace WebElement.Editors.Form
Friend NotInheritable Class FrmPropertiesEdit
    Private _Obj As Object
    ''' <summary>
    ''' Returns the edited object whichever button closed the dialog, so callers must check
    ''' DialogResult first.
    ''' </summary>
    Friend ReadOnly Property NewObj As Object
        Get
            Return _Obj
        End Get

    End Property
    Sub New(ByVal FormName As String, ByVal Obj As Object)
        InitializeComponent()
        Me.Text = FormName
        Common.PropertyGridConf.SetConf(Me.PropertyGridControl)
        ' The grid is bound to this result rather than to Obj.
        Me._Obj = Serialization.Clone(Obj)
    End Sub

    Private Sub FrmAccordionGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        PropertyDescriptionControl.Appearance.Caption.ForeColor = Color.Black
        PropertyDescriptionControl.Appearance.Description.ForeColor = Color.Black
        ' Binding happens on Load, after the constructor has configured the grid.
        PropertyGridControl.SelectedObject = _Obj
    End Sub

    Private Sub SBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SBCancel.Click
        ' Setting DialogResult closes a dialog opened with ShowDialog.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub SBOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SBOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
End Namespace
