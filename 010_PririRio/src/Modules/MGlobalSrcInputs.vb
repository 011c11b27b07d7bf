' Project-wide module with no inputs that declares the global data items (project config, link
' map, .htaccess, web fonts and three trigger items), all registered under an empty target.
' Process loads the project configuration first and stops if that fails. It then scans the
' web-fonts file and parses .htaccess redirections, and checks neither result. Other modules in
' this document list these global items, such as ProjectLinkMap, ProjectWebFonts and
' ProjectHtAccess, among their inputs.
Imports PririRio.DataItems
Imports zenleTro.Main

Namespace Modules
    <Serializable()> _
    Friend Class MGlobalSrcInputs
        Inherits ModuleBase
        Public Const cID As String = "GlobalSources"
        Public Const cAlgVersion As Integer = 1

        ''''''''''''''''''''''''''''''''''''''''''
        '' Declare IOs    
        Public Overrides ReadOnly Property ID() As Object
            Get
                Return cID
            End Get
        End Property

        Public Overrides Function ListInputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing, Optional ByVal onlyIndispensable As Boolean = False) As List(Of String)
            ' Declares no inputs at all, so the list is returned untouched and may be Nothing.
            Return accDataItemIDs
        End Function

        Public Overrides Function ListOutputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing) As List(Of String)
            If (accDataItemIDs Is Nothing) Then accDataItemIDs = New List(Of String)()
            ' Every output uses an empty target rather than processTarget, so these items belong
            ' to the project and not to a page.
            AddDataItemToList("ProjConfig", accDataItemIDs, "", False)
            AddDataItemToList("ProjectLinkMap", accDataItemIDs, "", False)
            AddDataItemToList("ProjectHtAccess", accDataItemIDs, "", False)
            AddDataItemToList("ProjectWebFonts", accDataItemIDs, "", False)
            AddDataItemToList("TriggerTI_WMT", accDataItemIDs, "", False)
            AddDataItemToList("TriggerTI_Various", accDataItemIDs, "", False)
            AddDataItemToList("TriggerTI_Res", accDataItemIDs, "", False)
            Return accDataItemIDs
        End Function
        ''''''''''''''''''''''''''''''''''''''''''
        '' The current algorithm version depending on the branch where the code is.  
        Protected Overrides Function ModuleAlgRealVersion() As Integer
            Return cAlgVersion
        End Function
        ''''''''''''''''''''''''''''''''''''''''''
        '' PROCESSING        
        ''''''''''''''''''''''''''''''''''''''''''
        Protected Overrides Function Process() As Boolean
            Dim dProjConfig As DIProjConfig = Me("ProjConfig", True)
            ' Configuration is the only step whose failure aborts the module.
            If Not dProjConfig.Process() Then
                Return False
            End If

            Dim ofontsData As DIWebFonts = Me("ProjectWebFonts", True)
            ' No result is checked here or for the .htaccess parse, so the module still returns
            ' True whatever these two calls report.
            ofontsData.ScanFontsFile()

            Dim dHtAccess As DIHtAccess = Me("ProjectHtAccess", True)
            dHtAccess.ParseRedirections()

            Return True
        End Function
    End Class

End Namespace
