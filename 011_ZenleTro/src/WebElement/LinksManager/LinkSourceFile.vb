' Holds one document attachment as a byte array, with its file extension and a kind flag. One of
' the two SetBinSource overloads fills that state and sets the kind, and SaveAs reads the kind to
' decide how to write the bytes to disk. DeleteBinSource and Dispose both reset the state, and
' CompareTo tests whether two attachments hold the same bytes.
Imports System.IO

Imports zenleTro.Tools

Namespace WebElement.LinksManager

    ''' <summary>
    ''' Classe stockant une pièce jointe d'un document
    ''' </summary>
    <Serializable()>
    Friend NotInheritable Class LinkSourceFile
        Implements IComparable, IDisposable

        ''' <summary>
        ''' The overload of SetBinSource that was called decides this kind. Bitmap is the zero
        ''' value, so an attachment that has been cleared reports Bitmap.
        ''' </summary>
        Private Enum EnuBinType As Short
            Bitmap = 0
            TextFile = 1
        End Enum

        ''' <summary>
        ''' Clears the same fields as DeleteBinSource. Assigning Nothing to _BinType gives the
        ''' enum's zero value, Bitmap.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            _BinSource = Nothing
            _FileExtension = Nothing
            _BinType = Nothing
        End Sub

        Private _BinSource() As Byte
        Private _FileExtension As String
        Private _BinType As EnuBinType

        Friend ReadOnly Property BinSource As Byte()
            Get
                Return _BinSource
            End Get
        End Property

        Friend ReadOnly Property FileExtension As String
            Get
                Return _FileExtension
            End Get
        End Property

        ''' <summary>
        ''' Sauvegarde la pièce jointe dans un fichier
        ''' </summary>
        Friend Sub SaveAs(ByVal filePath As String)
            ' When no bytes are set, nothing is written and no file is created.
            If _BinSource IsNot Nothing Then

                Select Case _BinType
                    Case EnuBinType.Bitmap
                        ' Bitmap bytes are decoded into an image and saved again through OBitmap
                        ' rather than copied to the file as they are.
                        Using oStream As New IO.MemoryStream(_BinSource)
                            Dim oImage As New OBitmap(CType(Image.FromStream(oStream), Bitmap))
                            oImage.SaveToFile(filePath)
                            oImage.Dispose()
                            oStream.Close()
                        End Using

                    Case EnuBinType.TextFile
                        Using fs As FileStream = IO.File.Create(filePath)
                            fs.Write(_BinSource, 0, _BinSource.Length)
                            fs.Close()
                        End Using

                End Select

            End If
        End Sub

        Friend Sub DeleteBinSource()
            Me._BinType = EnuBinType.Bitmap
            Me._BinSource = Nothing
            Me._FileExtension = Nothing
        End Sub

        Friend Sub SetBinSource(ByVal image As Bitmap, ByVal extension As String)
            Using oStream As New IO.MemoryStream()
                ' Encodes the image in its own format. The bitmap passed in is disposed
                ' afterwards, so callers must not use it again.
                image.Save(oStream, image.RawFormat)
                Me._BinType = EnuBinType.Bitmap
                Me._BinSource = oStream.ToArray
                Me._FileExtension = extension
                image.Dispose()
                oStream.Close()
            End Using
        End Sub

        Friend Sub SetBinSource(ByVal fileStream As Stream, fileExtension As String)
            Dim len = fileStream.Length
            Dim bytes(len) As Byte
            ' Reads from the stream's current position in a single call, then closes the caller's
            ' stream.
            fileStream.Read(bytes, 0, len)
            fileStream.Close()
            Me._BinType = EnuBinType.TextFile
            Me._BinSource = bytes
            Me._FileExtension = fileExtension
        End Sub

        Friend Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            If TypeOf obj Is LinkSourceFile Then
                Dim fs2 As LinkSourceFile = DirectCast(obj, LinkSourceFile)

                ' When the arrays are equal, control reaches the end of the function, which
                ' returns the default 0. Different bytes or a different type give -1.
                If Not Various.ArraysEqual(BinSource, fs2.BinSource) = True Then Return -1
            Else
                Return -1
            End If

        End Function

    End Class

End Namespace
