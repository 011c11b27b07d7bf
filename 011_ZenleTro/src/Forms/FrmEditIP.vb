' Dialog for editing an IP address string. ShowDialog loads the given value into IP and the text
' box and clears Modified. OK runs Save, and Save accepts the text only if IPAddress.TryParse
' succeeds. When the user closes the form, a save prompt appears only if Modified is set.
Imports System.Net

Namespace Forms
Friend NotInheritable Class FrmEditIP

    Friend Property IP As String
    Private Property Modified As Boolean

    ''' <summary>
    ''' Save writes IP from the text box on every attempt, so IP can differ from pip even when the
    ''' result is not OK.
    ''' </summary>
    Public Overloads Function ShowDialog(pip As String) As DialogResult

        IP = pip
        TxtIP.Text = IP
        Modified = False

        Return MyBase.ShowDialog

    End Function

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
        Dispose()
    End Sub

    ''' <summary>
    ''' The parsed address is discarded because only parse success matters; IPv4 and IPv6 text both
    ''' pass.
    ''' </summary>
    Private Function Save() As Boolean
        IP = TxtIP.Text

        Dim address As IPAddress = Nothing
        Dim ipString As String = IP

        If IPAddress.TryParse(ipString, address) Then
            Return True
        Else
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0114, Modules.ModMsgBox.MsgBoxType.Err, "")
            Return False
        End If
    End Function

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        If Save() Then DialogResult = DialogResult.OK
    End Sub

    Private Sub FrmEditIP_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            If Modified = False Then
                Dispose()
            Else
                If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0129, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.Yes Then
                    ' If the save fails, the close is cancelled so the user can fix the entry.
                    If Save() Then Dispose() Else e.Cancel = True
                Else
                    Dispose()
                End If
            End If
        End If
    End Sub

End Class
End Namespace
