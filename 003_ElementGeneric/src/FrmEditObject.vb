' Passes the data, property list and class name to the embedded property control, keeps that list,
' and refuses to close with a critical message while the list holds no entries.
Imports zenleTro.WebElement.Common
Public Class FrmEditObject
    Private _GPropertyList As List(Of GPropertyBase)

    Friend Sub LoadData(data As GData, gPropertyList As List(Of GPropertyBase), className As String)
        _GPropertyList = gPropertyList
        CtlProperty.LoadData(data, gPropertyList, GetType(GPropertyObject), "Property", className)

    End Sub

    Private Sub FrmEditObject_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If _GPropertyList.Count = 0 Then
            MsgBox(My.Resources.MsgBox._0013, vbCritical)
            e.Cancel = True
        End If
    End Sub
End Class
