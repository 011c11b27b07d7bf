Imports zenleTro.PririRio

Namespace DataItems

    ''' <summary>
    ''' A piece of analysis data (page source, links, fonts, results of a check ...) that modules read
    ''' as inputs and produce as outputs. Each is known by its cID, plus the target it belongs to
    ''' ("SrcHTML.page:index"); the DIManager of the project creates and holds them. The item keeps
    ''' the analysis version of its last change, which tells a module whether its inputs changed
    ''' since its own last run, and writes its results through the project's DBResultsBuffer.
    ''' </summary>
    <Serializable()> _
    Public MustInherit Class DataItemBase

        Private _TargetID As String
        <NonSerialized()> Private _Manager As DIManager
        Private _ProjSerial As String
        Private _IsSet As Boolean
        Private _LastChangeVersion As Integer
        Private _FirstRun As Boolean = True
        <NonSerialized()> Private _Modified As Boolean

        ''' <summary>identifier of the data item type (its cID)</summary>
        Public MustOverride Function UniqueID() As String

        ''' <summary>Registers, in ParamsTResult, the titles and weights of the results this item writes.</summary>
        Protected Overridable Sub RegisterTResults()
        End Sub

        Friend Sub RegisterTResultsOnce()
            RegisterTResults()
        End Sub

        ''' <summary>True when the item has a value without having been produced (e.g. a linked page).</summary>
        Protected Overridable Function IsSetAuto() As Boolean
            Return False
        End Function

        ''' <summary>False for items that belong to the whole project.</summary>
        Friend Overridable Function IsPageSpecific() As Boolean
            Return True
        End Function

        ''' <summary>Frees what the item holds for one page once the page's analysis ends.</summary>
        Friend Overridable Sub ClearOnEndPageAnalysis()
        End Sub

#Region " Links to the manager, project and page "

        Friend Property TargetID As String
            Get
                If _TargetID Is Nothing Then _TargetID = ""
                Return _TargetID
            End Get
            Set(value As String)
                _TargetID = value
            End Set
        End Property

        Friend Property Manager As DIManager
            Get
                If _Manager Is Nothing AndAlso _ProjSerial IsNot Nothing Then _Manager = DIManager.GetManager(_ProjSerial)
                Return _Manager
            End Get
            Set(value As DIManager)
                _Manager = value
                If value IsNot Nothing Then _ProjSerial = value.ProjSerial
            End Set
        End Property

        ''' <summary>The page of a "page:" target, Nothing for project items.</summary>
        Friend ReadOnly Property LinkedOEPage As OEPage
            Get
                If Not TargetID.StartsWith("page:") OrElse Manager Is Nothing Then Return Nothing
                Return Manager.LinkedModuleManager.GetOEPage(TargetID)
            End Get
        End Property

        ''' <summary>Path of the linked page relative to the project ("dir/page.dat").</summary>
        Friend ReadOnly Property PageRelPath As String
            Get
                Dim page As OEPage = LinkedOEPage
                If page Is Nothing Then Return Nothing
                Return page.Path
            End Get
        End Property

#End Region

#Region " Change tracking "

        Friend ReadOnly Property IsSet As Boolean
            Get
                Return _IsSet OrElse IsSetAuto()
            End Get
        End Property

        ''' <summary>True until a module has produced the item once.</summary>
        Friend Property FirstRun As Boolean
            Get
                Return _FirstRun
            End Get
            Set(value As Boolean)
                _FirstRun = value
            End Set
        End Property

        ''' <summary>True when the item has not changed after the given analysis version.</summary>
        Friend Function IsUnchanged(ByVal sinceAnalysisVersion As Integer) As Boolean
            Return _LastChangeVersion <= sinceAnalysisVersion
        End Function

        ''' <summary>The producing module is about to run: the item counts as modified unless it says otherwise.</summary>
        Friend Overridable Sub OnBeforeAnalyse_PrepareForModifiedTest()
            _Modified = True
        End Sub

        ''' <summary>After its module ran: whether the item changed.</summary>
        Friend Overridable Function OnAfterAnalyse_IsModified() As Boolean
            Return _Modified
        End Function

        ''' <summary>The item changed in the current analysis.</summary>
        Friend Sub MarkChangeApplied()
            _IsSet = True
            _Modified = False
            If Manager IsNot Nothing Then _LastChangeVersion = Manager.LinkedModuleManager.AnalysisVersion
        End Sub

        ''' <summary>The item keeps its value of the last analysis.</summary>
        Friend Sub MarkUnchanged()
            _IsSet = True
            _Modified = False
        End Sub

        ''' <summary>The item's value must be produced again.</summary>
        Friend Sub MarkObsolete()
            _Modified = True
        End Sub

#End Region

#Region " Results "

        ''' <summary>The page's default culture is stored as "ALL", the culture zenleTro reads a page's score in.</summary>
        Private Shared Function _BufferCulture(ByVal culture As String) As String
            If String.IsNullOrEmpty(culture) OrElse culture = "DEFAULT" Then Return "ALL"
            Return culture
        End Function

        Friend Function GetTResult(ByVal serial As String, Optional ByVal culture As String = "DEFAULT") As TResult
            Return Manager.DBResBuffer.GetTResult(serial, _BufferCulture(culture))
        End Function

        ''' <summary>
        ''' Writes one item of a result: its description, the elements concerned, its score (1 bad ..
        ''' 100 good) and weight (-1 keeps the registered one).
        ''' </summary>
        Friend Function AddTResultItem(ByVal tr As TResult, ByVal itemSerial As String, ByVal descr As String, Optional ByVal elemIDs As String = "", Optional ByVal score As Integer = 1, Optional ByVal weight As Integer = -1) As TResultItem
            If tr Is Nothing Then Return Nothing
            Dim buffer As DBResultsBuffer = Manager.DBResBuffer
            Dim item As TResultItem = buffer.GetTResultItem(itemSerial, tr.Serial, DBResultsBuffer.CultureFromSerial(tr.Serial, True))
            If item Is Nothing Then Return Nothing
            buffer.SetTResultItem(item, descr, elemIDs, score, weight)
            Return item
        End Function

        Friend Function AddTResultItem(ByVal resultSerial As String, ByVal culture As String, ByVal itemSerial As String, ByVal descr As String, ByVal elemIDs As String, ByVal score As Integer, ByVal weight As Integer) As TResultItem
            Return AddTResultItem(GetTResult(resultSerial, culture), itemSerial, descr, elemIDs, score, weight)
        End Function

        ''' <summary>An item that breaks the rule (score 1).</summary>
        Friend Function AddTRI_Bad(ByVal resultSerial As String, ByVal culture As String, ByVal itemSerial As String, ByVal descr As String, ByVal weight As Integer, Optional ByVal elemIDs As String = "") As TResultItem
            Return AddTResultItem(resultSerial, culture, itemSerial, descr, elemIDs, 1, weight)
        End Function

        Friend Function AddTRI_Bad(ByVal tr As TResult, ByVal itemSerial As String, ByVal descr As String, ByVal weight As Integer, Optional ByVal elemIDs As String = "") As TResultItem
            Return AddTResultItem(tr, itemSerial, descr, elemIDs, 1, weight)
        End Function

        ''' <summary>An item that meets the rule (score 100).</summary>
        Friend Function AddTRI_Good(ByVal resultSerial As String, ByVal culture As String, ByVal itemSerial As String, ByVal descr As String, ByVal weight As Integer, Optional ByVal elemIDs As String = "") As TResultItem
            Return AddTResultItem(resultSerial, culture, itemSerial, descr, elemIDs, 100, weight)
        End Function

        Friend Function AddTRI_Good(ByVal tr As TResult, ByVal itemSerial As String, ByVal descr As String, ByVal weight As Integer, Optional ByVal elemIDs As String = "") As TResultItem
            Return AddTResultItem(tr, itemSerial, descr, elemIDs, 100, weight)
        End Function

        ''' <summary>An information item, outside the score.</summary>
        Friend Function AddTRI_Info(ByVal resultSerial As String, ByVal culture As String, ByVal itemSerial As String, ByVal descr As String, ByVal elemIDs As String) As TResultItem
            Return AddTResultItem(resultSerial, culture, itemSerial, descr, elemIDs, 0, 0)
        End Function

#End Region

    End Class

End Namespace
