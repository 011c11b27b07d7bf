' Edits a styles skin model read from a file. OpenFile deserializes the model and rejects it if it
' is missing, or if it is the "Default" skin while _Debug is off. Otherwise it fills CtlStylesCss
' with the model's zones, states and base styles. Changing the zone or the state reloads the
' property grid with the matching styles. Saving stores the values and rebuilds the zone
' configuration from a freshly created element. It then bumps Version, serializes to the same
' path, optionally copies the file into the project folder in debug, refreshes the in-memory
' models and reapplies the skin to the selected page elements.
Imports ZenleTro.WebElement.StylesManager
Imports ZenleTro.Modules
Imports ZenleTro.Tools
Imports ZenleTro.WebElement.Elements

Namespace WebElement
Friend NotInheritable Class FrmUpdateSkin

    ''' <summary>
    ''' Set through its backing field by OpenFile. Save uses it both as the serialization target and
    ''' as the source of the debug copy.
    ''' </summary>
    Friend Property File As String
    ''' <summary>
    ''' Stays Nothing until OpenFile succeeds and is reset on rejection, so the zone, state and save
    ''' handlers check it and do nothing without a model.
    ''' </summary>
    Private _StylesSkinModel As StylesManager.StylesSkinModel
    Private _Debug As Boolean

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        '' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        BBISave.Enabled = False
    End Sub

#Region "Properties"

    ''' <summary>
    ''' Returns False without filling the editor when deserialization yields Nothing or the skin is
    ''' protected. Returns True once the editor controls are populated and Save is enabled.
    ''' </summary>
    Friend Function OpenFile(File As String) As Boolean

        _File = File

        _StylesSkinModel = Serialization.DeserializeFile(File, Serialization.EnuFileType.StylesSkinModel)

        If _StylesSkinModel Is Nothing Then
            ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0181, ModMsgBox.MsgBoxType.Critique, "")
            Return False
        End If

        Me.Text = My.Resources.Text.Control._0248 & " " & _StylesSkinModel.FullName

        ' The "Default" skin can only be edited when _Debug is set. The model is cleared so the
        ' handlers stay inactive.
        If String.Equals(_StylesSkinModel.UniqueName, "Default") And Not _Debug Then
            ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0182, ModMsgBox.MsgBoxType.Critique, "")
            _StylesSkinModel = Nothing
            Return False
        End If

        ' The editor starts on the "BaseDiv" zone in the Normal state, so the grid shows
        ' BaseDiv.BaseStyles to match that selection.
        CtlStylesCss.LoadComboBoxZones(_StylesSkinModel.StylesZones, "BaseDiv")
        CtlStylesCss.LoadComboBoxStates(StylesManager.StylesZone.EnuStyleState.Normal)
        CtlStylesCss.LoadPropertyGrid(_StylesSkinModel.BaseDiv.BaseStyles)
        BBISave.Enabled = True
        Return True
    End Function

#End Region

#Region "Event"

    Private Sub CtlStylesCss_ZoneChanged() Handles CtlStylesCss.ZoneChanged

        If _StylesSkinModel Is Nothing Then Exit Sub
        ' Finds the zone by the selected zone's name, then loads the styles for the state
        ' currently chosen in the state combo.
        Dim StylesZone As StylesZone = _StylesSkinModel.FindStylesZone(CtlStylesCss.SelectedZone.Name)
        CtlStylesCss.LoadPropertyGrid(StylesZone.FindStyles(CtlStylesCss.SelectedZoneState.StyleState))
    End Sub

    Private Sub CtlStylesCss_ZoneStateChanged() Handles CtlStylesCss.ZoneStateChanged

        If _StylesSkinModel Is Nothing Then Exit Sub
        ' Same lookup as a zone change, triggered by the state combo instead.
        CtlStylesCss.LoadPropertyGrid(_StylesSkinModel.FindStylesZone(CtlStylesCss.SelectedZone.Name).FindStyles(CtlStylesCss.SelectedZoneState.StyleState))
    End Sub

    Private Sub BBISave_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBISave.ItemClick

        If _StylesSkinModel Is Nothing Then Exit Sub
        Dim MsgResult As ModMsgBox.MsgBoxReturn = ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0183, ModMsgBox.MsgBoxType.Question_YesNo, "")
        ' Any answer other than Yes leaves the model and the file untouched.
        If Not MsgResult = ModMsgBox.MsgBoxReturn.Yes Then Exit Sub

        '***************************************************************************
        'Store the file with the current values
        '***************************************************************************

        _StylesSkinModel.StoreFile()


        '***************************************************************************
        'Update the config file
        '***************************************************************************

        Dim Ele As ElementBase

        Dim Params() As Object
        Dim ElementType As System.Type
        ' "XBody" is built directly as a PageXbody. "All" is built by reflection as an ElementBase
        ' of type PageEdit named "All". Any other name is resolved to a type through
        ' MemoryElements and created with (Page, "", ""). Only the reflected instances get OnOpen.
        If String.Equals(_StylesSkinModel.ElementUniqueName, "XBody") Then
            Ele = New ZenleTro.Elements.PageXbody(New Page, "", "")
        Else
            If _StylesSkinModel.ElementUniqueName.Equals("All") Then
                Params = New Object() {WebElement.Elements.ElementBase.EnuElementType.PageEdit, "All", New Page, "", ""}
                ElementType = GetType(ElementBase)

            Else
                Params = New Object() {New Page, "", ""}
                ElementType = Tools.Common.MemoryElements.FindControlByUniqueName(_StylesSkinModel.ElementUniqueName).Type
            End If

            Ele = CType(Activator.CreateInstance(ElementType, Params), WebElement.Elements.ElementBase)
            Ele.OnOpen()
        End If

        Dim StylesZones As New List(Of StylesManager.ConfigStylesZone)

        ' Each zone the element itself defines becomes a ConfigStylesZone carrying its name, full
        ' name, description, global state event and level. The model's configuration then follows
        ' the element's current zones.
        For Each KeyValuePair As KeyValuePair(Of String, StylesManager.StylesZone) In Ele.StylesSkin.StylesZones
            Dim StylesZone As StylesManager.StylesZone = KeyValuePair.Value
            StylesZones.Add(New StylesManager.ConfigStylesZone(StylesZone.Name, StylesZone.FullName, StylesZone.Description, StylesZone.GlobalStyleStateEvent, StylesZone.Level))
        Next

        _StylesSkinModel.SetConfig(StylesZones)

        ' Incremented before serializing so the written file carries the new number. If
        ' serialization fails, the in-memory Version stays incremented.
        _StylesSkinModel.Version += 1
        '***************************************************************************
        'Serialize the file to the memorystorage
        '***************************************************************************

        If Not Serialization.SerializeFile(_StylesSkinModel, Me.File) Then
            ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0184, ModMsgBox.MsgBoxType.Critique, "")
            Exit Sub
        End If

        ' Only Application models in debug offer a copy for the source repository.
        If _Debug And _StylesSkinModel.ModelType = StylesManager.StylesSkinModel.MType.Application Then
            Dim MsgBoxResut As ModMsgBox.MsgBoxReturn = ModMsgBox.OEMsgBox("Créer une copie modifiée pour le controleur de code source ?", ModMsgBox.MsgBoxType.Question_YesNo, "")

            '***************************************************************************
            'Copy file to InstallationFolder (Debug purpose)
            '***************************************************************************

            If MsgBoxResut = ModMsgBox.MsgBoxReturn.Yes Then
                Try

                    Dim Folder As String
                    If String.Equals(_StylesSkinModel.UniqueName, "Default") Then
                        ' Goes two levels above the startup folder. For example, X\bin\Debug gives
                        ' X, then ElementsLibrary\Skins\Default.
                        Folder = Tools.Path.CombinePath(IO.Directory.GetParent(Application.StartupPath).Parent.FullName, "ElementsLibrary\Skins\Default", "/"c)
                    Else
                        Folder = Tools.Path.CombinePath(IO.Directory.GetParent(Application.StartupPath).Parent.FullName, "ElementsLibrary\Skins\Basic", "/"c)
                    End If

                    If IO.Directory.Exists(Folder) Then
                        Dim NewFilePath = Tools.Path.CombinePath(Folder, System.IO.Path.GetFileName(Me.File), "/"c)
                        ' Any existing copy is deleted first, because File.Copy without overwrite
                        ' throws when the target exists.
                        If IO.File.Exists(NewFilePath) Then IO.File.Delete(NewFilePath)
                        IO.File.Copy(Me.File, NewFilePath)
                    End If
                Catch ex As Exception
                    ModMsgBox.OEMsgBox("La copie dans le dossier du projet a échoué." & vbCrLf & _
                                       "Vérifier l'extraction du controleur de code source.", ModMsgBox.MsgBoxType.Critique, "")
                    ' A failed copy ends the save here. The file is already serialized, but the
                    ' memory models and page elements are not refreshed.
                    Exit Sub
                End Try
            End If
        End If


        '***************************************************************************
        'Update the memory styles models
        '***************************************************************************

        Call StylesManager.StylesUtils.UpdateMemoryStylesModels(Me.File, _StylesSkinModel, False)

        '***************************************************************************
        'Update the page elements
        '***************************************************************************

        My.Forms.FrmMain.CtlStyles.CtlStylesSkins.LoadSkin(True, Nothing)
        ' Reapplies the model by its unique name to the elements of the page currently selected in
        ' the edit form, then closes the editor.
        WebElement.StylesManager.StylesUtils.ApplyModel(BaseForm.CurrentFrmPageEdit.Selected.Elements, _StylesSkinModel.UniqueName)
        Me.Close()

    End Sub

    Private Sub BBIDetails_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDetails.ItemClick

        ' The details dialog receives the same model instance, so its changes are kept until the
        ' next save.
        Dim Frm As New FrmNewModel(_StylesSkinModel)
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    Private Sub BBILinks_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBILinks.ItemClick

        ' Edits the StylesLinks of the zone currently selected in CtlStylesCss.
        Dim Frm As New WebElement.Editors.Form.FrmPageFontLinks(_StylesSkinModel.FindStylesZone(CtlStylesCss.SelectedZone.Name).StylesLinks)
        Frm.ShowDialog()
    End Sub

#End Region

End Class
End Namespace
