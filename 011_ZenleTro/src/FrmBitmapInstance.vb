' Shows each bitmap held in the three-level Tools.Picture.OBitmapCache in a grid, one row per
' image, with a thumbnail, its key, its length and its count. LoadData runs when the form loads
' and again when Reload is clicked. Each run builds a new DataTable and replaces the grid's data
' source, so a reload does not add rows on top of the earlier ones.
Imports System.IO
Imports ZenleTro.Tools.Various
Imports System.IO.Compression
Imports ZenleTro.Tools
Public Class FrmBitmapInstance
    Private Sub FrmBitmapInstance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadData()
    End Sub

    Private Sub LoadData()
        Dim ResultTable As New DataTable("FtpData")
        ResultTable.Columns.Add(New DataColumn("Group", GetType(String)))
        ResultTable.Columns.Add(New DataColumn("Count", GetType(String)))
        ResultTable.Columns.Add(New DataColumn("Bitmap", GetType(Bitmap)))
        ResultTable.Columns.Add(New DataColumn("Path", GetType(String)))
        ResultTable.Columns.Add(New DataColumn("Length", GetType(String)))

        Dim L As Long
        For Each CategoryGroupName As KeyValuePair(Of String, Dictionary(Of String, Dictionary(Of String, OBitmap))) In Tools.Picture.OBitmapCache
            For Each result As KeyValuePair(Of String, Dictionary(Of String, OBitmap)) In CategoryGroupName.Value
                For Each imagefile As KeyValuePair(Of String, OBitmap) In result.Value
                    ' Works on a clone so the thumbnail step leaves the cached bitmap as it is.
                    Dim Bitmap As New OBitmap(CType(imagefile.Value.Bitmap.Clone, System.Drawing.Bitmap))
                    Bitmap.ProportionalThumbnail(100, 100, False)

                    Dim row As DataRow = ResultTable.NewRow()
                    ' Joins the outer and inner cache keys, so keys "A" and "B" give "A > B".
                    row("Group") = CategoryGroupName.Key & " > " & result.Key
                    row("Bitmap") = Bitmap.Bitmap
                    row("Path") = imagefile.Key
                    row("Length") = FormatBytes(imagefile.Value.Length)
                    row("Count") = imagefile.Value.Count
                    ResultTable.Rows.Add(row)
                    ' Adds up the cached images' lengths, not the thumbnails', and formats the
                    ' total only once, for the size caption.
                    L += imagefile.Value.Length
                Next
            Next
        Next

        GridControl.DataSource = ResultTable
        BSIQte.Caption = "Nombre : " & ResultTable.Rows.Count
        BSISizeAll.Caption = "Taille total : " & FormatBytes(L)
    End Sub

    Private Sub BBIReload_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIReload.ItemClick
        LoadData()
    End Sub
End Class
