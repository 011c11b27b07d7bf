' Serializable settings for outgoing mail: a delivery method plus SMTP host, port, user, password
' and SSL flag. Each setter except those of IsUpdated and SpecialType also sets IsUpdated to True,
' so callers can tell that values were changed. All properties are hidden from property grids. The
' object therefore shows only as the text from ToString, which is the delivery method's name.
Imports System.ComponentModel
Imports zenleTro.WebElement.Common
Namespace WebSite.Config.Type
''' <summary>
''' Configuration of the sendmail
''' </summary>
<Serializable()> _
Public Class ConfigSendMail

    ''' <summary>
    ''' Explicit values keep each method's number fixed even if members are reordered; the Short
    ''' base keeps the stored field small.
    ''' </summary>
    Enum TypeSendMail As Short
        Mail = 0
        SendMail = 1
        Qmail = 2
        SMTP = 3
    End Enum

    ''' <summary>
    ''' Cleared only through its own setter; nothing in this class resets it.
    ''' </summary>
    Private _IsUpdated As Boolean
    <Browsable(False)> Public Property IsUpdated() As Boolean
        Get
            Return _IsUpdated
        End Get
        Set(ByVal value As Boolean)
            _IsUpdated = value
        End Set
    End Property

    Private _Type As TypeSendMail
    <LocalizableNameAtt("_0090_N")> <LocalizableDescrAtt("_0090_D")> <Browsable(False)> Public Property Type() As TypeSendMail
        Get
            Return _Type
        End Get
        Set(ByVal value As TypeSendMail)
            _Type = value
            _IsUpdated = True
        End Set
    End Property

    ''' <summary>
    ''' Read-only text form of Type, sharing its localization keys; for example, SMTP gives "SMTP".
    ''' </summary>
    <LocalizableNameAtt("_0090_N")> <LocalizableDescrAtt("_0090_D")> <Browsable(False)> Public ReadOnly Property TypeStr() As String
        Get
            Return _Type.ToString
        End Get
    End Property

    Private _SpecialType As String
    <Browsable(False)> Public Property SpecialType() As String
        Get
            ' Nothing is replaced by "" on first read, so callers never receive Nothing. The
            ' setter does not raise IsUpdated.
            If _SpecialType Is Nothing Then
                _SpecialType = ""
            End If
            Return _SpecialType
        End Get
        Set(ByVal value As String)
            _SpecialType = value
        End Set
    End Property

    Private _SMTPHost As String
    <LocalizableNameAtt("_0091_N")> <LocalizableDescrAtt("_0091_D")> <Browsable(False)> Public Property SMTPHost() As String
        Get
            Return _SMTPHost
        End Get
        Set(ByVal value As String)
            _SMTPHost = value
            _IsUpdated = True
        End Set
    End Property

    Private _SMTPPort As Integer
    <LocalizableNameAtt("_0092_N")> <LocalizableDescrAtt("_0092_D")> <Browsable(False)> Public Property SMTPPort() As Integer
        Get
            Return _SMTPPort
        End Get
        Set(ByVal value As Integer)
            _SMTPPort = value
            _IsUpdated = True
        End Set
    End Property

    Private _SMTPUser As String
    <LocalizableNameAtt("_0093_N")> <LocalizableDescrAtt("_0093_D")> <Browsable(False)> Public Property SMTPUser() As String
        Get
            Return _SMTPUser
        End Get
        Set(ByVal value As String)
            _SMTPUser = value
            _IsUpdated = True
        End Set
    End Property

    Private _SMTPPassWrd As String
    <LocalizableNameAtt("_0094_N")> <LocalizableDescrAtt("_0094_D")> <Browsable(False)> Public Property SMTPPassWrd() As String
        Get
            Return _SMTPPassWrd
        End Get
        Set(ByVal value As String)
            _SMTPPassWrd = value
            _IsUpdated = True
        End Set
    End Property

    Private _SMTPSSL As Boolean
    <LocalizableNameAtt("_0162_N")> <LocalizableDescrAtt("_0162_D")> <Browsable(False)> Public Property SMTPSSL() As Boolean
        Get
            Return _SMTPSSL
        End Get
        Set(ByVal value As Boolean)
            _SMTPSSL = value
            _IsUpdated = True
        End Set
    End Property

    ''' <summary>
    ''' The defaults go through the properties, so a new instance already has IsUpdated True,
    ''' SMTPPort 25 and Type SMTP.
    ''' </summary>
    Sub New()
        SMTPPort = 25
        Me.Type = TypeSendMail.SMTP
    End Sub

    Public Overrides Function ToString() As String
        ' Gives the delivery-method name, so a collapsed grid row reads like "SMTP".
        Return Me.Type.ToString
    End Function

End Class

End Namespace
