' Edits a localizable script string in a memo box and writes it back under a given culture. The
' constructor fills the memo and then clears the modified flag, so loading the text does not count
' as an edit. OK saves and closes, and Cancel closes without saving. A user close after edits asks
' a yes/no question first.
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.ElementWECommon.Uitl.Localizations.TranslationEngine
Imports zenleTro.Modules.ModMsgBox

Namespace WebElement.ElementWECommon.Interactivity.Forms
Public Class FrmPayPal

#Region "Properties"

    Private _Script As LocalizableString

    Public Property Script() As LocalizableString
        Get
            ' Created on first read, so a Nothing passed to the constructor still gives Save an
            ' instance to write into.
            If _Script Is Nothing Then _Script = New LocalizableString
            Return _Script
        End Get
        Set(ByVal value As LocalizableString)
            _Script = value
        End Set
    End Property

    Private _Culture As String
    Public Property Culture() As String
        Get
            Return _Culture
        End Get
        Set(ByVal value As String)
            _Culture = value
        End Set
    End Property

    Private Property Modified() As Boolean
#End Region

#Region "New"
    ' ************************************************
    '' <summary>
    '' Create new instance of the FrmPayPal class.
    '' </summary>
    '' <param name="script">Script to edit.</param>
    '' <param name="culture">Culture of the edited value.</param>
    ' ************************************************
    Public Sub New(ByVal script As LocalizableString, ByVal culture As String)
        InitializeComponent()
        _Script = script
        _Culture = culture
        FillData()
        Modified = False
    End Sub
    ' ************************************************
    '' <summary>
    '' Fill dialog with data.
    '' </summary>
    ' ************************************************
    Private Sub FillData()
        ' Reads with Nothing as the culture, whereas Save writes under Culture.
        Dim script As String = Me.Script.GetValue(Nothing)
        MemoScript.Text = script
    End Sub
#End Region

    Private Sub Save()
        Dim script As String = MemoScript.Text
        ' Stores the memo text only for the culture given to the constructor.
        Me.Script.SetValue(script, Me.Culture)
    End Sub

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        Save()
        DialogResult = DialogResult.OK
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub MemoScript_EditValueChanged(sender As Object, e As EventArgs) Handles MemoScript.EditValueChanged
        Me.Modified = True
    End Sub

    Private Sub FrmPayPal_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.Modified AndAlso e.CloseReason = CloseReason.UserClosing Then
            ' A Yes answer saves and closes with OK. Any other answer cancels the close, so this
            ' prompt offers no way to leave and discard the edits.
            If (OEMsgBox(My.Resources.Text.WECommonLocalizable._0123a, MsgBoxType.Question_YesNo, "") = MsgBoxReturn.Yes) Then
                ' Save and close
                Save()
                Me.DialogResult = DialogResult.OK
            Else
                e.Cancel = True
            End If
        End If
    End Sub
End Class
End Namespace
