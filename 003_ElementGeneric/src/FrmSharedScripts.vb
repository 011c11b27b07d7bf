' Shows every shared-script enum value in a checked list, labelled with a version number and
' pre-checked when the data's shared-script collection already contains it. Loading fills the
' list, and closing rewrites the collection from the checked items, so choices reach the data only
' when the form closes.
Imports zenleTro.WebElement.Common
Public Class FrmSharedScripts

    Private _GData As GData

    ''' <summary>
    ''' Pairs a display label with its enum value; ToString returns the label, which the checked
    ''' list box uses as the item text.
    ''' </summary>
    Private Class CheckItem
        Private ReadOnly _Name As String
        Private ReadOnly _Value As EnuSharedScript
        Sub New(name As String, value As EnuSharedScript)
            _Name = name
            _Value = value

        End Sub
        Public ReadOnly Property Name As String
            Get
                Return _Name
            End Get
        End Property
        Public ReadOnly Property Value As EnuSharedScript
            Get
                Return _Value
            End Get
        End Property
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Sub New(gData As GData)


        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _GData = gData
        ' Lets the list box take any height instead of snapping to whole rows.
        CheckedListBox.IntegralHeight = False

    End Sub

    Private Sub FrmSharedScripts_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Save()
    End Sub
    Private Sub FrmSharedScripts_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadList()
    End Sub

    Private Sub Save()
        ' Clearing first means unchecked values are dropped and each checked value is added once.
        _GData.SharedScript.Clear()
        For Each item As CheckItem In CheckedListBox.CheckedItems
            _GData.SharedScript.Add(item.Value)
        Next
    End Sub

    ''' <summary>
    ''' Values not listed fall back to 1.0; for example, servicesV100 appears as "servicesV100
    ''' 2.83".
    ''' </summary>
    Function GetSharedScriptVersion(item As EnuSharedScript) As Version
        Select Case item
            Case EnuSharedScript.servicesBooleanV1001
                Return New Version("1.10.3")
            Case EnuSharedScript.actionBooleanV100
                Return New Version("1.10.3")
            Case EnuSharedScript.servicesV100
                Return New Version("2.83")
            Case Else
                Return New Version("1.0")
        End Select
    End Function

    Private Sub LoadList()
        CheckedListBox.Items.Clear()
        For Each item As EnuSharedScript In [Enum].GetValues(GetType(EnuSharedScript))
            Dim tmp = item.ToString & " " & GetSharedScriptVersion(item).ToString
            CheckedListBox.Items.Add(New CheckItem(tmp, item), _GData.SharedScript.Contains(item))
        Next

    End Sub

End Class
