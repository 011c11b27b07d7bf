' Base class for analysis modules that run once per target and skip work when nothing they depend
' on has changed. Run is the entry point: it sets the target and asks OnStartRun to compare the
' inputs and the algorithm version with the last run. When no recalculation is indicated, it falls
' back on buffered database results; otherwise it calls the subclass Process between the result
' buffer's before and after hooks. OnEndRun then marks each output as changed or unchanged and
' records the analysis version, which the next OnStartRun compares against. Data items are looked
' up through the manager's data item manager, with the target ID appended to the ID where
' requested.
Imports ZenleTro.Generic
Imports PririRio.DataItems

Namespace Modules
#Const V1DoNotDetectPreviousResults = False

    ''' <summary>an engine module is a functional element that uses the Guideline Engine and ZenleTro. A module typically includes a DoProcess() to perform the main process (following the module design used by the Kernel or ModuleManager)
    ''' </summary>
    <Serializable()> _
    Public MustInherit Class ModuleBase
#Region " Object internals and properties "
        Private _Manager As ModuleManager

        ''' <summary>link to the Project associated to the current Module</summary>
        Friend Property Manager() As ModuleManager
            Get
                ' If no manager was assigned, the getter takes the manager for "DefaultProject"
                ' and caches it; a later Set replaces it.
                If _Manager Is Nothing Then
                    _Manager = ModuleManager.GetManager("DefaultProject")
                End If
                Return _Manager
            End Get
            Set(ByVal value As ModuleManager)
                _Manager = value
            End Set
        End Property

        ''' <summary>indicates which object/file will be processed by the module - is added to all dataitem IDs when retrieving a DataItem (ex: a webpage ID is used as a target for most operations)
        ''' </summary>
        Protected _TargetID As String

        ''' <summary>the list of all data item input IDs (including return values of inputs), processed for the current analysis run
        ''' </summary>
        <NonSerialized()> Protected CurrentInputs As List(Of String)
        ''' <summary>a list of inputs that should not update the module at next analysis (updates are still detected but without triggering another processing)
        ''' </summary>
        <NonSerialized()> Protected NoUpdateInputs As Dictionary(Of String, Boolean)
        ''' <summary>the list of all data item output IDs, processed for the current analysis run
        ''' </summary>
        <NonSerialized()> Protected CurrentOutputs As List(Of String)

        ''' <summary>Indicates the latest analysis version for which the module was executed
        ''' </summary>
        Protected _LastRunAnalysisVersion As Integer
        ''' <summary>
        ''' Set together with the run version through LastRunAnalysisVersion, or alone through
        ''' LastResultsVersion; ForceNextRecalculation resets it to 0.
        ''' </summary>
        Protected _LastResultsVersion As Integer

        ''' <summary>resulting values from the last run
        ''' </summary>
        Private _ResultsLastTime As Integer

        ''' <summary>
        ''' Holds the last value seen from ModuleAlgRealVersion. It starts at 0, so the first
        ''' IsAlgUpdated call returns True unless the real version is 0.
        ''' </summary>
        Private _ModuleAlgVersion As Integer

        ''' <summary>tags if the DoProcess was executed at least once</summary>
        Private _NotFirstCall As Boolean
#End Region

#Region " Shared properties "
#Region " Must be implemented in subclasses "
        ''' <summary>identifier of the module</summary>
        Public MustOverride ReadOnly Property ID() As Object
        ''' <summary>returns the real internal number to define the current version of the alg </summary>
        Protected MustOverride Function ModuleAlgRealVersion() As Integer
        ''' <summary>Processes a new request in this module
        ''' </summary>
        Protected MustOverride Function Process() As Boolean
#End Region
#End Region

#Region " Shared Shortcuts "
        ''' <summary>access a data item by its ID + target
        ''' </summary>
        Default Protected ReadOnly Property DataItem(ByVal id As String, Optional ByVal addTarget As Boolean = True) As PririRio.DataItems.DataItemBase
            Get
                ' Example: id "X" with target "page:1" becomes "X.page:1". When addTarget is False
                ' or the target is empty, the id is used unchanged.
                If addTarget AndAlso Not String.IsNullOrEmpty(_TargetID) Then _
                    id = id & "." & _TargetID

                '--- returns the DI
                Return Manager.LinkedDIManager.Item(id)
            End Get
        End Property

#End Region

#Region " Run processing model "
        Friend Property TargetID() As String
            Get
                ' The getter turns Nothing into an empty string; code that reads _TargetID
                ' directly can still see Nothing.
                If _TargetID Is Nothing Then
                    _TargetID = ""
                End If
                Return _TargetID
            End Get
            Set(ByVal Value As String)
                _TargetID = Value
            End Set
        End Property

        ''' <summary>
        ''' Example: ID "M" with target "page:1" gives "M.page:1", and an empty target gives ID
        ''' alone.
        ''' </summary>
        Friend ReadOnly Property FullID() As String
            Get
                If String.IsNullOrEmpty(TargetID) Then
                    Return ID
                Else
                    Return String.Concat(ID, ".", TargetID)
                End If
            End Get
        End Property

        Friend ReadOnly Property LinkedOEPage() As OEPage
            Get
                ' Only targets beginning with "page:" map to a page. Run relies on a Nothing
                ' result here to skip its stop-analysis checks.
                If String.IsNullOrEmpty(_TargetID) OrElse Not (_TargetID.StartsWith("page:")) Then Return Nothing

                Return Manager.GetOEPage(_TargetID)
            End Get
        End Property

        Friend ReadOnly Property LinkedOEProject() As OEProject
            Get
                Return Manager.GetOEProject()
            End Get
        End Property

        Friend Property GeneratedResultsLastTime() As Integer
            Get
                Return _ResultsLastTime
            End Get
            Set(ByVal value As Integer)
                _ResultsLastTime = value
            End Set
        End Property

#If Not V1DoNotDetectPreviousResults Then
        ''' <summary>
        ''' The setter also overwrites _LastResultsVersion, so recording a run moves the results
        ''' version as well; LastResultsVersion can then be changed on its own.
        ''' </summary>
        Public Property LastRunAnalysisVersion As Integer
            Get
                Return _LastRunAnalysisVersion
            End Get
            Set(value As Integer)
                _LastRunAnalysisVersion = value
                _LastResultsVersion = value
            End Set
        End Property

        Public Property LastResultsVersion() As Integer
            Get
                Return _LastResultsVersion
            End Get
            Set(value As Integer)
                _LastResultsVersion = value
            End Set
        End Property
#End If

        ''' <summary>
        ''' Clearing _NotFirstCall makes the next Run process whatever the input state. Zeroing the
        ''' run version makes inputs compare against version 0. The stored algorithm version is left
        ''' untouched.
        ''' </summary>
        Public Sub ForceNextRecalculation()
            _NotFirstCall = False
            GeneratedResultsLastTime = 0
            _LastResultsVersion = 0
            _LastRunAnalysisVersion = 0
        End Sub

        ''' <summary>Executes the Module subtasks.
        ''' </summary>
        ''' <remarks>PageID could be passed to the process method in case we do not want any page specificity assigned to the module (we could also assign a generic Id to _TargetID)
        ''' </remarks>
        Public Function Run(Optional ByVal processTarget As String = Nothing) As Boolean
            Console.LogX("Run " & ID & ":" & processTarget)
            zenleTro.Tools.Various.PerfTest.A(" Module.RUN " & ID)
            Try
                ' Passing Nothing keeps the previous target, while an empty string replaces it.
                If Not processTarget Is Nothing Then
                    _TargetID = processTarget
                End If

                If Manager.GetOEProject() Is Nothing Then
                    Return False
                End If

                ' Unset inputs end the run with False before any processing; the Finally block
                ' still marks the module as called.
                Dim enuStartRR As EnuStartRunResult = OnStartRun()
                If enuStartRR = EnuStartRunResult.InputsUnset Then
                    Return False
                End If

                ' The first call processes even when inputs are unchanged.
                Dim isMustProcess As Boolean = (enuStartRR = EnuStartRunResult.InputsModified OrElse Not _NotFirstCall)
                If Not isMustProcess Then
#If Not V1DoNotDetectPreviousResults Then
                    ' With no recalculation indicated, the module tries to reuse stored results.
                    ' If loading them or updating their versions fails, processing is forced, but
                    ' only when every input is set; otherwise Run returns False.
                    If Not Manager.LinkedDIManager.DBResBuffer.GetModuleLastResultsWhenNoRecalculation(Me) Then
                        isMustProcess = True
                    ElseIf Not Manager.LinkedDIManager.DBResBuffer.UpdateVersionsOfPreviousResultsWhenNoRecalculation(Me) Then
                        isMustProcess = True
                    End If

                    If isMustProcess Then
                        If Not TestAllInputsSet() Then
                            Return False
                        End If
                    End If
#End If
                End If


                If isMustProcess Then
                    Dim bbError As Boolean = False
                    Try
                        ' The before hook runs inside the Try, and the after hook runs below
                        ' whether Process returns False or throws, so the buffer sees both calls.
                        Manager.LinkedDIManager.DBResBuffer.OnBeforeProcessModule(Me)

                        If Not Me.Process() Then bbError = True
                    Catch ex As Exception
#If Not DISABLE_SILENT_DIMANAGER_INTERNALCATCHS Then
                        ' While the linked page is flagged to stop analysis, the exception is only
                        ' logged and not captured as a bug.
                        If LinkedOEPage IsNot Nothing AndAlso LinkedOEPage.IsStopAnalysis Then
                            Console.Log("EXCEPTION (not sent to OE), probably due to failed page source reading", True)
                        Else
                            Console.BugCapture(ex, "Exception in Process() module " & ID & ".", True)
                        End If

                        bbError = True
#End If
                    End Try


                    ' OnEndRun is skipped after a failure. Outputs then keep the state OnStartRun
                    ' gave them, and LastRunAnalysisVersion is not advanced.
                    If Not bbError Then
                        If Not OnEndRun() Then bbError = True
                    End If

                    ' A stop flag records the "ER_SRC" error on the target's page errors item even
                    ' after a successful Process; it does not change the return value.
                    If LinkedOEPage IsNot Nothing AndAlso LinkedOEPage.IsStopAnalysis Then
                        GenerateError(My.Res.Analysis._0226, "ER_SRC")
                    End If

                    Dim tDIM As DIManager = Manager.LinkedDIManager
                    If tDIM IsNot Nothing Then
                        tDIM.DBResBuffer.OnAfterProcessModule(Me)
                    End If

                    Return Not bbError
                End If

                ' No processing was needed, so the earlier results stand as a success.
                Return True
            Catch ex As Exception
                Console.BugCapture(ex, Nothing, True)
            Finally
                zenleTro.Tools.Various.PerfTest.A(" Module.RUN " & ID)
                Console.LogX("Run end " & ID & ":" & processTarget)
                ' This runs on every exit, including the early False returns, so later runs no
                ' longer get the forced first-call processing.
                _NotFirstCall = True
            End Try
            ' Reached only after the outer Catch.
            Return False
        End Function

        ''' <summary>
        ''' Returns True only for a non-empty target beginning with "page:"; the ByRef argument is
        ''' not modified.
        ''' </summary>
        Protected Function PageTargetSuffix(ByRef processTarget As String) As Boolean
            If Not String.IsNullOrEmpty(processTarget) Then
                If processTarget.StartsWith("page:") Then Return True
            End If

            Return False
        End Function

        ''' <summary>add an id (that can be used by both the list in input and output)
        ''' </summary>
        Protected Sub AddDataItemToList(ByVal id As String, ByVal accDataItemIDs As List(Of String), Optional ByVal idSuffix As String = "", Optional ByVal ignoreUpdate As Boolean = False)
            ' Example: id "Title" with suffix "page:1" becomes "Title.page:1". A duplicate id is
            ' skipped, so ignoreUpdate is not applied to it.
            If Not String.IsNullOrEmpty(idSuffix) Then
                id &= "." & idSuffix
            End If

            If Not accDataItemIDs.Contains(id) Then
                accDataItemIDs.Add(id)
                If ignoreUpdate Then
                    MarkInput_NoAffectUpdate(id)
                End If
            End If
        End Sub

        Protected Sub MarkInput_NoAffectUpdate(ByVal fullID As String)
            ' Requires NoUpdateInputs to exist; OnStartRun creates or clears it before calling
            ' ListInputs, which is where subclasses add marks.
            NoUpdateInputs.Item(fullID) = True
        End Sub

        ''' <summary>check@update the module version
        ''' </summary>
        ''' <returns>True if the version was updated, False if it was up to date
        ''' </returns>
        Private Function IsAlgUpdated() As Boolean
            Dim realVersion As Integer
            realVersion = ModuleAlgRealVersion()

            ' Any difference, higher or lower, counts as an update. The stored value is replaced
            ' at once, so the next call returns False.
            If realVersion <> _ModuleAlgVersion Then
                _ModuleAlgVersion = realVersion
                Return True
            End If

            'UP-TO-DATE
            Return False
        End Function

        ''' <summary>register an error for this analysis, which is held in DIPageAnalysisErrors
        ''' </summary>
        Private Sub GenerateError(ByVal errorMsg As String, ByVal errorID As String)
            Try
                ' With the target appended, errors go to a per-target item such as
                ' "PageErrors.page:1".
                Dim DIFailReport As DIPageAnalysisErrors = DataItem(DIPageAnalysisErrors.cID, True)
                Dim tCultures As List(Of String) = Manager.GetProjectCultures
                DIFailReport.AddError(errorMsg, errorID, tCultures)
            Catch ex As Exception
                ' A failure here is only logged, and Run carries on.
                Console.Log(" * Error while generating failure report", True)
            End Try
        End Sub

#End Region

#Region " Params "
        ''' <returns>list of DataItem IDs
        ''' </returns>
        Public Overridable Function ListInputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing, Optional ByVal onlyIndispensable As Boolean = False) As List(Of String)
            ' The base returns the accumulator unchanged, which is Nothing when no list is passed;
            ' OnStartRun then treats the module as having no inputs.
            Return accDataItemIDs
        End Function

        ''' <summary>indicates the module will generate values for these DataItem IDs
        ''' </summary>
        ''' <returns>list of DataItem IDs
        ''' </returns>
        Public Overridable Function ListOutputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing) As List(Of String)
            Return accDataItemIDs
        End Function
#End Region

        Protected Enum EnuStartRunResult
            InputsUnset
            InputsModified
            InputsUnchanged
        End Enum

        ''' <summary>
        ''' Decides whether Process must run. It checks the algorithm version first, then each
        ''' listed input against LastRunAnalysisVersion, and then any output still on its first run.
        ''' It prepares every output for change testing, or marks every output unchanged, to match
        ''' that decision.
        ''' </summary>
        Protected Function OnStartRun() As EnuStartRunResult
            CurrentOutputs = Nothing

            Dim dataMgr As DIManager = Manager.LinkedDIManager

            Dim hasModifiedInputs As Boolean
            If NoUpdateInputs Is Nothing Then
                NoUpdateInputs = New Dictionary(Of String, Boolean)
            Else
                ' Cleared before ListInputs so that only marks made during this listing apply.
                NoUpdateInputs.Clear()
            End If
            CurrentInputs = ListInputs(Nothing, Me._TargetID, True)
            ' Only the input branch below recomputes this value. With an unchanged algorithm and
            ' no inputs, or no more inputs than no-update marks, the module counts as modified.
            hasModifiedInputs = True
            If IsAlgUpdated() Then
                'STEP project version updated
                hasModifiedInputs = True

                Console.LogX("  =2 " & ID & " alg version changed - recalculate=")
            Else
                If CurrentInputs IsNot Nothing _
            AndAlso CurrentInputs.Count > 0 _
            AndAlso CurrentInputs.Count > NoUpdateInputs.Count _
                Then
                    ' Starts True on the first call or when the analysis version is 1 or lower;
                    ' otherwise only changed inputs without a no-update mark set it.
                    hasModifiedInputs = Not _NotFirstCall _
                        Or Manager.AnalysisVersion <= 1 _
                        Or False

                    For Each itDIID As String In CurrentInputs
                        Dim diInput As DataItemBase = dataMgr(itDIID)
                        Dim changeDetected As Boolean = Not diInput.IsUnchanged(Me.LastRunAnalysisVersion)
                        ' An input with a no-update mark cannot make the module modified, but a
                        ' change to it is still logged and still checked for being unset.
                        Dim isUpdating As Boolean = Not NoUpdateInputs.ContainsKey(itDIID) AndAlso changeDetected
                        hasModifiedInputs = hasModifiedInputs OrElse isUpdating

                        If changeDetected Then
                            If Not diInput.IsSet Then
                                Console.LogX("  =--" & itDIID & " changed and UNSET=")
                                ' Any changed input that is unset returns at once, before the
                                ' outputs are touched, even if it has a no-update mark.
                                Return EnuStartRunResult.InputsUnset
                            End If
                            Console.LogX("  =1 " & itDIID & " changed" & IIf(NoUpdateInputs.ContainsKey(itDIID), " but no trigger recalc " & ID, " - recalc " & ID))
                        Else
                            Console.LogX("  =0 " & itDIID & " same=")
                        End If
                    Next
                End If
            End If

            '--- loads or generates a list of outputs
            CurrentOutputs = ListOutputs(Nothing, Me._TargetID)
            If CurrentOutputs IsNot Nothing AndAlso CurrentOutputs.Count > 0 Then
                ' An output still on its first run forces processing even when every input is
                ' unchanged.
                If Not hasModifiedInputs Then
                    For Each itDIID As String In CurrentOutputs
                        Dim diOutput As DataItemBase = dataMgr(itDIID)
                        If Not hasModifiedInputs AndAlso diOutput.FirstRun Then
                            hasModifiedInputs = True
                        End If
                    Next
                End If

                For Each itDIID As String In CurrentOutputs
                    Dim diOutput As DataItemBase = dataMgr(itDIID)

                    ' Each output is either prepared for change testing or marked unchanged before
                    ' Process runs.
                    If hasModifiedInputs Then
                        diOutput.OnBeforeAnalyse_PrepareForModifiedTest()
                    Else
                        diOutput.MarkUnchanged()
                    End If
                Next
            End If

            If Not hasModifiedInputs Then
                Return EnuStartRunResult.InputsUnchanged
            End If

            Return EnuStartRunResult.InputsModified
        End Function

        Private Function TestAllInputsSet() As Boolean
            Dim dataMgr As DIManager = Manager.LinkedDIManager

            ' Reuses the list built by OnStartRun and lists the inputs again only when that list
            ' is missing or empty.
            If CurrentInputs Is Nothing OrElse CurrentInputs.Count < 1 Then
                CurrentInputs = ListInputs(Nothing, Me._TargetID, True)
            End If
            For Each itDIID As String In CurrentInputs
                Dim diInput As DataItemBase = dataMgr(itDIID)
                If Not diInput.IsSet Then
                    Console.LogX("  =--" & itDIID & " UNSET (when last results failed from DB and need recalculate module)=")

                    Return False
                End If
            Next
            Return True
        End Function


        Protected Function OnEndRun() As Boolean
            Try
                If CurrentOutputs IsNot Nothing AndAlso CurrentOutputs.Count > 0 Then
                    Dim dataMgr As DIManager = Manager.LinkedDIManager
                    If dataMgr Is Nothing Then Return False

                    For Each itDIID As String In CurrentOutputs
                        Dim diOutput As DataItemBase = dataMgr(itDIID)

                        Dim tModified As Boolean = diOutput.OnAfterAnalyse_IsModified

                        ' When the analysis version is 1 or lower, each output is marked as
                        ' changed whether or not it reports a modification.
                        If tModified OrElse Manager.AnalysisVersion <= 1 Then
                            diOutput.MarkChangeApplied()
                        Else
                            diOutput.MarkUnchanged()
                        End If

                        ' Clearing FirstRun stops this output from forcing processing in later
                        ' OnStartRun calls.
                        diOutput.FirstRun = False
                    Next
                End If
            Catch ex As Exception
                Console.BugCapture(ex, Nothing, True)
                Return False
            End Try
#If Not V1DoNotDetectPreviousResults Then
            ' Reached only when no exception occurred, so a failed end leaves the previous version
            ' in place for the next comparison.
            LastRunAnalysisVersion = Manager.AnalysisVersion
#End If
            Return True
        End Function
    End Class
End Namespace
