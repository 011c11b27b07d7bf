''' <summary>
''' 3Des암호화-공개키/암호화키 생성가능
''' </summary>
<Serializable()>
Friend NotInheritable Class TripleDES
    ''' <summary>
    ''' Marked NonSerialized, so a deserialized instance has this field as Nothing until the M_Des
    ''' property recreates it on first use.
    ''' </summary>
    <NonSerialized()> Private _m_des As New System.Security.Cryptography.TripleDESCryptoServiceProvider
    <NonSerialized()> Private _m_utf8 As New System.Text.UTF8Encoding
    ''' <summary>
    ''' Only the key block survives serialization, so a deserialized instance can still decrypt what
    ''' it encrypted before.
    ''' </summary>
    Private _KeyBlock As KeyBlock

    Private ReadOnly Property M_Des As System.Security.Cryptography.TripleDESCryptoServiceProvider
        Get
            If _m_des Is Nothing Then
                _m_des = New System.Security.Cryptography.TripleDESCryptoServiceProvider
            End If
            Return _m_des
        End Get
    End Property

    Private ReadOnly Property M_utf8 As System.Text.UTF8Encoding
        Get
            If _m_utf8 Is Nothing Then
                _m_utf8 = New System.Text.UTF8Encoding
            End If
            Return _m_utf8
        End Get
    End Property

    Public Sub New()
        ' Each instance built this way draws a fresh random key and vector, so its output can only
        ' be decrypted by an instance holding the same KeyBlock.
        _KeyBlock = New KeyBlock
    End Sub

    ''' <summary>
    ''' 기본 생성자.
    ''' </summary>
    ''' <remarks></remarks>
    Sub New(keyBlock As KeyBlock)
        ' Passing one KeyBlock to several instances lets one decrypt what another encrypted.
        _KeyBlock = keyBlock
    End Sub

    ''' <summary>
    ''' 평문을 암호화한다.
    ''' </summary>
    ''' <param name="text">평문</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function Encrypt(text As String) As String
        ' Null or empty input returns String.Empty, the same result a failure in the Try below
        ' gives.
        If String.IsNullOrEmpty(text) Then Return String.Empty
        Try
            Dim bytOrign As Byte() = M_utf8.GetBytes(text)
            ' The UTF-8 bytes are encrypted and the cipher bytes returned as Base64, which Decrypt
            ' reverses in the opposite order.
            Return Convert.ToBase64String(Transform(bytOrign, M_Des.CreateEncryptor(_KeyBlock.Key, _KeyBlock.Vector)))
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' 암호문 복화화한다.
    ''' </summary>
    ''' <param name="text">암호문</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function Decrypt(text As String) As String
        If String.IsNullOrEmpty(text) Then Return String.Empty
        Try
            ' Malformed Base64 throws here, and a wrong key or bad padding throws in Transform;
            ' either way the caller gets String.Empty.
            Dim bytEncode As Byte() = Convert.FromBase64String(text)
            Dim bytDecode As Byte() = Transform(bytEncode, M_Des.CreateDecryptor(_KeyBlock.Key, _KeyBlock.Vector))
            Return M_utf8.GetString(bytDecode)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' 문자열을 변환한다.
    ''' </summary>
    ''' <param name="input"></param>
    ''' <param name="cryptoTransform"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Transform(input As Byte(), cryptoTransform As System.Security.Cryptography.ICryptoTransform) As Byte()
        Using ms As New System.IO.MemoryStream
            Dim cs As New System.Security.Cryptography.CryptoStream(ms, cryptoTransform, System.Security.Cryptography.CryptoStreamMode.Write)
            cs.Write(input, 0, input.Length)
            ' FlushFinalBlock writes the padded last block into ms; without it the trailing
            ' partial block would be missing from the output.
            cs.FlushFinalBlock()
            ms.Position = 0
            ' VB array bounds are upper indices, so ms.Length - 1 gives an array of exactly
            ' ms.Length bytes.
            Dim bytOutput(CInt(ms.Length - 1)) As Byte
            ms.Read(bytOutput, 0, bytOutput.Length)
            ms.Close()
            cs.Close()
            Return bytOutput
        End Using
    End Function

    ''' <summary>
    ''' 키 블럭.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable>
    Friend NotInheritable Class KeyBlock
        Private _Key As Byte()
        Private _Vector As Byte()

        Public Sub New()
            ' CreateRandomByte returns one byte more than its argument, so the key is 24 bytes and
            ' the vector 8 bytes, the three-key TripleDES key size and its block size.
            _Key = CreateRandomByte(23)
            _Vector = CreateRandomByte(7)
        End Sub

        Friend ReadOnly Property Key As Byte()
            Get
                Return _Key
            End Get
        End Property

        Friend ReadOnly Property Vector As Byte()
            Get
                Return _Vector
            End Get
        End Property

        Private Function CreateRandomByte(lenght As Integer) As Byte()
            Dim rng As System.Security.Cryptography.RandomNumberGenerator = System.Security.Cryptography.RandomNumberGenerator.Create()
            ' nonce(lenght) declares indices 0 to lenght, so an argument of 7 yields 8 bytes.
            Dim nonce(lenght) As Byte
            rng.GetBytes(nonce)
            Return nonce
        End Function
    End Class

End Class
