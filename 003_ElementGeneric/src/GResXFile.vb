' Stores one binary file, such as an image, in several culture variants keyed by the result of
' FormatCulture, with a "DEFAULT" entry used as the fallback. The first SetByte, which the
' constructor performs, always fills "DEFAULT" whatever culture is given. Later calls add or
' replace culture-specific entries. GetByte returns the culture's entry, else the default, else
' Nothing, and ImagePrevisu builds its preview from that result.
Imports zenleTro.Tools.Various
<Serializable>
Public Class GResXFile

    Public Enum EnuFileType As Integer
        Other = 0
        Image = 1
    End Enum

    Public Sub New(ByVal fileType As EnuFileType,
                   ByVal [byte] As Byte(),
                   ByVal ext As String,
                   ByVal culture As String)

        _Ext = ext
        _FileType = fileType
        _Version = 1

        SetByte([byte], culture)

    End Sub

    ''' <summary>
    ''' Created lazily by the FileData getter, so reading FileData never yields Nothing, including
    ''' after deserialization leaves it unset.
    ''' </summary>
    Private _FileData As Dictionary(Of String, GResXFileData)

    Public Property Ext As String

    Public Property FileType As EnuFileType

    Public Property Version As Integer

    Public Property FileData As Dictionary(Of String, GResXFileData)
        Get
            If _FileData Is Nothing Then
                _FileData = New Dictionary(Of String, GResXFileData)
            End If

            Return _FileData

        End Get
        Set(ByVal value As Dictionary(Of String, GResXFileData))
            _FileData = value
        End Set
    End Property

    Public Sub SetByte(ByVal [byte] As Byte(), ByVal culture As String)

        culture = FormatCulture(culture)

        ' While no default exists, the bytes become the default and the culture is ignored.
        If Not FileData.ContainsKey("DEFAULT") Then
            FileData.Add("DEFAULT", New GResXFileData([byte]))
            Return
        End If

        If FileData.ContainsKey(culture) Then
            ' Replacing through the Byte setter increases that entry's Version.
            FileData(culture).Byte = [byte]
        Else
            FileData.Add(culture, New GResXFileData([byte]))
        End If

    End Sub

    Public Function GetByte(ByVal culture As String) As Byte()

        culture = FormatCulture(culture)

        If FileData.ContainsKey(culture) Then
            Return FileData.Item(culture).Byte
        ElseIf FileData.ContainsKey("DEFAULT") Then
            Return FileData.Item("DEFAULT").Byte
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Checks only the exact culture entry; unlike GetByte, it does not fall back to "DEFAULT".
    ''' </summary>
    Public Function Exist(ByVal culture As String) As Boolean

        culture = FormatCulture(culture)

        Return FileData.ContainsKey(culture)

    End Function

    ''' <summary>
    ''' Returns Nothing instead of throwing for non-image files, missing or empty bytes, or bytes
    ''' that Bitmap cannot decode.
    ''' </summary>
    Public Function ImagePrevisu(ByVal culture As String) As Image

        Dim [byte] As Byte() = GetByte(culture)

        If FileType = EnuFileType.Image AndAlso [byte] IsNot Nothing AndAlso [byte].Length > 0 Then
            Try
                Return New Bitmap(New IO.MemoryStream([byte]))
            Catch ex As Exception
                Return Nothing
            End Try
        Else
            Return Nothing
        End If

    End Function

End Class
