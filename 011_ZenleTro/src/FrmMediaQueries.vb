Imports zenleTro.WebElement.Common

''' <summary>
''' Edits the media queries of the open site (GlobalConfig.MediaQueries): name and "@media"
''' condition of each, new ones added at the end, any but DEFAULT removed. OK writes the list back
''' and saves the site configuration.
''' </summary>
Friend NotInheritable Class FrmMediaQueries
    Inherits OEXtraForm

    Private ReadOnly _List As New ListView
    Private ReadOnly _TextName As New TextBox
    Private ReadOnly _TextCode As New TextBox
    Private ReadOnly _BtnAdd As New Button
    Private ReadOnly _BtnDelete As New Button
    Private ReadOnly _BtnOK As New Button
    Private ReadOnly _BtnCancel As New Button
    Private _Queries As List(Of MediaQuery)
    ''' <summary>True while the fields show the selected query: their changes are not the user's.</summary>
    Private _Showing As Boolean

    Public Sub New()
        Me.Text = "Media queries"
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(560, 400)

        _List.View = View.Details
        _List.FullRowSelect = True
        _List.HideSelection = False
        _List.MultiSelect = False
        _List.Dock = DockStyle.Fill
        _List.Columns.Add("Key", 100)
        _List.Columns.Add("Name", 150)
        _List.Columns.Add("@media", 260)

        Dim edit As New TableLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .ColumnCount = 2}
        edit.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        edit.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        _TextName.Dock = DockStyle.Fill
        _TextCode.Dock = DockStyle.Fill
        edit.Controls.Add(New Label With {.Text = "Name", .AutoSize = True}, 0, 0)
        edit.Controls.Add(_TextName, 1, 0)
        edit.Controls.Add(New Label With {.Text = "@media", .AutoSize = True}, 0, 1)
        edit.Controls.Add(_TextCode, 1, 1)

        _BtnAdd.Text = "+"
        _BtnDelete.Text = "-"
        _BtnOK.Text = "OK"
        _BtnCancel.Text = "Cancel"
        _BtnCancel.DialogResult = DialogResult.Cancel
        Dim buttons As New FlowLayoutPanel With {.FlowDirection = FlowDirection.RightToLeft, .Dock = DockStyle.Bottom, .AutoSize = True}
        buttons.Controls.AddRange(New Control() {_BtnCancel, _BtnOK, _BtnDelete, _BtnAdd})

        Me.Controls.Add(_List)
        Me.Controls.Add(edit)
        Me.Controls.Add(buttons)
        Me.AcceptButton = _BtnOK
        Me.CancelButton = _BtnCancel

        AddHandler _List.SelectedIndexChanged, AddressOf List_SelectedIndexChanged
        AddHandler _TextName.TextChanged, AddressOf Text_Changed
        AddHandler _TextCode.TextChanged, AddressOf Text_Changed
        AddHandler _BtnAdd.Click, AddressOf BtnAdd_Click
        AddHandler _BtnDelete.Click, AddressOf BtnDelete_Click
        AddHandler _BtnOK.Click, AddressOf BtnOK_Click
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' The dialog works on copies, so Cancel leaves the site's list untouched.
        _Queries = New List(Of MediaQuery)
        For Each mq In MediaQueryTools.GetMediaQueries().Values
            _Queries.Add(New MediaQuery(mq.Key, mq.Name, mq.Code) With {.PreviewMinSize = mq.PreviewMinSize, .PreviewMaxSize = mq.PreviewMaxSize})
        Next
        _List.Items.Clear()
        For Each mq In _Queries
            _List.Items.Add(NewItem(mq))
        Next
        _BtnOK.Enabled = Tools.Common.GlobalConfiguration IsNot Nothing
    End Sub

    Private Function NewItem(mq As MediaQuery) As ListViewItem
        Return New ListViewItem(New String() {mq.Key, mq.Name, mq.Code}) With {.Tag = mq}
    End Function

    Private Function SelectedQuery() As MediaQuery
        If _List.SelectedItems.Count = 0 Then Return Nothing
        Return DirectCast(_List.SelectedItems(0).Tag, MediaQuery)
    End Function

    Private Sub List_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim mq = SelectedQuery()
        _Showing = True
        _TextName.Text = If(mq Is Nothing, "", mq.Name)
        _TextCode.Text = If(mq Is Nothing, "", mq.Code)
        _Showing = False
        ' DEFAULT has no condition and stays first.
        _TextCode.Enabled = mq IsNot Nothing AndAlso mq.Key <> MediaQueryTools.DefaultKey
        _BtnDelete.Enabled = _TextCode.Enabled
    End Sub

    Private Sub Text_Changed(sender As Object, e As EventArgs)
        Dim mq = SelectedQuery()
        If mq Is Nothing OrElse _Showing Then Exit Sub
        mq.Name = _TextName.Text
        If mq.Key <> MediaQueryTools.DefaultKey Then mq.Code = _TextCode.Text
        _List.SelectedItems(0).SubItems(1).Text = mq.Name
        _List.SelectedItems(0).SubItems(2).Text = mq.Code
    End Sub

    Private Sub BtnAdd_Click(sender As Object, e As EventArgs)
        Dim mq As New MediaQuery(Guid.NewGuid().ToString("N"), "Media", "screen and (max-width: 768px)")
        _Queries.Add(mq)
        Dim item = NewItem(mq)
        _List.Items.Add(item)
        item.Selected = True
    End Sub

    Private Sub BtnDelete_Click(sender As Object, e As EventArgs)
        Dim mq = SelectedQuery()
        If mq Is Nothing OrElse mq.Key = MediaQueryTools.DefaultKey Then Exit Sub
        _Queries.Remove(mq)
        _List.Items.Remove(_List.SelectedItems(0))
    End Sub

    ''' <summary>
    ''' Writes the list into the site's configuration and saves it under the configuration lock;
    ''' when the lock or the save fails the dialog stays open.
    ''' </summary>
    Private Sub BtnOK_Click(sender As Object, e As EventArgs)
        Dim config = Tools.Common.GlobalConfiguration
        config.MediaQueries.Clear()
        For Each mq In _Queries
            config.MediaQueries.Add(mq.Key, mq)
        Next
        If Not config.WorkingSystem.BeginBlockFileConfig(Tools.Enu.StructureType.ConfigSite, False, True) Then
            OError.ShowUserError("01 5 0 25")
            Exit Sub
        End If
        If Not config.SaveSiteConfig1(False, Nothing) Then
            OError.ShowUserError("01 5 4 05")
            config.WorkingSystem.EndBlockFileConfig(Tools.Enu.StructureType.ConfigSite, False, False)
            Exit Sub
        End If
        config.WorkingSystem.EndBlockFileConfig(Tools.Enu.StructureType.ConfigSite, True, True)
        ' The Page ribbon's media menu lists the saved queries.
        Forms.RibbonCore.RPPage.PMMediaQueries.LoadMedia(If(CurrentFrmPageEdit Is Nothing, MediaQueryTools.DefaultKey, CurrentFrmPageEdit.MediaKey))
        ' Set here, not by the button: under Mono a button's DialogResult closes the form after its Click.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
