' Dialog that edits a connection object's local and server entries and the main database's salt.
' On load, each entry is copied into its own editor control and the salt into a text box. OK
' writes all three back and closes with OK. Cancel closes without writing anything.
Namespace DB.DBForm
Public Class FrmDBConn
    Private _Conn As zenleTro.DB.DBSrc.DBConn

    Friend Sub New(name As String, conn As zenleTro.DB.DBSrc.DBConn)
        MyBase.New()

        InitializeComponent()

        ' SetItem on OK changes this same object in place, and Conn returns it.
        _Conn = conn

        Me.Text = My.Resources.Text.Control._0366 & " [" & name & "]"
    End Sub

    Friend ReadOnly Property Conn As zenleTro.DB.DBSrc.DBConn
        Get
            Return _Conn
        End Get
    End Property

    Private Sub FrmDBConn_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.CtlDBConnLocal.Open(_Conn.GetItem(zenleTro.DB.DBSrc.DBConn.EnuType.Local))

        Me.CtlDBConnServer.Open(_Conn.GetItem(zenleTro.DB.DBSrc.DBConn.EnuType.Server))

        ' The salt is shown only when a main database exists. Otherwise the box keeps its designer
        ' value.
        If zenleTro.DB.DBSrc.DBDatabase.MainDB IsNot Nothing Then
            Me.TSalt.Text = zenleTro.DB.DBSrc.DBDatabase.MainDB.GlobalInfo.Salt
        End If
    End Sub

    Private Sub SBOK_Click(sender As Object, e As EventArgs) Handles SBOK.Click
        _Conn.SetItem(zenleTro.DB.DBSrc.DBConn.EnuType.Local, Me.CtlDBConnLocal.Result())

        _Conn.SetItem(zenleTro.DB.DBSrc.DBConn.EnuType.Server, Me.CtlDBConnServer.Result())

        ' Same guard as on load: with no main database, any typed salt is dropped.
        If zenleTro.DB.DBSrc.DBDatabase.MainDB IsNot Nothing Then
            zenleTro.DB.DBSrc.DBDatabase.MainDB.GlobalInfo.Salt = TSalt.Text
        End If

        ' Setting DialogResult closes the form when it is shown modally.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub SBCancel_Click(sender As Object, e As EventArgs) Handles SBCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub TSalt_EditValueChanged(sender As Object, e As EventArgs) Handles TSalt.EditValueChanged

    End Sub
End Class
End Namespace
