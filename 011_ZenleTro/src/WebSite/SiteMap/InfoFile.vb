' Describes one file or folder entry by relative path, optional absolute path, size, directory
' flag, and creation and update dates. Connections pass lists of these to move and synchronise
' operations. Constructors that take no isDirectory argument derive it from the relative path with
' Tools.Path.IsDirectory. The empty and single-argument constructors are exceptions and leave it
' False. ContainInList and Union compare entries by RelativePath alone, ignoring size, dates and
' absolute path.
Namespace WebSite.SiteMap
    <Serializable>
    Friend NotInheritable Class InfoFile

        Private _RelativePath As String
        Private _AbsolutePath As String
        Private _Size As Long
        Private _IsDirectory As Boolean
        Private _CreateDate As Date
        Private _UpdateDate As Date

        Friend Property RelativePath As String
            Get
                Return _RelativePath
            End Get
            Set(value As String)
                _RelativePath = value
            End Set
        End Property
        Friend Property AbsolutePath As String
            Get
                ' Maps both Nothing and "" to String.Empty, so callers can test for emptiness
                ' without a null check even though the field may hold Nothing.
                If String.IsNullOrEmpty(_AbsolutePath) Then Return String.Empty
                Return _AbsolutePath
            End Get
            Set(value As String)
                _AbsolutePath = value
            End Set
        End Property
        Friend ReadOnly Property Name() As String
            Get
                ' Computed from the relative path on every read rather than stored, so assigning
                ' RelativePath changes Name as well.
                Return Tools.Path.GetFileOrFolderName(_RelativePath, True)
            End Get
        End Property

        Friend Property Size() As Long
            Get
                Return _Size
            End Get
            Set(value As Long)
                _Size = value
            End Set
        End Property

        Friend Property CreateDate() As Date
            Get
                Return _CreateDate
            End Get
            Set(value As Date)
                _CreateDate = value
            End Set
        End Property

        Friend Property UpdateDate() As Date
            Get
                Return _UpdateDate
            End Get
            Set(value As Date)
                _UpdateDate = value
            End Set
        End Property

        Friend Property IsDirectory() As Boolean
            Get
                Return _IsDirectory
            End Get
            Set(value As Boolean)
                _IsDirectory = value
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Leaves IsDirectory False even for a folder path; use an overload that derives or takes
        ''' the flag when it matters.
        ''' </summary>
        Public Sub New(ByVal relativePath As String)
            _RelativePath = relativePath
        End Sub

        Public Sub New(ByVal relativePath As String, ByVal size As Long)
            _RelativePath = relativePath
            _IsDirectory = Tools.Path.IsDirectory(_RelativePath)
            _Size = size
        End Sub

        Public Sub New(ByVal relativePath As String, ByVal size As Long, ByVal isDirectory As Boolean)
            _RelativePath = relativePath
            _Size = size
            _IsDirectory = isDirectory
        End Sub

        Public Sub New(ByVal relativePath As String, ByVal size As Long, ByVal isDirectory As Boolean, ByVal createDate As Date, ByVal updateDate As Date)
            _RelativePath = relativePath
            _Size = size
            _IsDirectory = isDirectory
            _UpdateDate = updateDate
            _CreateDate = createDate
        End Sub

        ''' <summary>
        ''' Overload resolution on the second argument's type, Date here or String for an absolute
        ''' path, decides which of the two-argument constructors runs.
        ''' </summary>
        Public Sub New(ByVal relativePath As String, ByVal updateDate As Date)
            _RelativePath = relativePath
            _IsDirectory = Tools.Path.IsDirectory(_RelativePath)
            _UpdateDate = updateDate
        End Sub

        Public Sub New(ByVal relativePath As String, ByVal absolutePath As String)
            _RelativePath = relativePath
            _AbsolutePath = absolutePath
            _IsDirectory = Tools.Path.IsDirectory(_RelativePath)
        End Sub

        Public Sub New(ByVal relativePath As String, ByVal absolutePath As String, ByVal size As Long)
            _RelativePath = relativePath
            _AbsolutePath = absolutePath
            _Size = size
            _IsDirectory = Tools.Path.IsDirectory(_RelativePath)
        End Sub

        Public Sub New(ByVal relativePath As String, ByVal absolutePath As String, ByVal size As Long, ByVal isDirectory As Boolean)
            _RelativePath = relativePath
            _AbsolutePath = absolutePath
            _Size = size
            _IsDirectory = isDirectory
        End Sub

        Public Sub New(ByVal relativePath As String, ByVal absolutePath As String, ByVal size As Long, ByVal isDirectory As Boolean, ByVal createDate As Date, ByVal updateDate As Date)
            _RelativePath = relativePath
            _AbsolutePath = absolutePath
            _Size = size
            _IsDirectory = isDirectory
            _UpdateDate = updateDate
            _CreateDate = createDate
        End Sub

        Public Sub New(ByVal relativePath As String, ByVal absolutePath As String, ByVal updateDate As Date)
            _RelativePath = relativePath
            _AbsolutePath = absolutePath
            _UpdateDate = updateDate
            _IsDirectory = Tools.Path.IsDirectory(_RelativePath)
        End Sub

        ''' <summary>
        ''' Linear scan comparing RelativePath by string equality; an empty compareList gives False.
        ''' </summary>
        Friend Function ContainInList(ByVal compareList As List(Of InfoFile)) As Boolean
            For Each element As InfoFile In compareList
                If element.RelativePath = RelativePath Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Appends each element of secondList whose relative path is not yet in firstList, and
        ''' leaves existing entries untouched. An added element is seen by later checks, so
        ''' duplicates within secondList are added once. For example, ["a","b"] with ["b","c","c"]
        ''' gives ["a","b","c"].
        ''' </summary>
        Friend Shared Sub Union(ByRef firstList As List(Of InfoFile), ByVal secondList As List(Of InfoFile))
            For Each element As InfoFile In secondList
                If element.ContainInList(firstList) Then Continue For
                firstList.Add(element)
            Next
        End Sub

    End Class
End Namespace
