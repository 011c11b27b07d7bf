' Shows a dialog listing internal links first, each prefixed with "Auto > ", followed by the
' active links. The constructor keeps a reference to the caller's active-link list, so Add and
' Delete change that list directly as well as the list box. Internal entries can't be removed:
' selecting one disables Delete.
Imports DevExpress.XtraBars
Imports zenleTro.WebElement.Editors.Form
Imports zenleTro.WebElement.LinksManager

Public Class FrmEditActiveLinksEvent

#Region "LinkItem"
    ''' <summary>
    ''' Pairs a link with whether it came from the internal list, so the list box can show and guard
    ''' it differently.
    ''' </summary>
    Private Class LinkItem
        Private _Link As Link
        Private _IsInternal As Boolean

        ReadOnly Property Link() As Link
            Get
                Return _Link
            End Get
        End Property
        ReadOnly Property IsInternal() As Boolean
            Get
                Return _IsInternal
            End Get
        End Property

        Sub New(ByVal itemLink As Link, ByVal itemIsInternal As Boolean)
            _Link = itemLink
            _IsInternal = itemIsInternal
        End Sub

        <System.ComponentModel.Localizable(False)>
        Public Overrides Function ToString() As String
            If IsInternal Then
                ' The link text is resolved for the culture of the page currently being edited.
                Return "Auto > " & Me.Link.GetLink(BaseForm.CurrentFrmPageEdit.PageConnection.Page.Culture)
            Else
                Return Me.Link.GetLink(BaseForm.CurrentFrmPageEdit.PageConnection.Page.Culture)
            End If

        End Function
    End Class
#End Region

    Private _ActiveLinks As List(Of Link)
    Private _InternalLinks As List(Of Link)

    Public Sub New(ByVal internalLinks As List(Of Link), ByVal activeLinks As List(Of Link))

        InitializeComponent()
        _ActiveLinks = activeLinks
        _InternalLinks = internalLinks
        LoadLinks()
    End Sub

#Region "Private"
    Private Sub LoadLinks()
        ' Internal links are added before active links, so they come first in the list.
        For Each internalLink As Link In _InternalLinks
            ListBoxLinks.Items.Add(New LinkItem(internalLink, True))
        Next

        For Each activeLink As Link In _ActiveLinks
            ListBoxLinks.Items.Add(New LinkItem(activeLink, False))
        Next
    End Sub

    Private Sub BBIAdd_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBIAdd.ItemClick
        ' The clicked item's Tag, if set, becomes the picker's default link.
        Dim defaultLink As Link = e.Item.Tag
        Dim f As New FrmSelectLink(BaseForm.CurrentFrmPageEdit.PageConnection.Page.Culture, defaultLink)
        Dim result = f.ShowDialog()
        ' Only a Yes result counts as a selection; any other result leaves both lists unchanged.
        If result = Windows.Forms.DialogResult.Yes Then
            ListBoxLinks.Items.Add(New LinkItem(f.SelectedLink, False))
            _ActiveLinks.Add(f.SelectedLink)
        End If
    End Sub

    Private Sub BBIDelete_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBIDelete.ItemClick
        If ListBoxLinks.SelectedItem IsNot Nothing Then
            ' List.Remove drops only the first entry equal to this link.
            _ActiveLinks.Remove(CType(ListBoxLinks.SelectedItem, LinkItem).Link)
            ListBoxLinks.Items.Remove(ListBoxLinks.SelectedItem)
        End If
    End Sub

#End Region

    Private Sub ListBoxLinks_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBoxLinks.SelectedIndexChanged
        If ListBoxLinks.SelectedItem IsNot Nothing Then
            ' Internal entries cannot be deleted here; with no selection, the button keeps its
            ' previous state.
            If CType(ListBoxLinks.SelectedItem, LinkItem).IsInternal Then
                BBIDelete.Enabled = False
            Else
                BBIDelete.Enabled = True
            End If
        End If
    End Sub
End Class
