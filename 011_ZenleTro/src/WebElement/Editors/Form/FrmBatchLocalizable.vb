Imports System.Windows.Forms

Namespace WebElement.Editors.Form

    ''' <summary>
    ''' Edits in one grid the localizable texts (of one kind, or all) of the page, or of one element,
    ''' in the page culture. IsUpdated tells whether OK wrote a changed text.
    ''' </summary>
    Public Class FrmBatchLocalizable
        Inherits System.Windows.Forms.Form

        Private ReadOnly _Items As List(Of Common.LocalizableItemBase)
        Private ReadOnly _Culture As String
        Private ReadOnly _Grid As New DataGridView
        Private _IsUpdated As Boolean

        Friend ReadOnly Property IsUpdated As Boolean
            Get
                Return _IsUpdated
            End Get
        End Property

        ''' <summary>
        ''' elementID Nothing or empty: every element of the page (templates excluded).
        ''' </summary>
        Friend Sub New(frmPageEdit As Forms.FrmPageEdit, elementID As String, filter As Common.LocalizableItemBase.EnuType)
            Dim page As Page = frmPageEdit.PageConnection.Page
            _Culture = page.Culture
            Dim elements As New List(Of Elements.ElementBase)
            If String.IsNullOrEmpty(elementID) Then
                elements.AddRange(page.GetElementsCache(False))
            Else
                Dim el As Elements.ElementBase = page.FindElementByID(elementID)
                If el IsNot Nothing Then elements.Add(el)
            End If
            _Items = Common.LocalizableItemBase.FindItems(elements, filter)

            Text = My.Resources.Text.Other._0032
            Width = 800 : Height = 500
            StartPosition = FormStartPosition.CenterParent
            _Grid.Dock = DockStyle.Fill
            _Grid.AllowUserToAddRows = False
            _Grid.AllowUserToDeleteRows = False
            _Grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            _Grid.Columns.Add("Element", "Element")
            _Grid.Columns.Add("Property", "Property")
            _Grid.Columns.Add("Value", _Culture)
            _Grid.Columns(0).ReadOnly = True
            _Grid.Columns(1).ReadOnly = True
            For Each item In _Items
                _Grid.Rows.Add(item.Element.Name, item.PropertyName, item.Value.GetValue(_Culture))
            Next

            Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
            Dim btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            Dim btnOk As New Button With {.Text = "OK"}
            AddHandler btnOk.Click, AddressOf BtnOk_Click
            buttons.Controls.Add(btnCancel)
            buttons.Controls.Add(btnOk)
            Controls.Add(_Grid)
            Controls.Add(buttons)
            AcceptButton = btnOk
            CancelButton = btnCancel
        End Sub

        Private Sub BtnOk_Click(sender As Object, e As EventArgs)
            _Grid.EndEdit()
            For i As Integer = 0 To _Items.Count - 1
                Dim newValue As String = CStr(If(_Grid.Rows(i).Cells(2).Value, ""))
                If Not String.Equals(newValue, If(_Items(i).Value.GetValue(_Culture), "")) Then
                    _Items(i).Value.SetValue(newValue, _Culture)
                    _IsUpdated = True
                End If
            Next
            DialogResult = DialogResult.OK
            Close()
        End Sub

    End Class

End Namespace
