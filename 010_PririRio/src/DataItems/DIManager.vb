Namespace DataItems

    ''' <summary>
    ''' The data items of one project, keyed by their full ID ("cID" or "cID.target"), created on
    ''' first request from the data item class whose cID matches; also the project's results buffer
    ''' and a cache the items share (file information ...).
    ''' </summary>
    <Serializable()> _
    Public Class DIManager

        ''' <summary>cID => data item class, found once among the subclasses of DataItemBase.</summary>
        Private Shared _Types As Dictionary(Of String, Type)
        Private Shared ReadOnly _All As New Dictionary(Of String, DIManager)

        Private _ProjSerial As String
        Private _DataItems As Dictionary(Of String, DataItemBase)
        <NonSerialized()> Private _DBResBuffer As DBResultsBuffer
        <NonSerialized()> Private _DICache As Dictionary(Of String, Object)

        ''' <summary>
        ''' The manager attached to the project of this serial (one is made and attached when it has
        ''' none); Nothing for an unknown project.
        ''' </summary>
        Friend Shared Function GetManager(ByVal projSerial As String) As DIManager
            If String.IsNullOrEmpty(projSerial) Then Return Nothing
            Dim proj As OEProject = OECOM.FindProjectBySerial(projSerial)
            If proj Is Nothing Then Return Nothing
            Dim myInstance As DIManager = proj.DIManager
            If myInstance Is Nothing AndAlso Not _All.TryGetValue(projSerial, myInstance) Then
                myInstance = New DIManager
            End If
            proj.DIManager = myInstance
            _All(projSerial) = myInstance
            myInstance._ProjSerial = projSerial
            Return myInstance
        End Function

        Friend ReadOnly Property ProjSerial As String
            Get
                Return _ProjSerial
            End Get
        End Property

        Friend ReadOnly Property LinkedModuleManager As Modules.ModuleManager
            Get
                Return Modules.ModuleManager.GetManager(_ProjSerial)
            End Get
        End Property

        Friend ReadOnly Property DBResBuffer As DBResultsBuffer
            Get
                If _DBResBuffer Is Nothing Then _DBResBuffer = New DBResultsBuffer
                Return _DBResBuffer
            End Get
        End Property

        Friend ReadOnly Property SqlCommand As System.Data.SQLite.SQLiteCommand
            Get
                Return DBResBuffer.SqlCommand
            End Get
        End Property

        Friend ReadOnly Property DataItems As Dictionary(Of String, DataItemBase)
            Get
                If _DataItems Is Nothing Then _DataItems = New Dictionary(Of String, DataItemBase)
                Return _DataItems
            End Get
        End Property

        Friend ReadOnly Property DICache As Dictionary(Of String, Object)
            Get
                If _DICache Is Nothing Then _DICache = New Dictionary(Of String, Object)
                Return _DICache
            End Get
        End Property

        ''' <summary>The cached object, or Nothing.</summary>
        Friend ReadOnly Property DICacheItem(ByVal key As String) As Object
            Get
                Dim o As Object = Nothing
                DICache.TryGetValue(key, o)
                Return o
            End Get
        End Property

        ''' <summary>
        ''' The data item of this full ID, made on first request; the text after the first dot is its
        ''' target (project items have none). Nothing for an unknown cID.
        ''' </summary>
        Default Friend ReadOnly Property Item(ByVal fullID As String) As DataItemBase
            Get
                If String.IsNullOrEmpty(fullID) Then Return Nothing
                Dim di As DataItemBase = Nothing
                If Not DataItems.TryGetValue(fullID, di) Then
                    Dim shortID As String = fullID
                    Dim target As String = ""
                    Dim i As Integer = fullID.IndexOf(".")
                    If i > 0 Then
                        shortID = fullID.Substring(0, i)
                        target = fullID.Substring(i + 1)
                    End If
                    Dim t As Type = Nothing
                    If Not DataItemTypes.TryGetValue(shortID, t) Then Return Nothing
                    di = CType(Activator.CreateInstance(t, True), DataItemBase)
                    ' An item of the whole project is one item, whatever page target it is asked with.
                    If target <> "" AndAlso Not di.IsPageSpecific() Then Return Item(shortID)
                    di.TargetID = target
                    DataItems(fullID) = di
                End If
                di.Manager = Me
                Return di
            End Get
        End Property

        Private Shared ReadOnly Property DataItemTypes As Dictionary(Of String, Type)
            Get
                If _Types Is Nothing Then
                    ParamsTResult.Init()
                    Dim types As New Dictionary(Of String, Type)
                    For Each t As Type In GLTools.FindSubClasses(Of DataItemBase)()
                        If t.IsAbstract Then Continue For
                        Dim di As DataItemBase = CType(Activator.CreateInstance(t, True), DataItemBase)
                        types(di.UniqueID()) = t
                        di.RegisterTResultsOnce()
                    Next
                    _Types = types
                End If
                Return _Types
            End Get
        End Property

    End Class

End Namespace
