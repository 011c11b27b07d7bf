' Keeps one ParsedExternal per culture for a page. Each one holds the project-level DIProjExtWMT
' and the page's DIPageExternalServices. Process throws away the previous map and rebuilds it for
' every culture passed in. Each entry's Process reads the project Info and returns True without
' adding any result item.
Namespace DataItems
    <Serializable()> _
    Friend Class DIPageExternalServicesApply
        Inherits DataItemBase

        Public Sub New()
            MyBase.New()
        End Sub

        '''<summary>Data items unique identifier (for serialization)</summary>
        Public Const cID As String = "PageSrcExternal2"
        Public Overrides Function UniqueID() As String
            Return cID
        End Function

        Public Class TRSerials
        End Class
        Protected Overrides Sub RegisterTResults()
            Dim cErrorsPref_KO As String = ""

            Dim cImprovPref_KO As String = ""
        End Sub

        Private _Info As Dictionary(Of String, ParsedExternal)
        '''<summary>Organizes all information by language</summary>
        Public Property Info() As Dictionary(Of String, ParsedExternal)
            Get
                If _Info Is Nothing Then _Info = New Dictionary(Of String, ParsedExternal)
                Return _Info
            End Get
            Set(ByVal value As Dictionary(Of String, ParsedExternal))
                _Info = value
            End Set
        End Property

        ''' <summary>
        ''' An empty culture gives Nothing. Otherwise the entry is created once, with the data items
        ''' passed on that first call.
        ''' </summary>
        Protected Function InsureInfo(ByVal culture As String, ByVal diProjExtServ As DIProjExtWMT, ByVal diExt1 As DIPageExternalServices) As ParsedExternal
            If String.IsNullOrEmpty(culture) Then Return Nothing
            If Not Info.ContainsKey(culture) Then Info(culture) = New ParsedExternal(Me, diProjExtServ, diExt1, culture)
            Return Info(culture)
        End Function

        <Serializable()> _
        Public Class ParsedExternal
            Private _Parent As DIPageExternalServicesApply
            Private _Culture As String
            ''' <summary>
            ''' These data item references are not serialized, so a deserialized entry holds Nothing
            ''' for them until Process rebuilds the map.
            ''' </summary>
            <NonSerialized()> _
            Private _diProjExt As DIProjExtWMT
            <NonSerialized()> _
            Private _diExt1 As DIPageExternalServices
            Sub New(ByVal parent As DIPageExternalServicesApply, ByVal diProjExt As DIProjExtWMT, ByVal diExt1 As DIPageExternalServices, ByVal culture As String)
                _Parent = parent
                _Culture = culture
                _diProjExt = diProjExt
                _diExt1 = diExt1
            End Sub
            Function Process() As Boolean
                Dim ExtData As DIProjExtWMT.GlobalExtData = _diProjExt.Info
                Return True
            End Function

        End Class


        ''' <summary>
        ''' Returns False only when the project data has no Info. Clearing _Info first means entries
        ''' from an earlier run, with their old data item references, are not reused.
        ''' </summary>
        Public Function Process(ByVal diProjExtServ As DIProjExtWMT, ByVal diExtServ1 As DIPageExternalServices, ByVal allCultures As List(Of String)) As Boolean
            If diProjExtServ.Info Is Nothing Then Return False
            _Info = Nothing

            Dim culture As String
            Dim ExtInfo As ParsedExternal
            For Each culture In allCultures
                ExtInfo = InsureInfo(culture, diProjExtServ, diExtServ1)
                ExtInfo.Process()
            Next
            Return True
        End Function


    End Class
End Namespace
