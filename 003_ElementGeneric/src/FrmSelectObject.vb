''' <summary>
''' Modal dialog for choosing one named child object of the owning data
''' (ParentGProperty.ParentGData.ChildObjects), or none, and for adding, editing or deleting those
''' objects along the way. The list box holds a placeholder entry for "none" at index 0, followed by
''' one ListBoxItem per dictionary entry. Each item refers to the same property list that the
''' dictionary stores, so edits made through FrmEditObject change the data directly. The
''' SelectedIndexChanged handler copies the current selection into ObjectName, which callers read
''' after ShowDialog returns OK. Adds and deletes update the dictionary and the list box together so
''' the two stay in step.
''' </summary>
Public Class FrmSelectObject

#Region "Child Classe"

    ''' <summary>
    ''' Pairs a child object name with its property list; a Nothing name marks the "none"
    ''' placeholder.
    ''' </summary>
    Private Class ListBoxItem

        Public Sub New(ByVal name As String, ByVal gPropertyList As List(Of GPropertyBase))
            _Name = name
            _GPropertyList = gPropertyList
        End Sub

        Private ReadOnly _Name As String
        Public ReadOnly Property Name As String
            Get
                Return _Name
            End Get
        End Property

        Private ReadOnly _GPropertyList As List(Of GPropertyBase)
        Public ReadOnly Property GPropertyList As List(Of GPropertyBase)
            Get
                Return _GPropertyList
            End Get
        End Property

        ''' <summary>
        ''' The list box displays ToString, so the placeholder with its Nothing name shows a
        ''' resource text instead of a blank line.
        ''' </summary>
        Public Overrides Function ToString() As String

            If _Name IsNot Nothing Then
                Return Name

            Else
                Return My.Resources.Other._0016

            End If

        End Function

    End Class

#End Region


    ''' <summary>
    ''' Its ParentGData owns the ChildObjects dictionary edited here, and IfObjectNameUsed skips
    ''' this property when it checks for references.
    ''' </summary>
    Private ReadOnly _ParentGProperty As GPropertyBase
    Public ReadOnly Property ParentGProperty As GPropertyBase
        Get
            Return _ParentGProperty
        End Get
    End Property

    ''' <summary>
    ''' Starts as the value passed in and is overwritten on every selection change, becoming Nothing
    ''' when the placeholder is picked.
    ''' </summary>
    Private _ObjectName As String
    Public ReadOnly Property ObjectName As String
        Get
            Return _ObjectName
        End Get
    End Property

#Region "Contructor"

    Public Sub New(ByVal parentGProperty As GPropertyBase,
                   ByVal objectName As String)

        InitializeComponent()

        _ParentGProperty = parentGProperty
        _ObjectName = objectName

    End Sub

#End Region

#Region "Form Event"

    Private Sub FrmSelectObject_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        LoadListBox()

    End Sub

#End Region

#Region "Method"

    ''' <summary>
    ''' The placeholder goes first so real objects start at index 1, then one item is added per
    ''' dictionary entry. The entry whose key equals ObjectName is preselected; with no match, or a
    ''' Nothing ObjectName, nothing is selected.
    ''' </summary>
    Private Sub LoadListBox()

        ListBox.Items.Clear()
        ListBox.Items.Add(New ListBoxItem(Nothing, Nothing))

        For Each childObject In _ParentGProperty.ParentGData.ChildObjects

            Dim item As New ListBoxItem(childObject.Key, childObject.Value)
            ListBox.Items.Add(item)

            ' Setting SelectedItem raises SelectedIndexChanged, which writes the same key back to
            ' _ObjectName and enables the action buttons.
            If ObjectName IsNot Nothing AndAlso ObjectName.Equals(childObject.Key) Then
                ListBox.SelectedItem = item
            End If

        Next

    End Sub

    ''' <summary>
    ''' Proposes an unused default name, then validates the entered name before creating an empty
    ''' object and opening it for editing.
    ''' </summary>
    Private Sub AddObject()

        Dim ObjectName As String = InputBox(My.Resources.MsgBox._0016,
                                           My.Resources.MsgBox._0017,
                                           FindNewName())

        ' InputBox returns an empty string when cancelled, so an empty result adds nothing.
        If Not String.IsNullOrEmpty(ObjectName) Then

            ' Both checks run before anything changes, so a rejected name leaves the dictionary
            ' and the list untouched.
            If Not Common.IsValidIdentifier(ObjectName) Then
                MsgBox(My.Resources.MsgBox._0018,
                       MsgBoxStyle.Critical)
                Return
            End If

            If ParentGProperty.ParentGData.ChildObjects.ContainsKey(ObjectName) Then
                MsgBox(My.Resources.MsgBox._0019,
                       MsgBoxStyle.Critical)
                Return
            End If

            Dim gPropertyList As New List(Of GPropertyBase)

            ' The dictionary and the new item share this list instance, so properties added in the
            ' editor land in the data.
            _ParentGProperty.ParentGData.ChildObjects.Add(ObjectName, gPropertyList)

            Dim item As New ListBoxItem(ObjectName, gPropertyList)

            ListBox.Items.Add(item)
            ' Selecting the new item updates ObjectName through SelectedIndexChanged before the
            ' editor opens.
            ListBox.SelectedItem = item

            EditObject(item)

        End If

    End Sub

    ''' <summary>
    ''' Opens the editor modally on the item's own list, so changes apply in place and control
    ''' returns only after the editor closes.
    ''' </summary>
    Private Sub EditObject(ByVal item As ListBoxItem)

        Dim FrmEditObject As New FrmEditObject
        FrmEditObject.LoadData(_ParentGProperty.ParentGData,
                               item.GPropertyList,
                               item.Name)
        FrmEditObject.ShowDialog()

    End Sub

    ''' <summary>
    ''' Asks for confirmation, and asks a second time when another property still refers to the
    ''' name, before removing the object.
    ''' </summary>
    Private Sub DeleteObject(ByVal item As ListBoxItem)

        If MsgBox(String.Format(My.Resources.MsgBox._0020, item.Name),
                  MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            If IfObjectNameUsed(item.Name) Then
                If MsgBox(String.Format(My.Resources.MsgBox._0021, item.Name, vbNewLine),
                          MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Return
                End If
            End If

            _ParentGProperty.ParentGData.ChildObjects.Remove(item.Name)
            ListBox.Items.Remove(item)
            ' Falls back to the placeholder, which sets ObjectName to Nothing and disables Edit,
            ' Delete and Select.
            ListBox.SelectedIndex = 0

        End If

    End Sub

    ''' <summary>
    ''' Returns True when any property other than _ParentGProperty has Format.ChildObjectName equal
    ''' to the given name, whether among GenericProperties or inside any child object's list. The
    ''' parent is skipped so that its own current choice does not count as a use.
    ''' </summary>
    Private Function IfObjectNameUsed(ByVal objectName As String) As Boolean

        For Each gProperty In _ParentGProperty.ParentGData.GenericProperties

            If Not (_ParentGProperty Is gProperty) And objectName.Equals(gProperty.Format.ChildObjectName) Then
                Return True
            End If

        Next

        For Each gPropertyList In _ParentGProperty.ParentGData.ChildObjects.Values

            For Each gProperty In gPropertyList

                If Not (_ParentGProperty Is gProperty) And objectName.Equals(gProperty.Format.ChildObjectName) Then
                    Return True
                End If

            Next

        Next

        Return False

    End Function

    ''' <summary>
    ''' Returns the first "Object" plus a number that is not already a key, counting up from
    ''' startIndex by recursion. Example: with keys Object1 and Object2, "Object1" matches so it
    ''' tries 2, which also matches, then 3, which is free, giving "Object3".
    ''' </summary>
    Private Function FindNewName(Optional ByVal startIndex As Integer = 1) As String

        Dim test As String = "Object" & startIndex

        For Each objectName As String In _ParentGProperty.ParentGData.ChildObjects.Keys

            If objectName.Equals(test) Then
                Return FindNewName(startIndex + 1)
            End If

        Next

        Return test

    End Function

#End Region

#Region "Menu Event"

    Private Sub BtnAdd_Click(sender As Object, e As EventArgs) Handles BtnAdd.Click

        AddObject()

    End Sub

    Private Sub BtnEdit_Click(sender As Object, e As EventArgs) Handles BtnEdit.Click

        If ListBox.SelectedIndex > -1 Then

            EditObject(CType(ListBox.SelectedItem, ListBoxItem))

        End If

    End Sub

    Private Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click

        If ListBox.SelectedIndex > -1 Then

            DeleteObject(CType(ListBox.SelectedItem, ListBoxItem))

        End If

    End Sub

    ''' <summary>
    ''' Only sets the result; the caller reads ObjectName, which is already kept in step with the
    ''' selection.
    ''' </summary>
    Private Sub BtnSelect_Click(sender As Object, e As EventArgs) Handles BtnSelect.Click

        DialogResult = DialogResult.OK

    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click

        DialogResult = DialogResult.Cancel

    End Sub

    Private Sub ListBox_DoubleClick(sender As Object, e As EventArgs) Handles ListBox.DoubleClick

        If ListBox.SelectedIndex > -1 Then

            EditObject(CType(ListBox.SelectedItem, ListBoxItem))

        End If

    End Sub

    ''' <summary>
    ''' Any valid selection updates _ObjectName, with index 0 giving Nothing. The action buttons are
    ''' enabled only for index 1 and above, so the placeholder cannot be edited, deleted or
    ''' confirmed with Select.
    ''' </summary>
    Private Sub ListBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox.SelectedIndexChanged

        If ListBox.SelectedIndex > -1 Then

            _ObjectName = (CType(ListBox.SelectedItem, ListBoxItem)).Name

        End If

        If ListBox.SelectedIndex > 0 Then
            BtnEdit.Enabled = True
            BtnDelete.Enabled = True
            BtnSelect.Enabled = True
        Else
            BtnEdit.Enabled = False
            BtnDelete.Enabled = False
            BtnSelect.Enabled = False
        End If

    End Sub

#End Region

End Class
