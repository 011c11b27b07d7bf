Imports System.Text.RegularExpressions

Namespace DB.DBForm
    ''' <summary>
    ''' Small dialog asking for one value (text, localized text, number or yes/no). keyPressed is the
    ''' key that opened the dialog and becomes the first character typed; regexp, when given, must
    ''' match the text before OK is accepted.
    ''' </summary>
    Public Class FrmDBEnterValue
        Inherits Form

        Private ReadOnly _Label As New Label With {.Dock = DockStyle.Top, .AutoSize = False, .Height = 36}
        Private ReadOnly _Text As New TextBox With {.Dock = DockStyle.Top}
        Private ReadOnly _Check As New CheckBox With {.Dock = DockStyle.Top, .Visible = False}
        Private ReadOnly _Ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Right}
        Private ReadOnly _Cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}
        Private _RegExp As String
        Private _Accept As Func(Of String, Boolean)

        Private Sub New(label As String, caption As String, text As String, keyPressed As Char, regexp As String)
            Me.Text = caption
            _Label.Text = label
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MinimizeBox = False : MaximizeBox = False
            ClientSize = New Drawing.Size(360, 100)
            Dim buttons As New Panel With {.Dock = DockStyle.Bottom, .Height = 28}
            buttons.Controls.Add(_Ok) : buttons.Controls.Add(_Cancel)
            Controls.Add(_Check) : Controls.Add(_Text) : Controls.Add(_Label) : Controls.Add(buttons)
            AcceptButton = _Ok : CancelButton = _Cancel
            If keyPressed <> Char.MinValue Then text = keyPressed.ToString()
            _Text.Text = If(text, "")
            _Text.SelectionStart = _Text.Text.Length
            _RegExp = regexp
        End Sub

        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            If DialogResult = DialogResult.OK AndAlso _Text.Visible Then
                If Not String.IsNullOrEmpty(_RegExp) AndAlso Not Regex.IsMatch(_Text.Text, _RegExp) Then e.Cancel = True
                If _Accept IsNot Nothing AndAlso Not _Accept(_Text.Text) Then e.Cancel = True
            End If
            MyBase.OnFormClosing(e)
        End Sub

        Private Function Run(parentForm As Object) As Boolean
            Return ShowDialog(TryCast(parentForm, IWin32Window)) = DialogResult.OK
        End Function

        Public Shared Function InputString(parentForm As Object, ByRef value As String, label As String, caption As String, Optional keyPressed As Char = Char.MinValue, Optional regexp As String = Nothing) As Boolean
            Using f As New FrmDBEnterValue(label, caption, value, keyPressed, regexp)
                If Not f.Run(parentForm) Then Return False
                value = f._Text.Text
                Return True
            End Using
        End Function

        ''' <summary>
        ''' Edits the value of ls in culture.
        ''' </summary>
        Public Shared Function InputLS(parentForm As Object, ls As WebElement.DataType.LocalizableString, culture As String, label As String, caption As String, Optional keyPressed As Char = Char.MinValue, Optional regexp As String = Nothing) As Boolean
            If ls Is Nothing Then Return False
            Dim s As String = ls.GetValue(culture)
            If Not InputString(parentForm, s, label, caption, keyPressed, regexp) Then Return False
            ls.SetValue(s, culture)
            Return True
        End Function

        Public Shared Function InputDouble(parentForm As Object, ByRef value As Double, isNew As Boolean, label As String, caption As String, Optional keyPressed As Char = Char.MinValue, Optional regexp As String = Nothing) As Boolean
            Using f As New FrmDBEnterValue(label, caption, If(isNew, "", value.ToString(Globalization.CultureInfo.CurrentCulture)), keyPressed, regexp)
                Dim d As Double
                f._Accept = Function(t) Double.TryParse(t, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, d)
                If Not f.Run(parentForm) Then Return False
                value = d
                Return True
            End Using
        End Function

        Public Shared Function InputInteger(parentForm As Object, ByRef value As Integer, isNew As Boolean, label As String, caption As String, Optional keyPressed As Char = Char.MinValue, Optional regexp As String = Nothing) As Boolean
            Using f As New FrmDBEnterValue(label, caption, If(isNew, "", value.ToString()), keyPressed, regexp)
                Dim i As Integer
                f._Accept = Function(t) Integer.TryParse(t, i)
                If Not f.Run(parentForm) Then Return False
                value = i
                Return True
            End Using
        End Function

        Public Shared Function InputBoolean(parentForm As Object, ByRef value As Boolean, label As String, caption As String) As Boolean
            Using f As New FrmDBEnterValue(label, caption, "", Char.MinValue, Nothing)
                f._Text.Visible = False
                f._Check.Visible = True
                f._Check.Text = If(label, "")
                f._Check.Checked = value
                If Not f.Run(parentForm) Then Return False
                value = f._Check.Checked
                Return True
            End Using
        End Function

    End Class
End Namespace
