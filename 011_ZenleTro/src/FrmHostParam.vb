' Lists a connection's parameters in a grid, with a state icon on each row, and can export that
' grid to an HTML file. ShowDialog stores the connection and fills the table before the modal
' display, because fillGridView reads the parameters through the Connection property. fillGridView
' rebuilds TableParam on each call and binds it to GridControlParam. The export link writes out
' whatever GridViewParam shows at that moment.
Imports zenleTro.WebSite.Connection

Friend NotInheritable Class FrmHostParam
    Inherits OEXtraForm

#Region "Variables"
    Private _Connection As BrilavikConnection
    ''' <summary>
    ''' The table is kept between fills, so its columns are created only once; only its rows are
    ''' rebuilt.
    ''' </summary>
    Private Property TableParam As DataTable = New DataTable("HostParam")
#End Region

#Region "Properties"
    Private ReadOnly Property Connection As BrilavikConnection
        Get
            Return _Connection
        End Get
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Shadows the base ShowDialog so that a connection is set and the grid filled before the form
    ''' opens modally.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal pConnection As BrilavikConnection, ByVal owner As IWin32Window) As System.Windows.Forms.DialogResult

        _Connection = pConnection

        fillGridView()

        Return MyBase.ShowDialog(owner)
    End Function
#End Region

#Region "Other functions"
    Private Sub fillGridView()

        ' Columns are added only on the first fill; State holds image bytes for the icon column.
        If TableParam.Columns.Count = 0 Then
            TableParam.Columns.Add(New DataColumn("Param", Type.GetType("System.String", False, True)))
            TableParam.Columns.Add(New DataColumn("State", Type.GetType("System.Byte[]", False, True)))
            TableParam.Columns.Add(New DataColumn("Value", Type.GetType("System.String", False, True)))
        End If

        TableParam.Clear()

        ' Images 0, 1 and 2 of IconCollection serve as the check, delete and blank icons; they are
        ' converted once per fill, not once per row.
        Dim checkBinary As Byte() = Tools.Picture.ImageToByteArray(IconCollection.Images(0))
        Dim deleteBinary As Byte() = Tools.Picture.ImageToByteArray(IconCollection.Images(1))
        Dim emptyBinary As Byte() = Tools.Picture.ImageToByteArray(IconCollection.Images(2))

        For Each paramItem As KeyValuePair(Of String, String) In Connection.ListParam
            Dim RowParam As DataRow = TableParam.NewRow
            RowParam("Param") = paramItem.Key
            RowParam("Value") = paramItem.Value
            ' PhpVersion and RootPath are pinned to rows 0 and 1, with the delete icon when empty
            ' and the check icon otherwise. If RootPath comes first, InsertAt(1) on an empty table
            ' appends it at 0, and PhpVersion later pushes it down to 1.
            Select Case paramItem.Key
                Case "PhpVersion"
                    If String.IsNullOrEmpty(paramItem.Value) Then
                        RowParam("State") = deleteBinary
                    Else
                        RowParam("State") = checkBinary
                    End If
                    TableParam.Rows.InsertAt(RowParam, 0)
                Case "RootPath"
                    If String.IsNullOrEmpty(paramItem.Value) Then
                        RowParam("State") = deleteBinary
                    Else
                        RowParam("State") = checkBinary
                    End If
                    TableParam.Rows.InsertAt(RowParam, 1)
                ' Every other key is appended in enumeration order with the blank icon.
                Case Else
                    TableParam.Rows.Add(RowParam)
                    RowParam("State") = emptyBinary
            End Select
        Next

        GridColParam.FieldName = "Param"
        GridColState.FieldName = "State"
        GridColValue.FieldName = "Value"
        GridControlParam.DataSource = TableParam
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        ' Setting DialogResult ends the modal loop, so ShowDialog returns OK to the caller.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Dispose()
    End Sub

    Private Sub LabelLinkExporter_Click(sender As Object, e As EventArgs) Handles LabelLinkExporter.Click
        ' A site name of Demo and a usage of Local give Demo_Local.htm.
        Dim ExportName As String = Tools.Common.GlobalConfiguration.SiteName & "_" & Connection.ConnectionUsage.ToString() & ".htm"
        Dim ExportPath As String = Tools.Path.CombinePath(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Bureau, "", ""), ExportName, "/"c)

        ' Removes any earlier export of the same name before the grid is written out.
        OEIO.File.Delete(ExportPath, False, False)

        GridViewParam.ExportToHtml(ExportPath)

        Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0125, ExportPath), Modules.ModMsgBox.MsgBoxType.Info, "")
    End Sub
#End Region


    
End Class
