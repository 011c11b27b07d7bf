Namespace DB.DBForm
    ''' <summary>
    ''' Dialog offering a list of choices (for example the names entered before) in a combo box.
    ''' With allowFreeText another value may be typed. A value accepted under rememberKind is
    ''' remembered in the main database's global info, to be offered again.
    ''' </summary>
    Public Class FrmDBInputChoice
        Inherits Form

        Public Enum EnuType
            Text
        End Enum

        Private ReadOnly _Label As New Label With {.Dock = DockStyle.Top, .AutoSize = False, .Height = 36}
        Private ReadOnly _Combo As New ComboBox With {.Dock = DockStyle.Top}
        Private ReadOnly _Ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Right}
        Private ReadOnly _Cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}

        Private Sub New(label As String, caption As String)
            Me.Text = caption
            _Label.Text = label
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MinimizeBox = False : MaximizeBox = False
            ClientSize = New Drawing.Size(400, 100)
            Dim buttons As New Panel With {.Dock = DockStyle.Bottom, .Height = 28}
            buttons.Controls.Add(_Ok) : buttons.Controls.Add(_Cancel)
            Controls.Add(_Combo) : Controls.Add(_Label) : Controls.Add(buttons)
            AcceptButton = _Ok : CancelButton = _Cancel
        End Sub

        ''' <summary>
        ''' Returns False when cancelled or when nothing is chosen. value holds the first text shown
        ''' and receives the chosen one; defaultValue is shown when value is empty.
        ''' </summary>
        Public Shared Function Input(parentForm As Object, ByRef value As String, allowFreeText As Boolean, choices As List(Of String), rememberKind As String,
                                     type As EnuType, defaultValue As String, label As String, caption As String, sorted As Boolean) As Boolean
            Using f As New FrmDBInputChoice(label, caption)
                f._Combo.DropDownStyle = If(allowFreeText, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
                f._Combo.Sorted = sorted
                If choices IsNot Nothing Then
                    For Each c In choices
                        f._Combo.Items.Add(c)
                    Next
                End If
                Dim start As String = If(String.IsNullOrEmpty(value), defaultValue, value)
                If allowFreeText Then
                    f._Combo.Text = If(start, "")
                ElseIf start IsNot Nothing AndAlso f._Combo.Items.Contains(start) Then
                    f._Combo.SelectedItem = start
                End If
                If f.ShowDialog(TryCast(parentForm, IWin32Window)) <> DialogResult.OK Then Return False
                Dim chosen As String = f._Combo.Text
                If String.IsNullOrEmpty(chosen) Then Return False
                value = chosen
                If Not String.IsNullOrEmpty(rememberKind) AndAlso DBSrc.DBDatabase.MainDB IsNot Nothing Then
                    DBSrc.DBDatabase.MainDB.GlobalInfo.RememberName(rememberKind, chosen)
                End If
                Return True
            End Using
        End Function

    End Class
End Namespace
