''' <summary>
''' Main editor window: on load it keeps only the home tab and disables both save buttons, and once
''' FileProcess creates or opens data it fills every child editor from Common.GData and shows the
''' remaining tabs. Child editors raise IsChanged, which sets _IsChanged and adds an asterisk to the
''' tab holding the editor. Saving first commits pending edits, and only a successful save clears
''' the flag and the asterisks. Closing with unsaved changes offers to save or to cancel. Self holds
''' the running instance once Load has run.
''' </summary>
Public Class Main
    Friend Shared Self As Main
    Dim _IsChanged As Boolean
    Private _CtlHome As CtlHome
    Private Sub Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If _IsChanged Then
            Dim Retour As MsgBoxResult = MsgBox(My.Resources.MsgBox.SaveProposal, vbYesNoCancel + vbQuestion)
            If Retour = vbCancel Then
                ' Cancel keeps the form open with its unsaved data.
                e.Cancel = True
            ElseIf Retour = vbYes Then
                BtnSave.PerformClick()
            End If
        End If
    End Sub

    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Size = New Size(850, 470)
        _CtlHome = New CtlHome()
        TabPageHome.Controls.Add(_CtlHome)
        ' Self stays Nothing until the form has loaded.
        Self = Me

        'Interface
        HideTabs()
        BtnSave.Enabled = False
        BtnSaveAs.Enabled = False
        UpdateFormTitle()
        RemoveTabsAsterisk()
        PathCommon.ClearTempPath()
    End Sub

    Private Sub HideTabs()
        ' Walks backwards so removing a page never shifts the ones still to visit; with 7 pages it
        ' removes indexes 6 to 1 and keeps the home tab at 0.
        For i As Integer = TabControl.TabPages.Count - 1 To 0 Step -1
            If i > 0 Then
                TabControl.TabPages.RemoveAt(i)
            End If
        Next
    End Sub

    Private Sub ShowTabs()
        ' Pages are added only while the home tab stands alone, so a second load adds no duplicate
        ' tabs.
        If TabControl.TabPages.Count = 1 Then
            TabControl.TabPages.Add(TabPageInfos)
            TabControl.TabPages.Add(TabPageProperty)
            TabControl.TabPages.Add(TabPageElementCode)
            TabControl.TabPages.Add(TabPageExternalCode)
            TabControl.TabPages.Add(TabPageStylesZone)
            TabControl.TabPages.Add(TabPageResources)
        End If
    End Sub

    ''' <summary>Lance le chargement des données en mémoire dans l'interface</summary>
    Friend Sub LoadData()
        'Interface
        BtnSave.Enabled = True
        BtnSaveAs.Enabled = True
        UpdateFormTitle()

        'Load Data
        CtlInfos.LoadData(Common.GData)
        CtlElementCode.LoadData(Common.GData)
        CtlListOfProperty.LoadData(Common.GData, Common.GData.GenericProperties, GetType(ElementGeneric.GProperty), "Property", "")
        CtlListOfStylesZones.LoadData(Common.GData, Common.GData.StylesZones, GetType(ElementGeneric.GStylesZone), "Zone", "")
        CtlExternalCode.LoadData(Common.GData)
        'process des zones de ressources
        CtlRessources.LoadData(Common.GData)
        If Not TabPageElementCode.Created Then TabPageElementCode.Show()
        ShowTabs()
    End Sub

    Private Sub Save()
        ' Validate commits the value being edited in the focused control, and ApplyChange pushes
        ' the code editors' text into the data before it is written.
        Validate()
        CtlElementCode.ApplyChange()
        CtlExternalCode.ApplyChange()
        ' On a failed save the asterisks and the changed flag remain, so closing will still offer
        ' to save.
        If FileProcess.SaveDll() Then
            RemoveTabsAsterisk()
            _IsChanged = False
        End If
    End Sub

    Private Sub UpdateFormTitle()
        If Common.GData Is Nothing Then
            Text = $"{My.Resources.Other.Title} {My.Application.Info.Version.Major}.{My.Application.Info.Version.Minor}"
        Else
            ' After data is loaded, the title also shows the caption taken from that data.
            Text = $"{My.Resources.Other.Title} {My.Application.Info.Version.Major}.{My.Application.Info.Version.Minor} - {Common.GData.Info.UserInfos.CurrentCaption}"
        End If
    End Sub

    Private Sub Ctl_IsUpdated(e As Control) Handles _
            CtlInfos.IsChanged, CtlElementCode.IsChanged, CtlListOfProperty.IsChanged, CtlRessources.IsChanged,
            CtlExternalCode.IsChanged
        _IsChanged = True
        ' Only a control placed directly on a TabPage marks its tab; a control nested deeper sets
        ' the flag but changes no caption.
        If e.Parent IsNot Nothing AndAlso TypeOf e.Parent Is TabPage Then
            Dim tb As TabPage = CType(e.Parent, TabPage)
            ' The check keeps repeated changes from stacking asterisks such as "Code**".
            If Not tb.Text.EndsWith("*") Then tb.Text = tb.Text & "*"
        End If
    End Sub

    Private Sub RemoveTabsAsterisk()
        For Each tb As TabPage In TabControl.TabPages
            ' Only one trailing asterisk is removed, which matches the single one added on change.
            If tb.Text.EndsWith("*") Then tb.Text = tb.Text.Substring(0, tb.Text.Length - 1)
        Next
    End Sub

    Private Sub BtnNew_Click(sender As Object, e As EventArgs) Handles BtnNew.Click
        If FileProcess.NewDll() Then LoadData()
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        Save()
    End Sub

    Private Sub BtnSaveAs_Click(sender As Object, e As EventArgs) Handles BtnSaveAs.Click
        ' Same steps as Save, but through SaveAsDll.
        Validate()
        CtlElementCode.ApplyChange()
        CtlExternalCode.ApplyChange()
        If FileProcess.SaveAsDll() Then
            RemoveTabsAsterisk()
            _IsChanged = False
        End If
    End Sub

    Private Sub BtnOpen_Click(sender As Object, e As EventArgs) Handles BtnOpen.Click
        If FileProcess.OpenDll() Then LoadData()
    End Sub

    Private Sub BtnExit_Click(sender As Object, e As EventArgs) Handles BtnExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' The code editors can ask for a save themselves, and it follows the same path as the Save
    ''' button.
    ''' </summary>
    Private Sub Ctl_UserSave(e As Control) Handles CtlElementCode.UserSave, CtlExternalCode.UserSave
        Save()
    End Sub
End Class
