Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.Common.Attributes

''' <summary>
''' Picks one or more elements of the project for the page script (OEJsAPI.FindElement, through
''' BaseForm.CurrentFrmFindElement). The elements of each page, and the properties of each element,
''' are cached when a page is saved (PageConn.SaveDataPage); the page being edited when the form is
''' made is read at once. Only elements offering data of the asked kind are listed.
''' </summary>
Friend NotInheritable Class FrmFindElement
    Inherits OEXtraForm

    ''' <summary>
    ''' One picked element, as handed to the page script in JSON.
    ''' </summary>
    Friend NotInheritable Class ElementReference
        Public Property PageSerial As String
        Public Property ElementID As String
        Public Property Name As String
        Public Property Culture As String
    End Class

    Private ReadOnly _ElementsByPage As New Dictionary(Of String, List(Of ElementBase))
    Private ReadOnly _PropertiesByElement As New Dictionary(Of String, List(Of Object))
    Private ReadOnly _List As New ListView
    Private ReadOnly _BtnOK As New Button
    Private ReadOnly _BtnCancel As New Button

    ''' <summary>
    ''' The elements picked by the last ShowDialog closed with OK.
    ''' </summary>
    Friend ReadOnly Property ReferenceList As New List(Of ElementReference)

    Public Sub New()
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(500, 450)

        _List.View = View.Details
        _List.FullRowSelect = True
        _List.HideSelection = False
        _List.Dock = DockStyle.Fill
        _List.Columns.Add("Name", 250)
        _List.Columns.Add("ID", 200)

        _BtnOK.Text = "OK"
        _BtnOK.DialogResult = DialogResult.OK
        _BtnCancel.Text = "Cancel"
        _BtnCancel.DialogResult = DialogResult.Cancel
        Dim buttons As New FlowLayoutPanel
        buttons.FlowDirection = FlowDirection.RightToLeft
        buttons.Dock = DockStyle.Bottom
        buttons.AutoSize = True
        buttons.Controls.Add(_BtnCancel)
        buttons.Controls.Add(_BtnOK)

        Me.Controls.Add(_List)
        Me.Controls.Add(buttons)
        Me.AcceptButton = _BtnOK
        Me.CancelButton = _BtnCancel

        AddHandler _BtnOK.Click, AddressOf BtnOK_Click
        AddHandler _List.DoubleClick, AddressOf List_DoubleClick

        If BaseForm.CurrentFrmPageEdit IsNot Nothing AndAlso BaseForm.CurrentFrmPageEdit.PageConnection IsNot Nothing AndAlso BaseForm.CurrentFrmPageEdit.PageConnection.Page IsNot Nothing Then
            Dim page = BaseForm.CurrentFrmPageEdit.PageConnection.Page
            Dim elements As New List(Of ElementBase)
            AddElements(elements, page.XBody.Templates)
            Update_ListElementByPage(page.Serial, elements)
        End If
    End Sub

    Private Sub AddElements(elements As List(Of ElementBase), templates As WebElement.Common.Templates)
        If templates Is Nothing Then Exit Sub
        For Each element In templates.Elements
            AddElements(elements, element.Templates)
            elements.Add(element)
        Next
    End Sub

    ''' <summary>
    ''' Replaces the cached elements of a page.
    ''' </summary>
    Friend Sub Update_ListElementByPage(ByVal pageSerial As String, ByVal elements As List(Of ElementBase))
        _ElementsByPage(pageSerial) = elements
    End Sub

    ''' <summary>
    ''' Replaces the cached properties of an element.
    ''' </summary>
    Friend Sub Update_ListPropertiesByElement(ByVal elementId As String, ByVal properties As IEnumerable)
        Dim list As New List(Of Object)
        If properties IsNot Nothing Then
            For Each p In properties
                list.Add(p)
            Next
        End If
        _PropertiesByElement(elementId) = list
    End Sub

    ''' <summary>
    ''' Lists the cached elements offering data of the given kind (All: every element); OK fills
    ''' ReferenceList with the selected ones.
    ''' </summary>
    Friend Overloads Function ShowDialog(ByVal culture As String, ByVal dataType As EnuConnectableDataType, ByVal multiSelect As Boolean) As DialogResult
        ReferenceList.Clear()
        _List.MultiSelect = multiSelect
        _List.Items.Clear()
        For Each page In _ElementsByPage
            For Each element In page.Value
                If Offers(element, dataType) Then
                    Dim item As New ListViewItem(New String() {element.Name, element.ID})
                    item.Tag = New ElementReference With {.PageSerial = page.Key, .ElementID = element.ID, .Name = element.Name, .Culture = culture}
                    _List.Items.Add(item)
                End If
            Next
        Next
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' An element offers a kind of data when its class, one of its properties or one of its cached
    ''' properties carries ConnectableData of that kind.
    ''' </summary>
    Private Function Offers(element As ElementBase, dataType As EnuConnectableDataType) As Boolean
        If dataType = EnuConnectableDataType.All Then Return True
        Dim members As New List(Of Reflection.MemberInfo)
        members.Add(element.GetType())
        members.AddRange(element.GetType().GetProperties())
        Dim cached As List(Of Object) = Nothing
        If element.ID IsNot Nothing AndAlso _PropertiesByElement.TryGetValue(element.ID, cached) Then
            For Each p In cached
                If TypeOf p Is Reflection.MemberInfo Then members.Add(DirectCast(p, Reflection.MemberInfo))
            Next
        End If
        For Each m In members
            For Each att As ConnectableData In m.GetCustomAttributes(GetType(ConnectableData), True)
                If att.DataType = dataType Then Return True
            Next
        Next
        Return False
    End Function

    Private Sub BtnOK_Click(sender As Object, e As EventArgs)
        For Each item As ListViewItem In _List.SelectedItems
            ReferenceList.Add(DirectCast(item.Tag, ElementReference))
        Next
    End Sub

    Private Sub List_DoubleClick(sender As Object, e As EventArgs)
        If _List.SelectedItems.Count = 0 Then Exit Sub
        BtnOK_Click(sender, e)
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
