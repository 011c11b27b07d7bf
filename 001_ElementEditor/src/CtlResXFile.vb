' Lists and edits a dictionary of named resource files for one culture and one file type. LoadData
' must run first: it keeps a reference to the caller's dictionary, the culture and the type, then
' fills the list view. Adding files, renaming labels and deleting with the Delete key all change
' that same dictionary in place and then refresh the view. Keys come from file names turned into
' ProperCase identifiers with the spaces removed, or from generated names such as Image1 or File1.
' Preview images are cached in ImageList under keys of the form culture_name.
Imports ElementGeneric

Public Class CtlResXFile
    ''' <summary>
    ''' This culture is passed to every GResXFile read and write, so a single entry can hold
    ''' different content for each culture.
    ''' </summary>
    Private _Culture As String = Nothing
    Private _ResXdico As Dictionary(Of String, GResXFile)
    Private _FileType As GResXFile.EnuFileType

    Public Sub New()
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
    End Sub

    Friend Sub AddFile()
        ' AddFile does nothing until LoadData has supplied a dictionary.
        If _ResXdico IsNot Nothing Then
            Dim frmOpen As New OpenFileDialog
            If _FileType = GResXFile.EnuFileType.Image Then
                frmOpen.Filter = My.Resources.Other._0027 & "|*.png;*.jpg;*.gif"
            Else
                frmOpen.Filter = My.Resources.Other._0028 & "|*.*"
            End If
            frmOpen.RestoreDirectory = True
            frmOpen.Multiselect = True

            If frmOpen.ShowDialog = DialogResult.OK Then
                For Each fil In frmOpen.FileNames
                    Dim buf As Byte()
                    Dim key As String
                    Try
                        buf = IO.File.ReadAllBytes(fil)
                        ' Example of key building: "my icon.png" becomes "my icon", then "My Icon"
                        ' after ProperCase, then "MyIcon" once the spaces are removed.
                        key = IO.Path.GetFileNameWithoutExtension(fil)
                        key = StrConv(key, VbStrConv.ProperCase, 0)
                        key = key.Replace(" ", "")

                        ' If the result is still not a valid identifier, the file name is dropped
                        ' and the next free generated name is used instead.
                        If Not ElementGeneric.Common.IsValidIdentifier(key) Then
                            key = FindNewName(_FileType)
                        End If

                        ' For an existing key, confirmation is asked only when the current culture
                        ' already has content; otherwise this culture's bytes are set on the
                        ' existing entry without a prompt.
                        If _ResXdico.ContainsKey(key) Then
                            If _ResXdico(key).Exist(_Culture) Then
                                If MsgBox(My.Resources.MsgBox._0004, MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                    _ResXdico(key).SetByte(buf, _Culture)
                                End If
                            Else
                                _ResXdico(key).SetByte(buf, _Culture)
                            End If
                        Else
                            _ResXdico.Add(key, New GResXFile(_FileType, buf, IO.Path.GetExtension(fil), _Culture))
                        End If

                    Catch ex As Exception
                        MsgBox(String.Format(My.Resources.MsgBox._0005, vbCrLf, ex.Message))
                    End Try
                Next

                LoadListView()
            End If
        End If
    End Sub

    Friend Sub LoadData(ByVal fileType As GResXFile.EnuFileType, ByVal culture As String, ByVal resXdico As Dictionary(Of String, GResXFile))
        _Culture = culture
        _FileType = fileType
        _ResXdico = resXdico
        LoadListView()
    End Sub

    Private Function FindNewName(ByVal t As GResXFile.EnuFileType) As String
        ' Counts up from 1 and returns the first name not yet in use; for example, if Image1 and
        ' Image2 exist, it returns Image3.
        Dim no As Integer = 1
        Dim prefix As String = "File"
        If t = GResXFile.EnuFileType.Image Then
            prefix = "Image"
        End If

        Dim name As String = prefix & no

        While _ResXdico.ContainsKey(name)
            no += 1
            name = prefix & no
        End While

        Return name
    End Function

    Private Function CreateImageListKey(ByVal fileItem As KeyValuePair(Of String, GResXFile)) As String
        ' The culture is part of the key so that the same name in different cultures gets separate
        ' previews; an older image under this key is removed first so the new preview replaces it.
        Dim key As String = _Culture & "_" & fileItem.Key
        If ImageList.Images(key) IsNot Nothing Then
            ImageList.Images.RemoveByKey(key)
        End If
        Dim img As Image = fileItem.Value.ImagePrevisu(_Culture)

        If img IsNot Nothing Then
            ImageList.Images.Add(key, img)
            Return key
        End If

        ' Entries without a preview fall back to the first image in the list, so ImageList must
        ' already hold at least one image or Keys(0) will throw.
        Return ImageList.Images.Keys(0)
    End Function

    Private Sub LoadListView()
        ListView.Items.Clear()

        For Each fileItem In _ResXdico
            Dim item As New ListViewItem(fileItem.Key)

            item.ImageKey = CreateImageListKey(fileItem)

            ListView.Items.Add(item)
        Next
    End Sub

    Private Sub ListView_AfterLabelEdit(sender As Object, e As System.Windows.Forms.LabelEditEventArgs) Handles ListView.AfterLabelEdit
        ' The edit is cancelled up front so the list view never applies the raw label; the text is
        ' set by hand only after normalisation and the rename succeed. A Nothing label means the
        ' user made no change.
        e.CancelEdit = True
        If e.Label Is Nothing Then
            Exit Sub
        End If
        Dim old As String = ListView.Items(e.Item).Text
        Dim new1 As String = e.Label
        new1 = StrConv(new1, VbStrConv.ProperCase, 0)
        new1 = new1.Replace(" ", "")

        If Not ElementGeneric.Common.IsValidIdentifier(new1) Then
            MsgBox(My.Resources.MsgBox._0006, MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The rename happens only when the old key exists and the new key is free; a clash is
        ' ignored without a message. The same GResXFile object is moved to the new key, so content
        ' for all cultures moves with it.
        If _ResXdico.ContainsKey(old) AndAlso Not _ResXdico.ContainsKey(new1) Then
            Dim clé As GResXFile = _ResXdico(old)
            _ResXdico.Remove(old)
            _ResXdico.Add(new1, clé)
            ListView.Items(e.Item).Text = new1
        End If
    End Sub

    Private Sub ListView_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListView.KeyDown
        If e.KeyCode = Keys.Delete Then
            If MsgBox(My.Resources.MsgBox._0007, MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                For Each item As ListViewItem In ListView.SelectedItems
                    ' Each item's text is its dictionary key, so removal goes by the displayed
                    ' name, and the view is rebuilt afterwards.
                    _ResXdico.Remove(item.Text)
                Next

                LoadListView()
            End If
        End If
    End Sub

End Class
