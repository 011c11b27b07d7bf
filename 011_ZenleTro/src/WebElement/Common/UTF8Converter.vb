Namespace WebElement.Common
    Friend NotInheritable Class UTF8Converter
        Friend Shared Function DecodeUTF8(ByVal strUTFString As String) As String

            ' Converts UTF String to its ansi counterpart
            ' Accepts:
            '      strUTFString        - The string to convert


            Dim bytBinaryArray() As Byte
            Dim intIDX As Integer
            Dim strBuf As String
            Dim intCharacters As Integer
            Dim arrChars() As Char

            ' Get byte array from string
            bytBinaryArray = StringToByteArray(strUTFString)

            strBuf = String.Empty


            ' Get characters
            arrChars = System.Text.Encoding.UTF8.GetChars(bytBinaryArray)

            ' Iterate through array
            For intIDX = 0 To UBound(arrChars)

                strBuf = strBuf & arrChars(intIDX)
            Next intIDX

            ' Return UTF-8 translated string
            Return strBuf


        End Function


        ''' <summary>
        ''' Each UTF-8 byte becomes one character through Chr, e.g. "é" encodes as the two bytes C3
        ''' A9 and so yields two characters. DecodeUTF8 reverses this.
        ''' </summary>
        Friend Shared Function EncodeUTF8(ByVal strString) As String
            Dim bytBinaryArray() As Byte
            Dim intIDX As Integer
            Dim strBuf As String

            strBuf = String.Empty

            bytBinaryArray = System.Text.Encoding.UTF8.GetBytes(strString)

            ' Iterate through array
            For intIDX = 0 To UBound(bytBinaryArray)

                ' Add char
                strBuf = strBuf & Chr(bytBinaryArray(intIDX))

            Next intIDX

            ' Return UTF-8 string
            Return strBuf

        End Function

        Private Shared Function StringToByteArray(ByVal strString As String) As Byte()
            ' Nothing or empty input gives an empty array, and DecodeUTF8 then returns an empty
            ' string.
            Dim bytBytes(Len(strString) - 1) As Byte
            Dim lngCount As Integer

            ' Convert string to array
            For lngCount = 0 To UBound(bytBytes)

                ' A character whose Asc value exceeds 255 makes CByte throw an OverflowException.
                bytBytes(lngCount) = CByte(Asc(Mid$(strString, lngCount + 1, 1)))

            Next lngCount

            Return bytBytes
        End Function

    End Class
End Namespace
