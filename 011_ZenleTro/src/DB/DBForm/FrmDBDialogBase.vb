Imports ZenleTro.WebElement

Namespace DB.DBForm
    ''' <summary>
    ''' Base of the small DB editor dialogs built in code: a two-column grid of labelled fields
    ''' above OK / Cancel.
    ''' </summary>
    Public Class FrmDBDialogBase
        Inherits Form

        Protected ReadOnly Grid As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoScroll = True}
        Protected ReadOnly BOk As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Right}
        Protected ReadOnly BCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}
        Protected ReadOnly ButtonBar As New Panel With {.Dock = DockStyle.Bottom, .Height = 28}

        Protected Sub New(caption As String, width As Integer, height As Integer)
            Text = caption
            StartPosition = FormStartPosition.CenterParent
            MinimizeBox = False : MaximizeBox = False
            ShowInTaskbar = False
            ClientSize = New Drawing.Size(width, height)
            Grid.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 150))
            Grid.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
            ButtonBar.Controls.Add(BOk) : ButtonBar.Controls.Add(BCancel)
            Controls.Add(Grid) : Controls.Add(ButtonBar)
            AcceptButton = BOk : CancelButton = BCancel
        End Sub

        ''' <summary>
        ''' Adds a labelled row; height 0 sizes the row to the control.
        ''' </summary>
        Protected Function AddRow(Of T As Control)(label As String, c As T, Optional height As Integer = 0) As T
            Dim r As Integer = Grid.RowCount
            Grid.RowCount = r + 1
            Grid.RowStyles.Add(If(height > 0, New RowStyle(SizeType.Absolute, height), New RowStyle(SizeType.AutoSize)))
            Grid.Controls.Add(New Label With {.Text = label, .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, r)
            c.Dock = DockStyle.Fill
            Grid.Controls.Add(c, 1, r)
            Return c
        End Function

        Protected Function ShowModal(parentForm As Object) As Boolean
            ' A last row takes the room left, so each row keeps its control's height.
            Grid.RowCount += 1 : Grid.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
            Return ShowDialog(TryCast(parentForm, IWin32Window)) = DialogResult.OK
        End Function

        ''' <summary>
        ''' A combo offering every source of the page (full IDs), with free text allowed.
        ''' </summary>
        Protected Shared Function SourceCombo(ds As PageDynStructure, current As String) As ComboBox
            Dim cb As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDown}
            If ds IsNot Nothing Then
                Dim all As List(Of String) = ds.DynGetAllSources(False)
                If all IsNot Nothing Then
                    For Each s In all
                        cb.Items.Add(s)
                    Next
                End If
            End If
            cb.Text = If(current, "")
            Return cb
        End Function

        ''' <summary>
        ''' The source ID for a combo's text: a text that names no source becomes a constant of the
        ''' page (a text, or a number for a numeric type).
        ''' </summary>
        Protected Shared Function SourceID(ds As PageDynStructure, text As String, type As DB.DBSrc.EnuDBType) As String
            If S0(text) OrElse ds.DynGetSrcContainer(text) IsNot Nothing Then Return text
            If type = DB.DBSrc.EnuDBType.tLocalizable Then Return CtlDBTreeSrc.AddNewConstantSrc(ds.DynConstContainer, type, Nothing, Nothing, Nothing, Nothing, New DataType.LocalizableString(text), True, True)
            If type = DB.DBSrc.EnuDBType.tText OrElse IsNumeric(text) Then Return CtlDBTreeSrc.AddNewConstantSrc(ds.DynConstContainer, type, Nothing, Nothing, Nothing, Nothing, text, True, True)
            Return text
        End Function

    End Class
End Namespace
