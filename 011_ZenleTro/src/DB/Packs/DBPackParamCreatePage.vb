' Defines a pack parameter that holds the path of a page the pack creates; it stores, edits and
' prints that path but has nothing to push onto the pack when applied.
Imports zenleTro.DB.Actions
Imports zenleTro.WebElement

Namespace DB.Packs

    ''' <summary>Paramètre de pack permettant de spécifier le nom donné à une page générée par le pack
    ''' </summary>
    <Serializable>
    Public Class DBPackParamCreatePage
        Inherits DBPackParamBase

        ''' <summary>
        ''' Reads back as an empty string when it was never set, so PrintValue and
        ''' MustBeSet_CantProceed never receive Nothing.
        ''' </summary>
        Private _PagePath As String
        Public Property PagePath() As String
            Get
                If _PagePath Is Nothing Then _PagePath = ""
                Return _PagePath
            End Get
            Set(value As String)
                _PagePath = value
            End Set
        End Property

        Protected Overrides Function CloneParam(pack As DBElementPack, ds As PageDynStructure, Optional cp As DBPackParamBase = Nothing) As DBPackParamBase
            Dim p = DirectCast(cp, DBPackParamCreatePage)
            If p Is Nothing Then p = New DBPackParamCreatePage
            p = DirectCast(MyBase.CloneParam(pack, ds, p), DBPackParamCreatePage)
            p.PagePath = PagePath
            Return p
        End Function

        ''' <summary>
        ''' Returns True without doing anything, because the path is only stored here.
        ''' </summary>
        Public Overrides Function ApplyToPackOrPage() As Boolean
            Return True
        End Function

        Public Overrides Function PrintValue(Optional modeExpert As Boolean = False, Optional culture As String = "DEFAULT") As String
            Return PagePath
        End Function

        ''' <summary>
        ''' Exits before marking the parameter modified when the control's text already equals the
        ''' path.
        ''' </summary>
        Public Overrides Sub SetValueFromControl(c As Windows.Forms.Control, Optional culture As String = Nothing)
            Dim p = c.Text
            If PagePath = p Then Exit Sub
            PagePath = p
            ModifiedByUserOrSample = True
        End Sub

        ''' <summary>
        ''' Returns 2 when S0(PagePath) is true, and 0 otherwise.
        ''' </summary>
        Public Overrides Function MustBeSet_CantProceed() As Integer
            If S0(PagePath) Then Return 2
            Return 0
        End Function
    End Class

End Namespace
