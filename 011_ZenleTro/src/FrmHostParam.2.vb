' Shows the parameters of a site connection in a grid and can export that grid to an HTML file.
' ShowDialog stores the connection first, and fillGridView then reads Connection.ListParam into
' the reused TableParam. Each row gets a state icon. PhpVersion and RootPath are pinned to the top
' rows. The export handler writes the grid's current view.
Imports ZenleTro.WebSite.Connection
Imports ZenleTro.Tools
Imports ZenleTro.Modules

Friend Class FrmHostParam
    Private ReadOnly Property Connection As BrilavikConnection
    Private Property TableParam As New DataTable("HostParam")


#Region "Method"


    ''' <summary>
    ''' The connection must be set before fillGridView runs, because the grid is built from
    ''' Connection.ListParam.
    ''' </summary>
    Public Function ShowDialog(
        ByVal PConnection As BrilavikConnection
        ) As DialogResult
        _Connection = PConnection

        Call fillGridView()
        Return MyBase.ShowDialog()

    End Function


#End Region

#Region "Routine"

    Private Sub fillGridView()
        Dim LSelect As Byte()
        Dim LUnSelect As Byte()
        Dim LHidden As Byte()

        ' TableParam outlives each call, so its columns are created only the first time. State
        ' holds image bytes for the grid.
        If (TableParam.Columns.Count = 0) Then
            TableParam.Columns.Add(New DataColumn("Param", Type.GetType("System.String", False, True)))
            TableParam.Columns.Add(New DataColumn("State", Type.GetType("System.Byte[]", False, True)))
            TableParam.Columns.Add(New DataColumn("Value", Type.GetType("System.String", False, True)))
        End If

        ' This clears the previous rows so that reopening the dialog does not duplicate them.
        TableParam.Clear()

        ' Icon 0 marks a filled parameter, icon 1 an empty one, and icon 2 any other parameter.
        LSelect = Picture.ImageToByteArray(IconCollection.Images(0))
        LUnSelect = Picture.ImageToByteArray(IconCollection.Images(1))
        LHidden = Picture.ImageToByteArray(IconCollection.Images(2))

        For Each LItem In Connection.ListParam
            Dim LRow = TableParam.NewRow

            LRow("Param") = LItem.Key
            LRow("Value") = LItem.Value

            ' InsertAt appends when the position is past the end. For example, the input order
            ' RootPath, X, PhpVersion ends up as PhpVersion, RootPath, X.
            Select Case LItem.Key
                Case "PhpVersion"
                    If (String.IsNullOrEmpty(LItem.Value) = True) Then
                        LRow("State") = LUnSelect
                    Else
                        LRow("State") = LSelect
                    End If

                    TableParam.Rows.InsertAt(LRow, 0)
                Case "RootPath"
                    If (String.IsNullOrEmpty(LItem.Value) = True) Then
                        LRow("State") = LUnSelect
                    Else
                        LRow("State") = LSelect
                    End If

                    TableParam.Rows.InsertAt(LRow, 1)
                Case Else
                    TableParam.Rows.Add(LRow)

                    LRow("State") = LHidden
            End Select
        Next

        GridColParam.FieldName = "Param"
        GridColState.FieldName = "State"
        GridColValue.FieldName = "Value"

        GridControlParam.DataSource = TableParam
    End Sub


#End Region

#Region "Event"

    Private Sub BtnClose_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
        ) Handles BtnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Dispose()
    End Sub


    Private Sub BtnExport_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
        ) Handles BtnExport.Click
        ' A site named Demo gives Demo_ plus the ConnectionUsage text plus .htm.
        Dim LFileName As String = Common.GlobalConfiguration.SiteName & "_" & Connection.ConnectionUsage.ToString & ".htm"
        Dim LFilePath As String = Tools.Path.CombinePath(Tools.Path.GetStructurePath(Enu.StructureType.Bureau, "", ""), LFileName, "/"c)

        ' Any earlier export at the same path is removed before the new one is written.
        OEIO.File.Delete(LFilePath, False, False)

        GridViewParam.ExportToHtml(LFilePath)

        ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0125, LFilePath), ModMsgBox.MsgBoxType.Info, "")
    End Sub


#End Region

End Class
