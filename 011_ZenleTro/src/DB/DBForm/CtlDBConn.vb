' Edits a database connection setting. Open keeps a Serialization.Clone of the given item and
' fills the editors from it. Result writes the editor values back into that stored item and
' returns it, so Open must run first. The type combo lists every enum value, and choosing one sets
' the item's type and reloads the form, which shows either the SQLite or the MySQL layout group.
' _LockUI keeps the combo handler from acting while the form is being filled.
Imports System.Windows.Forms
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout

Imports zenleTro.DB.DBSrc

Namespace DB.DBForm
Public Class CtlDBConn

    ''' <summary>
    ''' Pairs an enum name, which the combo displays through ToString, with its Int16 value.
    ''' </summary>
    Private Class TypeItem
        Private _Name As String
        Private _Value As Int16

        Sub New(name As String, value As Int16)
            _Name = name
            _Value = value
        End Sub
        ReadOnly Property Value() As Int16
            Get
                Return _Value
            End Get
        End Property
        Public Overrides Function ToString() As String
            Return _Name
        End Function

    End Class
    Private _ConnItem As DBConnItem
    Private _LockUI As Boolean = False

    Friend Sub Open(conn As DBConnItem)
        _ConnItem = Serialization.Clone(conn)
        LoadValues()
    End Sub
    ''' <summary>
    ''' SaveValues runs first so the returned item holds what is currently in the editors.
    ''' </summary>
    Friend Function Result() As DBConnItem
        SaveValues()
        Return _ConnItem
    End Function


    Private Sub SaveValues()
        _ConnItem.Host = TEHost.Text
        _ConnItem.Port = SEPort.EditValue
        _ConnItem.UserName = TEUserName.Text
        _ConnItem.Password = TEPassword.Text
        _ConnItem.DBName = TEBaseName.Text
        _ConnItem.Path = TEPath.Text

    End Sub

    Private Sub LoadValues()
        ' Selecting an item during the fill raises SelectedIndexChanged, and the flag makes the
        ' handler exit instead of calling LoadValues again.
        _LockUI = True
        Try
            CBEType.Properties.LockEvents()
            CBEType.Properties.Items.Clear()
            For Each t In System.Enum.GetValues(GetType(DBConnItem.EnuType))
                Dim item = New TypeItem(System.Enum.GetName(GetType(DBConnItem.EnuType), t), t)
                CBEType.Properties.Items.Add(item)
                ' Only the entry matching the item's current type is selected.
                If t = _ConnItem.Type Then
                    CBEType.SelectedItem = item
                End If
            Next
            CBEType.Properties.UnLockEvents()

            TEHost.Text = _ConnItem.Host
            SEPort.EditValue = _ConnItem.Port
            TEUserName.Text = _ConnItem.UserName
            TEPassword.Text = _ConnItem.Password
            TEBaseName.Text = _ConnItem.DBName
            TEPath.Text = _ConnItem.Path

            LayoutVisibility()

        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        Finally
            ' Finally clears the flag even after a captured exception, so later combo changes
            ' still work.
            _LockUI = False
        End Try
    End Sub

    Private Sub LayoutVisibility()
        ' Any other type leaves both groups as they were.
        Select Case _ConnItem.Type
            Case DBConnItem.EnuType.SqlLite
                LayoutSqlLite.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                LayoutMySql.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

            Case DBConnItem.EnuType.MySql
                LayoutSqlLite.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutMySql.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End Select
    End Sub

    Private Sub CBEType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CBEType.SelectedIndexChanged
        If _LockUI Then Exit Sub
        _ConnItem.Type = CType(CType(CBEType.SelectedItem, TypeItem).Value, DBConnItem.EnuType)
        LoadValues()
        LayoutVisibility()
    End Sub
End Class
End Namespace
