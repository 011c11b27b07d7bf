Imports System.IO
Imports System.Xml.Serialization
Imports ZenleTro.WebSite
Imports ZenleTro.Tools

Namespace AppConfig

  ''' <summary>
  ''' Describes one recent-projects entry. Everything but VignettePath is fixed at construction, and
  ''' dates are kept as the strings supplied.
  ''' </summary>
  <Serializable()> _
  Friend NotInheritable Class RecentProject
    Implements ICloneable

#Region " Variables Membres "

    Private _Name As String
    Private _AbsoluteFullPath As String
    Private _LastAccessDate As String
    Private _LastUploadDate As String
    Private _Type As ZenleTro.WebSite.Config.WorkType
    Private _VignettePath As String

#End Region

#Region " Propriétés "
    Friend ReadOnly Property Name() As String
      Get
        Return _Name
      End Get
    End Property

    Friend ReadOnly Property AbsoluteFullPath() As String
      Get
        Return _AbsoluteFullPath
      End Get
    End Property

    Friend ReadOnly Property LastAccessDate() As String
      Get
        Return _LastAccessDate
      End Get
    End Property

    Friend ReadOnly Property LastUploadDate() As String
      Get
        Return _LastUploadDate
      End Get
    End Property

    Friend ReadOnly Property Type() As ZenleTro.WebSite.Config.WorkType
      Get
        Return _Type
      End Get
    End Property

    Friend Property VignettePath() As String
      Get
        Return _VignettePath
      End Get
      Set(ByVal value As String)
        _VignettePath = value
      End Set
    End Property
#End Region

#Region " Constructeur "
    Public Sub New(ByVal Name As String, ByVal AbsoluteFullPath As String, _
                   ByVal LastAccessDate As String, ByVal LastUploadDate As String, _
                   ByVal Type As ZenleTro.WebSite.Config.WorkType)
      _Name = Name
      _AbsoluteFullPath = AbsoluteFullPath
      _LastAccessDate = LastAccessDate
      _LastUploadDate = LastUploadDate

      _Type = Type
    End Sub

#End Region

#Region " Fonctions "

    ''' <summary>
    ''' The clone is rebuilt through the constructor, so it carries only the five constructor
    ''' values.
    ''' </summary>
    Friend Function Clone() Implements System.ICloneable.Clone
      Return New RecentProject(_Name, _AbsoluteFullPath, _LastAccessDate, _LastUploadDate, _Type)
    End Function
#End Region

  End Class

End Namespace
