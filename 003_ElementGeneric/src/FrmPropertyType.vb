' A dialog for choosing the type of a property and setting that type's default value. Each
' constructor builds the candidate types for the owning property with MakePropertyTypeModels and
' records the current type. On load, the type combo lists those candidates, but puts the current
' type object in place of the candidate with the same name, so its settings carry over. Selecting
' an entry stores it in NewGPropertyType and shows the one tab page that edits its default. OK
' validates that page and writes its values back into NewGPropertyType; Cancel only sets the
' dialog result.
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.Editors.Converter
Imports zenleTro.WebElement.StylesManager.CssItems.Converter

Public Class FrmPropertyType
    ''' <summary>
    ''' The type the property had when the dialog opened; its ParentGProperty supplies the resource
    ''' texts and the object picker's context.
    ''' </summary>
    Private ReadOnly _OldGPropertyType As GPropertyType
    ''' <summary>
    ''' Fresh candidates, one per supported type name, all bound to the same property.
    ''' </summary>
    Private _PropertyTypeModels As List(Of GPropertyType)

    ''' <summary>
    ''' Replaced on every type selection and filled in by the OK handler.
    ''' </summary>
    Public Property NewGPropertyType As GPropertyType

    ''' <summary>
    ''' Used when the property has no type yet: the current type becomes the first model built, the
    ''' "String" candidate.
    ''' </summary>
    Sub New(gProperty As GPropertyBase)
        ' Cet appel est obligatoire pour le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _PropertyTypeModels = MakePropertyTypeModels(gProperty)
        _OldGPropertyType = _PropertyTypeModels(0)
    End Sub

    ''' <summary>
    ''' Used for an existing type: candidates come from its parent property, and the existing object
    ''' stays the current type.
    ''' </summary>
    Sub New(gPropertyType As GPropertyType)
        ' Cet appel est obligatoire pour le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _PropertyTypeModels = MakePropertyTypeModels(gPropertyType.ParentGProperty)
        _OldGPropertyType = gPropertyType
    End Sub

    ''' <summary>
    ''' LoadComboBoxType sets SelectedIndex, which raises SelectedValueChanged, so the tab for the
    ''' current type is already in place once the type combo is filled.
    ''' </summary>
    Private Sub FrmPropertyType_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitTabControl()
        LoadComboBoxType()
        LoadComboBoxDefaultText()
    End Sub

    Private Sub LoadComboBoxType()
        ComboBoxType.Items.Clear()
        For Each newPropertyType In _PropertyTypeModels
            ' Matching is by Name, and the old object is added instead of the fresh model, so its
            ' converter, editor and defaults are kept; for example, an old "Color" type takes the
            ' fifth slot and SelectedIndex becomes 4.
            If newPropertyType.Name.Equals(_OldGPropertyType.Name) Then
                ComboBoxType.SelectedIndex = ComboBoxType.Items.Add(_OldGPropertyType)
            Else
                ComboBoxType.Items.Add(newPropertyType)
            End If
        Next
    End Sub

    Private Sub LoadComboBoxDefaultText()
        ComboBoxDefaultText.Items.Clear()

        ' Each key of the data's user text resources becomes an entry such as "Res[Title]" for key
        ' "Title".
        For Each kvp In _OldGPropertyType.ParentGProperty.ParentGData.ResXListTextUser
            ComboBoxDefaultText.Items.Add("Res[" & kvp.Key & "]")
        Next
    End Sub

    Private Sub InitTabControl()
        ' The region is clipped to the first page's rectangle, which hides the tab headers so the
        ' combo alone decides which page shows; at least one page must exist at this point.
        TabControl.Height = 175
        TabControl.Region = New Region(New RectangleF(TabControl.TabPages(0).Left, TabControl.TabPages(0).Top, TabControl.TabPages(0).Width, TabControl.TabPages(0).Height))
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click

        ' Only one page is ever present, so its name says which controls to read; TabEnum and
        ' TabEmpty fall through to OK with no change.
        Select Case TabControl.SelectedTab.Name
            Case "TabObject"

                Dim nameObject = TextBoxObjectName.Text
                ' The name must be non-empty and a key of ChildObjects in the data owning the new
                ' type; otherwise a message is shown and the dialog stays open.
                If String.IsNullOrEmpty(nameObject) OrElse
                    Not NewGPropertyType.ParentGProperty.ParentGData.ChildObjects.ContainsKey(nameObject) Then
                    MsgBox(My.Resources.MsgBox._0014, MsgBoxStyle.Critical)
                    Exit Sub
                Else
                    NewGPropertyType.ChildObjectName = TextBoxObjectName.Text
                End If

            Case "TabValue"
                ' An empty entry leaves the existing defaults untouched.
                If Not String.IsNullOrEmpty(ComboBoxDefaultText.Text) Then
                    NewGPropertyType.DefaultValueParams = {ComboBoxDefaultText.Text}
                End If

            Case "TabNumber"
                ' Integer and Float share one NumericUpDown, and its Decimal value is converted to
                ' the chosen type; for Float, a value of 2.5 is stored as the Double 2.5.
                Select Case NewGPropertyType.Name
                    Case "Integer"
                        NewGPropertyType.DefaultValueParams = {CType(NumericUpDefaultInteger.Value, Integer)}
                    Case "Float"
                        NewGPropertyType.DefaultValueParams = {CType(NumericUpDefaultInteger.Value, Double)}
                End Select

            Case "TabBool"
                NewGPropertyType.DefaultValueParams = {CheckBoxDefaultBool.Checked}

            Case "TabColor"
                If Not String.IsNullOrEmpty(TextBoxDefaultColor.Text) Then
                    Try
                        ' The parse only checks the text and its result is discarded; a string it
                        ' throws on shows a message and keeps the dialog open.
                        Drawing.ColorTranslator.FromHtml(TextBoxDefaultColor.Text)
                    Catch ex As Exception
                        MsgBox(My.Resources.MsgBox._0015, MsgBoxStyle.Critical)
                        Exit Sub
                    End Try
                    NewGPropertyType.DefaultValueParams = {TextBoxDefaultColor.Text}
                End If

        End Select

        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Builds one new model per supported type, each bound to gProperty. Order matters, because the
    ''' first entry, String, becomes the current type for a property that has none. Every model
    ''' except ElementOfPage sets MakeDefaultValue to True.
    ''' </summary>
    Public Function MakePropertyTypeModels(gProperty As GPropertyBase) As List(Of GPropertyType)
        Dim result As New List(Of GPropertyType)

        Dim model As GPropertyType

        model = New GPropertyType(gProperty, "String", GetType(String))
        model.MakeDefaultValue = True
        result.Add(model)

        model = New GPropertyType(gProperty, "Integer", GetType(Integer?))
        model.MakeDefaultValue = True
        result.Add(model)

        model = New GPropertyType(gProperty, "Float", GetType(Double?))
        model.MakeDefaultValue = True
        result.Add(model)

        model = New GPropertyType(gProperty, "Boolean", GetType(Boolean?))
        model.MakeDefaultValue = True
        result.Add(model)

        model = New GPropertyType(gProperty, "Color", GetType(Drawing.Color?))
        model.MakeDefaultValue = True
        ' Colors go through the CSS color converter rather than the LocalizableString or link
        ' converters used below.
        model.Converter = GetType(TConvCssColor)
        result.Add(model)


        model = New GPropertyType(gProperty, "LocalizableString", GetType(LocalizableString))
        model.MakeDefaultValue = True
        model.Converter = GetType(TConvLocalizableString)
        result.Add(model)

        model = New GPropertyType(gProperty, "LocalizableHtml", GetType(LocalizableHtml))
        model.MakeDefaultValue = True
        model.Converter = GetType(TConvLocalizableString)
        result.Add(model)

        model = New GPropertyType(gProperty, "LinkPage", GetType(zenleTro.WebElement.LinksManager.Link))
        model.MakeDefaultValue = True
        model.Converter = GetType(TConvLinkFile)
        model.Editor = GetType(zenleTro.WebElement.Editors.UITypeLinkPage)
        result.Add(model)

        model = New GPropertyType(gProperty, "LinkFileImage", GetType(zenleTro.WebElement.LinksManager.Link))
        model.MakeDefaultValue = True
        model.Converter = GetType(TConvLinkFile)
        model.Editor = GetType(zenleTro.WebElement.Editors.UITypeLinkFile)
        ' The five LinkFile variants share type, converter and editor and differ only in
        ' ConfigBiblio: each sets a different single flag, and LinkFileAll sets all five.
        model.ConfigBiblio = {True, False, False, False, False}
        result.Add(model)

        model = New GPropertyType(gProperty, "LinkFileFlash", GetType(zenleTro.WebElement.LinksManager.Link))
        model.MakeDefaultValue = True
        model.Converter = GetType(TConvLinkFile)
        model.Editor = GetType(zenleTro.WebElement.Editors.UITypeLinkFile)
        model.ConfigBiblio = {False, True, False, False, False}
        result.Add(model)

        model = New GPropertyType(gProperty, "LinkFileVideo", GetType(zenleTro.WebElement.LinksManager.Link))
        model.MakeDefaultValue = True
        model.Converter = GetType(TConvLinkFile)
        model.Editor = GetType(zenleTro.WebElement.Editors.UITypeLinkFile)
        model.ConfigBiblio = {False, False, True, False, False}
        result.Add(model)

        model = New GPropertyType(gProperty, "LinkFileAudio", GetType(zenleTro.WebElement.LinksManager.Link))
        model.MakeDefaultValue = True
        model.Converter = GetType(TConvLinkFile)
        model.Editor = GetType(zenleTro.WebElement.Editors.UITypeLinkFile)
        model.ConfigBiblio = {False, False, False, True, False}
        result.Add(model)

        model = New GPropertyType(gProperty, "LinkFileOther", GetType(zenleTro.WebElement.LinksManager.Link))
        model.MakeDefaultValue = True
        model.Converter = GetType(TConvLinkFile)
        model.Editor = GetType(zenleTro.WebElement.Editors.UITypeLinkFile)
        model.ConfigBiblio = {False, False, False, False, True}
        result.Add(model)

        model = New GPropertyType(gProperty, "LinkFileAll", GetType(zenleTro.WebElement.LinksManager.Link))
        model.MakeDefaultValue = True
        model.Converter = GetType(TConvLinkFile)
        model.Editor = GetType(zenleTro.WebElement.Editors.UITypeLinkFile)
        model.ConfigBiblio = {True, True, True, True, True}
        result.Add(model)


        ' Enumerations are stored as a plain Integer and turned to and from text by the
        ' enumeration converter.
        model = New GPropertyType(gProperty, "Enumeration", GetType(Integer))
        model.Converter = GetType(Converter.TConvEnumeration)
        model.MakeDefaultValue = True
        result.Add(model)

        model = New GPropertyType(gProperty, "ListOfObject", GetType(List(Of Object)))
        model.Editor = GetType(zenleTro.WebElement.Editors.UITypeEditListOf)
        model.MakeDefaultValue = True
        result.Add(model)

        model = New GPropertyType(gProperty, "ElementOfPage", GetType(SelectIDElement))
        model.Converter = GetType(TConvElementID)
        model.Editor = GetType(zenleTro.WebElement.Editors.UITypeSelectIDElement)
        model.MakeDefaultValue = False
        result.Add(model)

        Return result
    End Function


    Private Sub ComboBoxType_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBoxType.SelectedValueChanged
        ' Each selection replaces NewGPropertyType and rebuilds the pages so that exactly one is
        ' shown. When DefaultValueParams is present, its first value is loaded into that page's
        ' control.
        NewGPropertyType = ComboBoxType.SelectedItem

        TabControl.TabPages.Clear()


        Select Case NewGPropertyType.Name
            Case "ListOfObject"
                TextBoxObjectName.Text = NewGPropertyType.ChildObjectName
                TabControl.TabPages.Add(TabObject)

            Case "Enumeration"
                CtlEnumeration.LoadEnumeration(NewGPropertyType.Enumeration)
                TabControl.TabPages.Add(TabEnum)

            Case "LocalizableString", "LocalizableHtml", "String"
                If NewGPropertyType.DefaultValueParams IsNot Nothing AndAlso
                    NewGPropertyType.DefaultValueParams.Length > -1 _
                Then ComboBoxDefaultText.Text = NewGPropertyType.DefaultValueParams(0)
                TabControl.TabPages.Add(TabValue)

            Case "Integer"
                ' The decimal places are set before the value is assigned, so the shared box shows
                ' whole numbers for Integer and two decimals for Float.
                NumericUpDefaultInteger.DecimalPlaces = 0 'float = 2
                If NewGPropertyType.DefaultValueParams IsNot Nothing AndAlso
                    NewGPropertyType.DefaultValueParams.Length > -1 _
                Then NumericUpDefaultInteger.Value = NewGPropertyType.DefaultValueParams(0)
                TabControl.TabPages.Add(TabNumber)

            Case "Float"
                NumericUpDefaultInteger.DecimalPlaces = 2 'float = 2
                If NewGPropertyType.DefaultValueParams IsNot Nothing AndAlso
                    NewGPropertyType.DefaultValueParams.Length > -1 _
                Then NumericUpDefaultInteger.Value = NewGPropertyType.DefaultValueParams(0)
                TabControl.TabPages.Add(TabNumber)

            Case "Boolean"
                If NewGPropertyType.DefaultValueParams IsNot Nothing AndAlso
                    NewGPropertyType.DefaultValueParams.Length > -1 _
                Then CheckBoxDefaultBool.Checked = NewGPropertyType.DefaultValueParams(0)
                TabControl.TabPages.Add(TabBool)

            Case "Color"
                If NewGPropertyType.DefaultValueParams IsNot Nothing AndAlso
                    NewGPropertyType.DefaultValueParams.Length > -1 _
                Then TextBoxDefaultColor.Text = NewGPropertyType.DefaultValueParams(0)
                TabControl.TabPages.Add(TabColor)

            ' Link types and ElementOfPage have no default editor here, so they get the empty
            ' page.
            Case Else
                TabControl.TabPages.Add(TabEmpty)

        End Select

    End Sub

    Private Sub BtnSelectObject_Click(sender As Object, e As EventArgs) Handles BtnSelectObject.Click
        ' The picker starts from the old type's property and the current child object name; its
        ' result goes into the text box, which is checked again on OK.
        Dim frm = New FrmSelectObject(_OldGPropertyType.ParentGProperty, NewGPropertyType.ChildObjectName)
        If frm.ShowDialog() = DialogResult.OK Then TextBoxObjectName.Text = frm.ObjectName
    End Sub


    Private Sub BtnColor_Click(sender As Object, e As EventArgs) Handles BtnColor.Click
        ' ToHtml gives a name for known colors, such as "Red", and hex otherwise, such as
        ' "#FF8000" for RGB 255,128,0; both pass the FromHtml check on OK.
        If ColorDialog.ShowDialog() = DialogResult.OK Then TextBoxDefaultColor.Text = Drawing.ColorTranslator.ToHtml(ColorDialog.Color)
    End Sub
End Class
