Imports System.Windows.Forms

Namespace WebElement.Editors.Form

    ''' <summary>
    ''' Base of the small property dialogs below (opened by the editors of PropertiesEditor.vb and
    ''' by FrmValidator): the edit area fills the form above an OK / Cancel row. OK calls Apply and
    ''' closes with the dialog's own OK result only when Apply accepts the input.
    ''' </summary>
    Public MustInherit Class FrmPropertyDialog
        Inherits OEXtraForm

        Private ReadOnly _OkResult As DialogResult

        Protected Sub New(title As String, width As Integer, height As Integer, okResult As DialogResult)
            _OkResult = okResult
            Text = title
            ClientSize = New Size(width, height)
            StartPosition = FormStartPosition.CenterParent
            MinimizeBox = False
            ShowInTaskbar = False

            Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
            Dim btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            Dim btnOk As New Button With {.Text = "OK"}
            AddHandler btnOk.Click, AddressOf BtnOk_Click
            buttons.Controls.Add(btnCancel)
            buttons.Controls.Add(btnOk)
            Controls.Add(buttons)
            AcceptButton = btnOk
            CancelButton = btnCancel
        End Sub

        ''' <summary>
        ''' Adds the edit area; it takes the room the button row leaves.
        ''' </summary>
        Protected Sub AddContent(content As System.Windows.Forms.Control)
            content.Dock = DockStyle.Fill
            Controls.Add(content)
            content.BringToFront()
        End Sub

        ''' <summary>
        ''' Writes the input to the edited object; False keeps the dialog open.
        ''' </summary>
        Protected MustOverride Function Apply() As Boolean

        Private Sub BtnOk_Click(sender As Object, e As EventArgs)
            If Apply() Then
                DialogResult = _OkResult
                Close()
            End If
        End Sub

        ''' <summary>
        ''' A two-column name / value grid filled with the given pairs.
        ''' </summary>
        Protected Shared Function NewPairGrid(nameHeader As String, valueHeader As String, pairs As IEnumerable(Of KeyValuePair(Of String, String))) As DataGridView
            Dim grid As New DataGridView With {.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
            grid.Columns.Add("Name", nameHeader)
            grid.Columns.Add("Value", valueHeader)
            For Each pair In pairs
                grid.Rows.Add(pair.Key, pair.Value)
            Next
            Return grid
        End Function

    End Class

    ''' <summary>
    ''' Gives the element a new ID through Page.ChangeElementID, which refuses an ID already used on
    ''' the page (the dialog then stays open).
    ''' </summary>
    Public Class FrmChangeID
        Inherits FrmPropertyDialog

        Private ReadOnly _Element As Elements.ElementBase
        Private ReadOnly _TextID As New TextBox

        Public Sub New(element As Elements.ElementBase)
            MyBase.New("ID", 320, 70, DialogResult.OK)
            _Element = element
            _TextID.Text = element.ID
            Dim panel As New Panel With {.Padding = New Padding(8)}
            _TextID.Dock = DockStyle.Top
            panel.Controls.Add(_TextID)
            AddContent(panel)
        End Sub

        Protected Overrides Function Apply() As Boolean
            Dim newID As String = _TextID.Text.Trim
            If String.IsNullOrEmpty(newID) Then Return False
            If String.Equals(newID, _Element.ID) Then
                DialogResult = DialogResult.Cancel
                Close()
                Return False
            End If
            Return _Element.Page.ChangeElementID(_Element.ID, newID)
        End Function
    End Class

    ''' <summary>
    ''' The CSS classes the user adds to each style zone of the element (ConfigStylesZone
    ''' .UserCssClass), one row per zone; hidden zones are not listed.
    ''' </summary>
    Public Class FrmCssClass
        Inherits FrmPropertyDialog

        Private ReadOnly _Element As Elements.ElementBase
        Private ReadOnly _Zones As New List(Of StylesManager.StylesZone)
        Private ReadOnly _Grid As DataGridView

        Public Sub New(element As Elements.ElementBase)
            MyBase.New("CSS class", 420, 260, DialogResult.OK)
            _Element = element
            Dim pairs As New List(Of KeyValuePair(Of String, String))
            For Each zone In element.StylesSkin.ZonesSorted.Values
                If zone.Config.Level = StylesManager.StylesZone.EnuLevel.Hidden Then Continue For
                _Zones.Add(zone)
                pairs.Add(New KeyValuePair(Of String, String)(If(String.IsNullOrEmpty(zone.Config.FullName), zone.Config.Name, zone.Config.FullName), zone.Config.UserCssClass))
            Next
            _Grid = NewPairGrid("Zone", "Class", pairs)
            _Grid.AllowUserToAddRows = False
            _Grid.AllowUserToDeleteRows = False
            _Grid.Columns(0).ReadOnly = True
            AddContent(_Grid)
        End Sub

        Protected Overrides Function Apply() As Boolean
            _Grid.EndEdit()
            Dim updated As Boolean
            For i As Integer = 0 To _Zones.Count - 1
                Dim cssClass As String = CStr(If(_Grid.Rows(i).Cells(1).Value, "")).Trim
                If Not String.Equals(cssClass, If(_Zones(i).Config.UserCssClass, "")) Then
                    _Zones(i).Config.UserCssClass = If(cssClass.Length = 0, Nothing, cssClass)
                    updated = True
                End If
            Next
            If updated AndAlso _Element.Page IsNot Nothing AndAlso _Element.Page.ParentFrmPageEdit IsNot Nothing Then
                _Element.Page.ParentFrmPageEdit.PageUpdated = True
            End If
            Return True
        End Function
    End Class

    ''' <summary>
    ''' The name / value pairs of a MicroData. Closes with Yes, as UITypeMicroData expects.
    ''' </summary>
    Public Class FrmMicroData
        Inherits FrmPropertyDialog

        Private ReadOnly _MicroData As DataType.MicroData
        Private ReadOnly _Grid As DataGridView

        Public Sub New(element As Elements.ElementBase, microData As DataType.MicroData)
            MyBase.New("MicroData", 420, 260, DialogResult.Yes)
            _MicroData = If(microData, New DataType.MicroData)
            _Grid = NewPairGrid("Property", "Value", _MicroData.Data)
            AddContent(_Grid)
        End Sub

        Protected Overrides Function Apply() As Boolean
            _Grid.EndEdit()
            _MicroData.Data.Clear()
            For Each row As DataGridViewRow In _Grid.Rows
                If row.IsNewRow Then Continue For
                Dim name As String = CStr(If(row.Cells(0).Value, "")).Trim
                If name.Length = 0 Then Continue For
                _MicroData.Data(name) = CStr(If(row.Cells(1).Value, ""))
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Switches the reveal-on-scroll effect of the element on or off.
    ''' </summary>
    Public Class FrmScrollReveal
        Inherits FrmPropertyDialog

        Private ReadOnly _ScrollReveal As DataType.ScrollReveal
        Private ReadOnly _CheckActivated As New CheckBox With {.Text = "Reveal the element when it scrolls into view", .Dock = DockStyle.Top}

        Public Sub New(element As Elements.ElementBase, scrollReveal As DataType.ScrollReveal)
            MyBase.New("Scroll reveal", 320, 60, DialogResult.OK)
            _ScrollReveal = scrollReveal
            _CheckActivated.Checked = scrollReveal IsNot Nothing AndAlso scrollReveal.Activated
            Dim panel As New Panel With {.Padding = New Padding(8)}
            panel.Controls.Add(_CheckActivated)
            AddContent(panel)
        End Sub

        Protected Overrides Function Apply() As Boolean
            If _ScrollReveal IsNot Nothing Then _ScrollReveal.Activated = _CheckActivated.Checked
            Return True
        End Function
    End Class

    ''' <summary>
    ''' A tooltip: its text in the page culture, and its other settings in a property grid.
    ''' </summary>
    Public Class FrmToolTip
        Inherits FrmPropertyDialog

        Private ReadOnly _ToolTip As DataType.ToolTip
        Private ReadOnly _Culture As String
        Private ReadOnly _TextToolTip As New TextBox With {.Multiline = True, .Dock = DockStyle.Top, .Height = 60, .ScrollBars = ScrollBars.Vertical}

        Public ReadOnly Property EditToolTip As DataType.ToolTip
            Get
                Return _ToolTip
            End Get
        End Property

        Public Sub New(toolTip As DataType.ToolTip, culture As String)
            MyBase.New("Tooltip", 380, 360, DialogResult.OK)
            _ToolTip = If(toolTip, New DataType.ToolTip)
            _Culture = culture
            _TextToolTip.Text = _ToolTip.Text.GetValue(culture)
            Dim panel As New Panel
            Dim grid As New PropertyGrid With {.Dock = DockStyle.Fill, .SelectedObject = _ToolTip, .ToolbarVisible = False}
            panel.Controls.Add(grid)
            panel.Controls.Add(_TextToolTip)
            AddContent(panel)
        End Sub

        Protected Overrides Function Apply() As Boolean
            _ToolTip.Text.SetValue(_TextToolTip.Text, _Culture)
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Ready-made validation rules (regular expressions the form script tests the field against);
    ''' the ticked ones come back in PreDefiniRules, their message set in the given culture.
    ''' </summary>
    Public Class FrmValidatorBiblio
        Inherits FrmPropertyDialog

        Private Shared ReadOnly _Library As String()() = {
            New String() {"Required", ".+", "This field is required."},
            New String() {"E-mail", "^[^@\s]+@[^@\s]+\.[^@\s]+$", "Please enter a valid e-mail address."},
            New String() {"Number", "^-?\d+([.,]\d+)?$", "Please enter a number."},
            New String() {"Whole number", "^-?\d+$", "Please enter a whole number."},
            New String() {"Web address", "^(https?://)?[\w-]+(\.[\w-]+)+(/\S*)?$", "Please enter a valid web address."},
            New String() {"Phone number", "^\+?[\d\s().-]{6,}$", "Please enter a valid phone number."},
            New String() {"Date (dd/mm/yyyy)", "^(0?[1-9]|[12]\d|3[01])/(0?[1-9]|1[0-2])/\d{4}$", "Please enter a date as dd/mm/yyyy."}}

        Private ReadOnly _Culture As String
        Private ReadOnly _List As New CheckedListBox With {.CheckOnClick = True}
        Private ReadOnly _Rules As New List(Of DataType.Validator.Rule)

        Public ReadOnly Property PreDefiniRules As List(Of DataType.Validator.Rule)
            Get
                Return _Rules
            End Get
        End Property

        Public Sub New(culture As String)
            MyBase.New("Validation rules", 320, 220, DialogResult.OK)
            _Culture = culture
            For Each item In _Library
                _List.Items.Add(item(0))
            Next
            AddContent(_List)
        End Sub

        Protected Overrides Function Apply() As Boolean
            _Rules.Clear()
            For Each index As Integer In _List.CheckedIndices
                Dim item As String() = _Library(index)
                Dim msgError As New DataType.LocalizableString
                msgError.SetValue(item(2), _Culture)
                _Rules.Add(New DataType.Validator.Rule(item(0), item(1), msgError))
            Next
            Return True
        End Function
    End Class

End Namespace
