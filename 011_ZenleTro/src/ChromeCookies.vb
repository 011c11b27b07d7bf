Imports System.Data.SQLite
Imports zenleTro.Tools.Enu

Public Class ChromeCookies
	''' <summary>
	''' Returns False on any failure instead of throwing.
	''' </summary>
	Friend Shared Function Remove(key As String) As Boolean
		Try
			Dim sqcb As New SQLiteConnectionStringBuilder()
			sqcb.FailIfMissing = False
			sqcb.DataSource = Tools.Path.GetStructurePath(StructureType.ChromiumCache, "", "") & "\Cookies"
			sqcb.Version = 3
			Dim dbcn As New SQLiteConnection(sqcb.ConnectionString)
			dbcn.Open()
			Dim cd As SQLiteCommand = dbcn.CreateCommand()
			cd.CommandText = "DELETE FROM cookies WHERE host_key LIKE @key"
			' Wildcards on both sides delete every cookie whose host_key contains key,
			' including subdomains.
			cd.Parameters.AddWithValue("@key", "%" & key & "%")
			cd.ExecuteNonQuery()
			dbcn.Close()
			Return True
		Catch ex As Exception

		End Try

		Return False
	End Function
End Class
