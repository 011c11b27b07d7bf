Imports zenleTro.DB.DBSrc

Namespace DB.DBUtils
    ''' <summary>
    ''' Prints the dynamic structure of a page (database tables, relations and the items of the
    ''' page) as an HTML page, for checking it while developing.
    ''' </summary>
    Public Class DBPrintStructures

        Private ReadOnly _DynS As WebElement.PageDynStructure

        Public Sub New(ds As WebElement.PageDynStructure)
            _DynS = ds
        End Sub

        Public Function PrintStructureHTML() As String
            Dim sb As New System.Text.StringBuilder
            Dim enc = Function(s As String) System.Net.WebUtility.HtmlEncode(If(s, ""))
            sb.Append("<html><head><meta charset=""utf-8""><title>Dynamic structure</title></head><body>")
            Dim db As DBDatabase = DBDatabase.MainDB
            If db IsNot Nothing Then
                sb.Append("<h1>").Append(enc(db.Name)).Append("</h1>")
                For Each t As DBTable In db.Tables
                    sb.Append("<h2>").Append(enc(t.OEFullName())).Append(" (").Append(enc(t.DBName())).Append(")</h2><ul>")
                    For Each src As DBSource In t.Sources
                        For Each col As DBColumn In src.Columns
                            sb.Append("<li>").Append(enc(col.OEFullName())).Append(" : ").Append(enc(DBTypes.PrintType(col.SType))).Append("</li>")
                        Next
                    Next
                    sb.Append("</ul>")
                Next
                sb.Append("<h2>Relations</h2><ul>")
                For Each r As DBTableRelation In db.Relations
                    If r.Table1 Is Nothing OrElse r.Table2 Is Nothing Then Continue For
                    sb.Append("<li>").Append(enc(r.Table1.OEFullName())).Append(" ").Append(enc(DBTableRelation.GetDBRelationStr(r.Type))).Append(" ").Append(enc(r.Table2.OEFullName())).Append("</li>")
                Next
                sb.Append("</ul>")
            End If
            If _DynS IsNot Nothing Then
                sb.Append("<h2>Page items</h2><ul>")
                For Each item As Packs.IDynStructItem In _DynS.GetAllDynStructItems(True)
                    If item Is Nothing Then Continue For
                    sb.Append("<li>").Append(enc(item.DSIPrintCaption())).Append("</li>")
                Next
                sb.Append("</ul>")
            End If
            sb.Append("</body></html>")
            Return sb.ToString()
        End Function

    End Class
End Namespace
