' Shows a property grid for editing a copy of an object. The constructor clones the input with
' Serialization.Clone, the load handler binds that clone to the grid, and the OK and Cancel
' buttons only set the dialog result.
Imports zenleTro.WebElement.Common.Serialization

Namespace WebElement.Editors.Form
Friend NotInheritable Class FrmPropertiesEdit
    Inherits OEXtraForm

#Region "Property"
    ''' <summary>
    ''' Returns the edited clone whether the dialog ended with OK or Cancel.
    ''' </summary>
    Friend ReadOnly Property NewObj As Object
        Get
            Return _Obj
        End Get
    End Property
#End Region

    Dim _Obj As Object

    Sub New(formName As String, obj As Object)
        MyBase.New
        InitializeComponent()

        Text = formName

        zenleTro.WebElement.Common.PropertyGridConf.SetConf(PropertyGridControl)

        ' The grid edits this clone, never the object passed in.
        _Obj = Serialization.Clone(obj)

    End Sub

    Private Sub FrmAccordionGroup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PropertyDescriptionControl.Appearance.Caption.ForeColor = Color.Black
        PropertyDescriptionControl.Appearance.Description.ForeColor = Color.Black

        PropertyGridControl.SelectedObject = _Obj

    End Sub

    Private Sub SBCancel_Click(sender As Object, e As EventArgs) Handles SBCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub SBOk_Click(sender As Object, e As EventArgs) Handles SBOk.Click
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
End Namespace
