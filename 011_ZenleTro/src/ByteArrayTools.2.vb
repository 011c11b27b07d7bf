' Compresses and decompresses byte arrays with raw Deflate data, without a gzip or zlib header.
' Decompress reads the stream in 256-byte chunks, keeps each chunk, then joins them into one array
' of exactly the total length.
Imports System.IO
Imports System.IO.Compression

''' <summary>
''' gestion compression ByteArray
''' </summary>
''' <remarks></remarks>
Friend NotInheritable Class ByteArrayTools

  Public Shared Function Compress(ByVal data As Byte()) As Byte()
    Using ms As New MemoryStream()
      Dim zip As New DeflateStream(ms, CompressionMode.Compress)
      zip.Write(data, 0, data.Length)
      zip.Flush()
      ' Closing the DeflateStream writes the final block and closes the MemoryStream. ToArray
      ' still works on a closed MemoryStream.
      zip.Close()
      Return ms.ToArray()
    End Using
  End Function

  Public Shared Function Decompress(ByVal data As Byte()) As Byte()
    Dim readCount As Integer
    Dim buffer(255) As Byte
    Dim chunks As New List(Of Byte())
    readCount = 0
    Dim totalLength As Integer = 0

    Using ms As New MemoryStream(data)
      Dim zip As New DeflateStream(ms, CompressionMode.Decompress)

      ' InlineAssignHelper lets the read count be stored and tested in the loop condition. A read
      ' of 0 ends the loop.
      While InlineAssignHelper(readCount, zip.Read(buffer, 0, 256)) > 0
        If readCount = 256 Then
          ' A full buffer is kept as-is and a new one is allocated, so the stored chunk is not
          ' overwritten by the next read.
          chunks.Add(buffer)
          buffer = New Byte(255) {}
        Else
          ' Short reads can occur mid-stream, not only at the end, so each is copied to an array
          ' of exactly that size.
          Dim lastChunk(readCount - 1) As Byte
          Array.Copy(buffer, 0, lastChunk, 0, readCount)
          chunks.Add(lastChunk)
        End If
        totalLength += readCount
      End While

      ' Example: 600 output bytes read as 256, 256 and 88 give a 600-byte result. With no output,
      ' totalLength is 0 and the result is an empty array.
      Dim result(totalLength - 1) As Byte
      readCount = 0
      For Each part As Byte() In chunks
        Array.Copy(part, 0, result, readCount, part.Length)
        readCount += part.Length
      Next

      buffer = Nothing
      chunks = Nothing
      zip.Dispose()
      Return result
    End Using
  End Function

  Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
    target = value
    Return value
  End Function

End Class
