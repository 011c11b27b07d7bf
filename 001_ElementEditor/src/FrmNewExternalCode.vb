' Dialog that gathers a name, script type, position and extension, then builds a GScriptBlock from
' them and appends it to the GData passed to the constructor. The position combo is filled first,
' and its selection decides which types are offered. The type selection then fixes or frees the
' extension box. On OK, input is validated, the block is created and added to ExternalCodes and
' exposed through NewScriptBlock, and DialogResult is set to OK. Any validation failure leaves the
' dialog open with no block created.
Imports ElementGeneric
Imports zenleTro.WebElement

Public Class FrmNewExternalCode

    Private Class ItemType
        Private ReadOnly _Name As String
        Private ReadOnly _Type As zenleTro.WebElement.Common.EnuScriptType

        Public Sub New(ByVal name As String, ByVal type As zenleTro.WebElement.Common.EnuScriptType)
            _Name = name
            _Type = type
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _Name
            End Get
        End Property

        Public ReadOnly Property Type As zenleTro.WebElement.Common.EnuScriptType
            Get
                Return _Type
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class


    ''' <summary>
    ''' Combo item pairing a display name with a script position; ToString supplies the text the
    ''' combo shows.
    ''' </summary>
    Private Class ItemPosition
        Private ReadOnly _Name As String
        Private ReadOnly _Position As zenleTro.WebElement.Common.EnuScriptPosition

        ''' <summary>
        ''' The argument is declared as a script type but is stored as a position;
        ''' LoadComboBoxPosition passes the position keys from GetPositionNames here.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal type As zenleTro.WebElement.Common.EnuScriptType)
            _Name = name
            _Position = type
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _Name
            End Get
        End Property

        Public ReadOnly Property Position As zenleTro.WebElement.Common.EnuScriptPosition
            Get
                Return _Position
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Private ReadOnly _GData As GData
    Private _NewScriptBlock As GScriptBlock

    Public Sub New(ByVal data As GData)
        InitializeComponent()
        _GData = data
        ' Order matters: LoadComboBoxType reads ComboBoxPosition.SelectedItem, which is Nothing
        ' until positions are loaded and one is selected, and reading Position from Nothing would
        ' throw.
        LoadComboBoxPosition()
        LoadComboBoxType()
    End Sub

    Public ReadOnly Property NewScriptBlock As GScriptBlock
        Get
            Return _NewScriptBlock
        End Get
    End Property

    Private Sub LoadComboBoxType()
        ComboBoxType.Items.Clear()
        ComboBoxType.Items.Add(New ItemType("JavaScript", zenleTro.WebElement.Common.EnuScriptType.JavaScript))
        ComboBoxType.Items.Add(New ItemType("PHP", zenleTro.WebElement.Common.EnuScriptType.Php))
        ComboBoxType.Items.Add(New ItemType("CSS", zenleTro.WebElement.Common.EnuScriptType.Css))
        ComboBoxType.Items.Add(New ItemType("HTML", zenleTro.WebElement.Common.EnuScriptType.Html))
        ' "Other" is offered only for the None position, the same case in which
        ' ComboBoxPosition_SelectedIndexChanged shows the free extension box.
        If DirectCast(ComboBoxPosition.SelectedItem, ItemPosition).Position = zenleTro.WebElement.Common.EnuScriptPosition.None Then ComboBoxType.Items.Add(New ItemType(My.Resources.Other._0030, zenleTro.WebElement.Common.EnuScriptType.Other))
        ' After Clear the index is -1, so setting 0 raises SelectedIndexChanged, and the type
        ' handler then fills in the matching extension.
        ComboBoxType.SelectedIndex = 0
    End Sub

    Private Sub LoadComboBoxPosition()
        ComboBoxPosition.Items.Clear()

        For Each pair In GScriptBlock.GetPositionNames()
            ComboBoxPosition.Items.Add(New ItemPosition(pair.Value, pair.Key))
        Next

        ' Selecting index 0 raises the position handler, which already rebuilds the type list, so
        ' the constructor loads types twice.
        ComboBoxPosition.SelectedIndex = 0
    End Sub

    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOK.Click
        Dim item As ItemType = ComboBoxType.SelectedItem
        Dim item2 As ItemPosition = ComboBoxPosition.SelectedItem
        Dim ext As String = ComboBoxExt.Text.Trim
        Dim name As String = TextBoxName.Text.Trim

        ' Checks run in order (empty name, invalid characters, missing extension for Other), and
        ' each failure returns before DialogResult is set, so the form stays open.
        If String.IsNullOrEmpty(name) Then
            MsgBox(My.Resources.MsgBox._0019, MsgBoxStyle.Critical)
            Exit Sub
        End If

        If PathCommon.IsValidFileNameOrPath(name) = False Then
            ' The characters listed in the message are display text only; the test itself uses
            ' Path.GetInvalidPathChars inside IsValidFileNameOrPath.
            MsgBox(String.Format(My.Resources.MsgBox._0020, vbNewLine, "< > : / | " & ChrW(&H22) & " ? * ;"), MsgBoxStyle.Critical)
            Exit Sub
        End If

        If (item.Type = zenleTro.WebElement.Common.EnuScriptType.Other) And String.IsNullOrEmpty(ext) Then
            MsgBox(My.Resources.MsgBox._0021, MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Adds a missing leading dot: "txt" becomes ".txt", while ".js" is left as it is.
        If ext.StartsWith(".") = False Then ext = "." + ext

        ' Keeps only the first group of a new GUID, e.g. "3f2a9c1e-..." gives the 8-character id
        ' "3f2a9c1e".
        Dim newScriptBlockGuid As String = Guid.NewGuid().ToString.Split("-")(0)

        _NewScriptBlock = New GScriptBlock(newScriptBlockGuid, item.Type)
        _NewScriptBlock.Name = name
        _NewScriptBlock.Extension = ext
        ' Position is assigned through the ScriptBlock type rather than directly on GScriptBlock.
        DirectCast(_NewScriptBlock, zenleTro.WebElement.Common.ScriptBlock).Position = item2.Position
        _GData.ExternalCodes.Add(_NewScriptBlock)

        ' For a modal dialog, setting DialogResult closes the form; callers then read
        ' NewScriptBlock.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub


    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ComboBoxType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles ComboBoxType.SelectedIndexChanged
        Dim item As ItemType = ComboBoxType.SelectedItem

        ' Known types lock the extension box to a fixed extension. Other unlocks and clears it so
        ' that BtnOK_Click requires the user to enter one.
        Select Case item.Type
            Case zenleTro.WebElement.Common.EnuScriptType.JavaScript
                ComboBoxExt.Enabled = False
                ComboBoxExt.Text = ".js"
            Case zenleTro.WebElement.Common.EnuScriptType.Php
                ComboBoxExt.Enabled = False
                ComboBoxExt.Text = ".php"
            Case zenleTro.WebElement.Common.EnuScriptType.Css
                ComboBoxExt.Enabled = False
                ComboBoxExt.Text = ".css"
            Case zenleTro.WebElement.Common.EnuScriptType.Html
                ComboBoxExt.Enabled = False
                ComboBoxExt.Text = ".htm"
            Case zenleTro.WebElement.Common.EnuScriptType.Other
                ComboBoxExt.Enabled = True
                ComboBoxExt.Text = ""
            Case Else
                Return
        End Select
    End Sub

    Private Sub ComboBoxPosition_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles ComboBoxPosition.SelectedIndexChanged
        If DirectCast(ComboBoxPosition.SelectedItem, ItemPosition).Position = zenleTro.WebElement.Common.EnuScriptPosition.None Then
            ComboBoxExt.Visible = True
        Else
            ComboBoxExt.Visible = False
        End If
        ' The set of allowed types depends on the position, so the type list is rebuilt on every
        ' position change.
        LoadComboBoxType()
    End Sub
End Class
