' Holds the mail-sending settings as a serializable object: the sending method plus SMTP host,
' port, user and password. Each property is a plain get/set over its field. ToString gives the
' method name, so the object displays as that name.
Imports ZenleTro.Tools

Namespace AppConfig.Type
  <Serializable()> _
  Class ConfigSendMail
    ''' <summary>
    ''' Stored as a Short, with values 0 to 3 in the declared order.
    ''' </summary>
    Public Enum TypeSendMail As Short
      Mail
      SendMail
      Qmail
      SMTP

    End Enum

    Private _Type As TypeSendMail
    Public Property Type() As TypeSendMail
      Get
        Return _Type
      End Get
      Set(ByVal value As TypeSendMail)
        _Type = value
      End Set
    End Property

    Private _SMTPHost As String
    Public Property SMTPHost() As String
      Get
        Return _SMTPHost
      End Get
      Set(ByVal value As String)
        _SMTPHost = value
      End Set
    End Property

    Private _SMTPPort As Integer
    Public Property SMTPPort() As Integer
      Get
        Return _SMTPPort
      End Get
      Set(ByVal value As Integer)
        _SMTPPort = value
      End Set
    End Property

    Private _SMTPUser As String
    Public Property SMTPUser() As String
      Get
        Return _SMTPUser
      End Get
      Set(ByVal value As String)
        _SMTPUser = value
      End Set
    End Property

    Private _SMTPPassWrd As String
    Public Property SMTPPassWrd() As String
      Get
        Return _SMTPPassWrd
      End Get
      Set(ByVal value As String)
        _SMTPPassWrd = value
      End Set
    End Property


    ''' <summary>
    ''' Returns the enum name, e.g. "SMTP" when Type is SMTP, whatever the other settings hold.
    ''' </summary>
    Public Overrides Function ToString() As String
      Return Type.ToString
    End Function

  End Class
End Namespace
