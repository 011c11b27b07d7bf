' Defines trigger data items that link an analysis to named technical inputs, plus a data item
' that collects page analysis errors. Each trigger class returns a constant ID from UniqueID and
' an input serial from GetTInputSerial to its base class. The Resources trigger also builds a
' database-backed input on demand and rewrites it when that input reports it needs an update. The
' error item registers one error result type and adds an entry for each culture when a new error
' is accepted.
Namespace DataItems

#Region " Technical triggers definition "
#Region " TInput Trigger - WMT "
    <Serializable()> _
    Friend Class DITrigger_TInputWMT
        Inherits DITrigger_TInput_Base

        Public Const cID As String = "TriggerTI_WMT"

        Public Sub New()
        End Sub
        Public Overrides Function UniqueID() As String
            Return cID
        End Function

        Friend Overrides Function GetTInputSerial() As String
            Return "WMT"
        End Function
    End Class
#End Region

#Region " TInput Trigger - VarsOtherThanSEO and SEO "
    ''' <summary>For OE Analysis with non-search engine flaws (performance, content and meta SEO)
    ''' </summary>
    <Serializable()> _
    Friend Class DITrigger_TInputVarious
        Inherits DITrigger_TInput_Base

        Public Const cID As String = "TriggerTI_Various"

        Public Sub New()
        End Sub
        Public Overrides Function UniqueID() As String
            Return cID
        End Function

        ''' <summary>
        ''' The serial here is "ProjPageRank", which does not match the class name, so any lookup by
        ''' serial must use this exact string.
        ''' </summary>
        Friend Overrides Function GetTInputSerial() As String
            Return "ProjPageRank"
        End Function
    End Class
#End Region

#Region " TInput Trigger - Resources "
    <Serializable()> _
    Friend Class DITrigger_Resources
        Inherits DITrigger_TInput_Base

        Public Const cID As String = "TriggerTI_Res"

        Public Sub New()
        End Sub
        Public Overrides Function UniqueID() As String
            Return cID
        End Function

        ''' <summary>
        ''' This equals TInputResources.CSerial, so the trigger's serial and the nested input it
        ''' writes name the same input; changing only one would point them at different inputs.
        ''' </summary>
        Public Const CTInputID As String = "Resources"
        Friend Overrides Function GetTInputSerial() As String
            Return CTInputID
        End Function

        ''' <summary>
        ''' A database input whose update interval is set to 400 weeks, and whose update stores only
        ''' a constant value.
        ''' </summary>
        Private Class TInputResources
            Inherits zenleTro.PririRio.TInputDB

            Friend Const CSerial As String = "Resources"
            Public Sub New(ByVal sqlCommand As System.Data.SQLite.SQLiteCommand)
                MyBase.New(CSerial, sqlCommand)

                UpdateInterval_Weeks = 400
            End Sub

            Protected Overrides Function UpdateDataOrFiles() As Boolean
                ' The stored value is constant, and returning True reports the update as
                ' successful.
                SetData("1", True)
                Return True
            End Function
        End Class

        ''' <summary>
        ''' Builds the input anew from the manager's SQL command on each call. It returns True only
        ''' when IsNeedUpdate is True; in that case it updates and writes to the database first.
        ''' Otherwise nothing is written and the trigger reports itself unmodified.
        ''' </summary>
        Friend Overrides Function OnAfterAnalyse_IsModified() As Boolean
            Dim modified As Boolean = False
            Dim tiData As New TInputResources(Manager.SqlCommand)
            If tiData.IsNeedUpdate Then
                modified = True

                ' The update runs before WriteToDB so that the written record holds the refreshed
                ' data.
                tiData.UpdateIfTime(Manager.SqlCommand)
                tiData.WriteToDB(Manager.SqlCommand, True, zenleTro.PririRio.TInputBase.EnuWriteMode.Normal)
            End If
            Return modified
        End Function
    End Class
#End Region

#End Region

#Region " Page analysis errors "
    <Serializable()> _
    Friend Class DIPageAnalysisErrors
        Inherits DataItemBase

        Public Const cID As String = "PageErrors"

        Protected Overrides Sub RegisterTResults()
            ' The "ERROR_" prefix matches TRSerials.ErrorsPref and the prefix AddError passes to
            ' AddTRI_Bad, so added errors fall under this registered result type.
            ParamsTResult.RegisterTitle_Type_Token_Addr("ERROR_", My.Res.Analysis._0225, My.Res.Analysis._0225, EnuIconType.Error, "", "1", False)
        End Sub

        Public Sub New()
        End Sub

        Public Overrides Function UniqueID() As String
            Return cID
        End Function

        ''' <summary>
        ''' Checks if the error was already processed. If not, adds it to our database
        ''' </summary>
        Public Function AddError(ByVal errorMsg As String, ByVal errorID As String, ByVal allCultures As List(Of String)) As Boolean
            ' When GLTools.S0m returns True for this message and ID, nothing is added and the
            ' method returns False.
            If GLTools.S0m(errorMsg, errorID, "1", "1") Then
                Return False
            End If

            Dim tCul As String
            ' Adds one bad result per culture, each with the same value 1000000000. An empty
            ' culture list adds nothing but still returns True.
            For Each tCul In allCultures
                AddTRI_Bad("ERROR_", tCul, errorID, errorMsg, 1000000000, "")
            Next
            Return True
        End Function

        Class TRSerials
            ''' <summary>
            ''' The same text appears as literals in RegisterTResults and AddError, which do not
            ''' read this constant, so editing it here alone does not change them.
            ''' </summary>
            Public Const ErrorsPref As String = "ERROR_"
        End Class
    End Class
#End Region
End Namespace
