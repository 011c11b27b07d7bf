' Shows an error message and lets the user either dismiss it or send a report. The constructor
' stores the error details and displays the message. The send handler bundles those details with
' the user's note, the runtime and OS versions, and two file versions into form fields. It uploads
' them in one POST and then closes the form.
Imports System.Net
Imports System.Collections.Specialized
Imports ZenleTro.Tools.Common.ApplicationConfig

Namespace Forms
Friend NotInheritable Class FrmSendError

    ''' <summary>
    ''' Kept from the constructor so the send handler can include them in the report.
    ''' </summary>
    Private _ErrorMsg As String
    Private _CodeError As String
    Private _ClassName As String
    Private _MethodName As String

    Sub New(ByVal ErrorMsg As String, ByVal CodeError As String, ByVal MethodeName As String, ByVal ClassName As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        _ErrorMsg = ErrorMsg
        _CodeError = CodeError
        _MethodName = MethodeName
        _ClassName = ClassName

        'Add any initialization after the InitializeComponent() call.
        [TextError].Text = ErrorMsg

    End Sub

    Private Sub Btn_Send_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Send.Click

        Try
            Dim IEVersion As String = String.Empty

            ' When the file is absent, IEVersion stays empty, so the field is still sent, just
            ' blank.
            If IO.File.Exists("c:\windows\system32\ieframe.dll") Then
                IEVersion = FileVersionInfo.GetVersionInfo("c:\windows\system32\ieframe.dll").ProductVersion
            End If

            Dim objUpload As Net.WebClient = New WebClient()

            Dim objArgument As NameValueCollection = New NameValueCollection()
            objArgument.Add("Serial", AppSerial)
            objArgument.Add("NetVersion", Environment.Version.ToString)
            objArgument.Add("WinVersion", Environment.OSVersion.ToString)
            objArgument.Add("UserMsg", [Memo_UserMsg].Text)
            objArgument.Add("ErrorMsg", _ErrorMsg)
            objArgument.Add("CodeError", _CodeError)
            objArgument.Add("MethodeName", _MethodName)
            objArgument.Add("ClassName", _ClassName)
            objArgument.Add("OEVersion", Application.ProductVersion)
            objArgument.Add("IEVersion", IEVersion)

            Dim responseArray() As Byte
            ' UploadValues sends the fields as a form-encoded POST; the returned bytes are not
            ' read afterwards.
            responseArray = objUpload.UploadValues("http://errors.vendor.example/RecordError.aspx", objArgument)
        Catch ex As Exception
        End Try

        ' Reached after a successful upload or any caught exception, so the dialog closes either
        ' way.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without sending anything.
    ''' </summary>
    Private Sub Btn_NoSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_NoSend.Click
        Me.Close()
    End Sub

End Class
End Namespace
