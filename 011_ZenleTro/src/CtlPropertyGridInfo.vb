' Shows the caption and description of the focused row of a DevExpress property grid in two
' labels, which start blank on load and are refreshed whenever a caller passes the grid to
' UpdateInfo.
Imports DevExpress.XtraVerticalGrid
Namespace Controls

Public Class CtlPropertyGridInfo

    Sub ClearText()
        LabelTitle.Text = ""
        LabelDescription.Text = ""
    End Sub
    Sub UpdateInfo(ByVal PropertyGrid As PropertyGridControl)
        ' With no focused row, both labels keep their current text.
        If PropertyGrid.FocusedRow IsNot Nothing Then
            LabelTitle.Text = PropertyGrid.FocusedRow.Properties.Caption
            Dim PropertyDes As System.ComponentModel.PropertyDescriptor = PropertyGrid.GetPropertyDescriptor(PropertyGrid.FocusedRow)
            ' Without a descriptor, the old description stays beside the new title.
            If PropertyDes IsNot Nothing Then
                LabelDescription.Text = PropertyDes.Description
            End If
        End If
    End Sub
    Private Sub CtlPropertyGridInfo_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ClearText()
    End Sub
End Class
End Namespace
