''' <summary>
''' Compress deflates a byte array in memory into raw deflate bytes. Decompress reverses it by
''' reading up to 256 bytes at a time, keeping each chunk in a list while summing their lengths,
''' then concatenating the chunks into one array of that total. InlineAssignHelper lets the read
''' loop store and test the count in one expression.
''' </summary>
Friend NotInheritable Class ByteArrayTools

    Public Shared Function Compress(data As Byte()) As Byte()
        Using dest As New IO.MemoryStream()
            Dim s As New IO.Compression.DeflateStream(dest, IO.Compression.CompressionMode.Compress)
            s.Write(data, 0, data.Length)
            s.Flush()
            ' Closing writes the final deflate block into dest, and ToArray still works on a
            ' closed MemoryStream.
            s.Close()
            Return dest.ToArray()
        End Using
    End Function

    Public Shared Function Decompress(data As Byte()) As Byte()
        Dim loadBuffer As Byte() = New Byte(255) {} 'Adjust to your needs
        Dim l As New List(Of Byte())()
        Dim i As Integer = 0
        Dim t As Integer = 0
        Using src As New IO.MemoryStream(data)
            Dim s As New IO.Compression.DeflateStream(src, IO.Compression.CompressionMode.Decompress)
            While (InlineAssignHelper(i, s.Read(loadBuffer, 0, 256))) > 0
                ' A full buffer is kept as is and a new one is allocated, since the list holds its
                ' reference; shorter reads are copied into an array of exactly their length.
                If i = 256 Then
                    l.Add(loadBuffer)
                    loadBuffer = New Byte(255) {}
                Else
                    Dim b As Byte() = New Byte(i - 1) {}
                    Array.Copy(loadBuffer, 0, b, 0, i)
                    l.Add(b)
                End If
                t += i
            End While
            Dim reply As Byte() = New Byte(t - 1) {}
            i = 0
            For Each r As Byte() In l
                Array.Copy(r, 0, reply, i, r.Length)
                i += r.Length
            Next
            loadBuffer = Nothing
            l = Nothing
            s.Dispose()
            Return reply
        End Using
    End Function

    Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, value As T) As T
        target = value
        Return value
    End Function

End Class
