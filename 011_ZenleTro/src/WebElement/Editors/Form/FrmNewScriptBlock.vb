' Dialog that creates a hidden script element on a page. The constructor stores the page and the
' initial script type and position. On load, both combo boxes are filled with every enum value and
' those initial values are preselected. OK runs Save, which adds the element, looks it up by its
' returned ID, optionally renames it, and copies the chosen type and position into its script
' block. The caller then reads NewElement after an OK result.
Imports zenleTro.WebElement.Common
Imports zenleTro.WebSite
Imports zenleTro.WebElement.Elements.Interactivity
Imports zenleTro.WebElement.Elements


Namespace WebElement.Editors.Form
Public Class FrmNewScriptBlock
    Private _Page As Page
    Private _ScriptType As EnuScriptType
    Private _ScriptPosition As EnuScriptPosition

    ''' <summary>
    ''' Stays Nothing until Save runs, so it is meaningful only after the dialog returns OK.
    ''' </summary>
    Friend ReadOnly Property NewElement As ElementBase

    Public Sub New(page As Page, scriptType As EnuScriptType, scriptPosition As EnuScriptPosition)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _Page = page
        _ScriptType = scriptType
        _ScriptPosition = scriptPosition

    End Sub

    Private Sub FrmNewScriptBlock_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadCBEType()
        LoadCBEPosition()
    End Sub


    Private Sub LoadCBEType()
        CBEType.Properties.Items.Clear()

        For Each value In [Enum].GetValues(GetType(EnuScriptType))
            CBEType.Properties.Items.Add(value)
        Next

        ' Assigning after the list is filled makes the constructor's value the default choice.
        CBEType.SelectedItem = _ScriptType
    End Sub

    Private Sub LoadCBEPosition()
        CBEPosition.Properties.Items.Clear()

        For Each value In [Enum].GetValues(GetType(EnuScriptPosition))
            CBEPosition.Properties.Items.Add(value)
        Next

        CBEPosition.SelectedItem = _ScriptPosition
    End Sub

    Private Sub Save()
        ' The page returns only the new element's ID string, so the element itself must be fetched
        ' next.
        Dim idElement As String = _Page.AddElementByType("WebElement.Elements.Interactivity.WEScriptHidden", "XBody", "Hidden", Nothing, -1, -1, -1, 0, 0)

        _NewElement = _Page.FindElementByID(idElement)

        ' An empty name box keeps whatever name the page gave the element when it was added.
        If Not String.IsNullOrEmpty(TEName.Text) Then
            _NewElement.Name = TEName.Text
        End If

        ' ScriptBlock is reached through late binding on Object, which needs Option Strict Off and
        ' fails at run time if the element lacks that member.
        Dim block As ScriptBlock = CObj(_NewElement).ScriptBlock

        block.Position = CBEPosition.SelectedItem
        block.Type = CBEType.SelectedItem

        ' Links the block back to its owning element.
        block.Element = _NewElement

        ' Setting DialogResult on a modal form closes it and hands OK to the caller.
        DialogResult = DialogResult.OK
    End Sub


    Private Sub SBCancel_Click(sender As Object, e As EventArgs) Handles SBCancel.Click
        ' Nothing is added to the page and NewElement stays Nothing.
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub SBOK_Click(sender As Object, e As EventArgs) Handles SBOK.Click
        Save()
    End Sub
End Class
End Namespace
