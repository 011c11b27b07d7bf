''' <summary>
''' Edits a script block in a dialog. The constructor stores the incoming block, and Load fills the
''' position and type lists from it and loads its source into the code editor. When the user closes
''' the form after a change, a yes/no prompt decides the outcome. Yes replaces ScriptBlock with a
''' new block built from the same key name and the current selections and source, and returns OK. No
''' returns Cancel.
''' </summary>
Public Class FrmScriptBlock
    '----------------------
    ' IN - OUT
    '----------------------
    Public Property ScriptBlock As WebElement.Common.ScriptBlock
    '----------------------
    ' Variable
    '----------------------
    Private Property Modified As Boolean
    '----------------------
    ' Contructor
    '----------------------
    Public Sub New(ByVal Script As WebElement.Common.ScriptBlock)
        ScriptBlock = Script
        InitializeComponent()
    End Sub
    '----------------------
    ' Events Forms
    '----------------------
    Private Sub FrmScriptBlock_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closes from other causes skip the prompt and leave ScriptBlock unchanged.
        If e.CloseReason = CloseReason.UserClosing Then
            ' A change counts if either this form's flag or the editor's own flag is set. With
            ' neither set, the form closes without a prompt and without setting DialogResult.
            If Modified = False And CtlCodeEdit1.Modified = False Then
                Exit Sub
            End If

            Dim Result = CtlCodeEdit1.SourceCode
            If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0217, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.No Then
                DialogResult = Windows.Forms.DialogResult.Cancel
                Exit Sub
            End If

            ' The selected indexes are passed on as they are, so they depend on the item order set
            ' up by the two fill methods.
            ScriptBlock = New WebElement.Common.ScriptBlock(ScriptBlock.KeyName, ComboBoxType.SelectedIndex, CtlCodeEdit1.SourceCode, ComboBoxPosition.SelectedIndex)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub
    Private Sub FrmScriptBlock_Load(sender As Object, e As EventArgs) Handles Me.Load
        ListBoxPositionFill()
        ComboBoxTypeFill()

        CtlCodeEdit1.SourceCode = ScriptBlock.Script
        CtlCodeEdit1.ScriptType = ScriptBlock.Type
        ' The flag is cleared after the fills, because setting SelectedIndex there can raise the
        ' EditValueChanged handlers, which set it.
        Modified = False
    End Sub
    Private Sub ListBoxPositionFill()
        ComboBoxPosition.Properties.Items.Insert(0, My.Resources.Text.Control._0260)
        ComboBoxPosition.Properties.Items.Insert(1, My.Resources.Text.Control._0261)
        ComboBoxPosition.Properties.Items.Insert(2, My.Resources.Text.Control._0262)
        ComboBoxPosition.Properties.Items.Insert(3, My.Resources.Text.Control._0263)

        ' For example, EndBody selects index 2, and any position not listed here falls back to
        ' index 0.
        Select Case ScriptBlock.Position
            Case WebElement.Common.EnuScriptPosition.StartBody
                ComboBoxPosition.SelectedIndex = 1
            Case WebElement.Common.EnuScriptPosition.EndBody
                ComboBoxPosition.SelectedIndex = 2
            Case WebElement.Common.EnuScriptPosition.StartDocument
                ComboBoxPosition.SelectedIndex = 3
            Case Else
                ComboBoxPosition.SelectedIndex = 0
        End Select
    End Sub
    Private Sub ComboBoxTypeFill()
        Dim Index As Integer
        For Each Value In System.Enum.GetValues(GetType(WebElement.Common.EnuScriptType))
            ' Each item is inserted at its enum's numeric value, while Index counts values in
            ' enumeration order. The selected item matches the block's type only when the values
            ' run consecutively from 0.
            ComboBoxType.Properties.Items.Insert(CInt(Value), Value.ToString)
            If ScriptBlock.Type = Value Then
                ComboBoxType.SelectedIndex = Index
            End If
            Index = Index + 1
        Next
    End Sub
    '----------------------
    ' Events Control
    '----------------------
    Private Sub ComboBoxPosition_EditValueChanged(sender As Object, e As EventArgs) Handles ComboBoxPosition.EditValueChanged
        Modified = True
    End Sub
    Private Sub ComboBoxType_EditValueChanged(sender As Object, e As EventArgs) Handles ComboBoxType.EditValueChanged
        Modified = True
        ' The editor switches script type at once, using the list index as the type value.
        CtlCodeEdit1.ScriptType = ComboBoxType.SelectedIndex
    End Sub
End Class
