' Shows the resource lists held by a GData in five child editors for the chosen culture (the
' default language when _Culture is Nothing, or French when it is "FR"), and moves the automatic
' enum and property texts out to a simple XML file and back in. LoadData must run first, because
' every other member reads _GData. The culture menu items change _Culture and reload all the
' editors. Export builds an ID-to-text dictionary and writes one LocalizableString element per
' entry. Import reads that file through a DataSet and hands the rebuilt dictionary to
' ApplyTranslations, which patches matching entries, writes an optional HTML log and raises
' IsChanged.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports ElementGeneric
Imports zenleTro.WebElement.DataType

Partial Class CtlResX
    Private _GData As GData
    ''' <summary>
    ''' Nothing selects the default language and "FR" selects French; the menu handlers set no other
    ''' value.
    ''' </summary>
    Private _Culture As String = Nothing

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' Refreshes the automatic text lists from the current data before the dropdown and the editors
    ''' are filled, so the editors show up-to-date entries.
    ''' </summary>
    Friend Sub LoadData(gData As GData)
        _GData = gData
        _GData.UpdateResXListTextAuto()
        UpdateDropDownCulture()
        LoadCtlResX()
    End Sub

    Private Sub LoadCtlResX()
        ' Runs validation on the control being edited before its list is replaced by the reload.
        Validate()

        'CtlResX Text User:
        CtlResXTextUser.LoadData(_Culture, _GData.ResXListTextUser, True)

        'CtlResX Text Auto Enum:
        CtlResXTextEnum.LoadData(_Culture, _GData.ResXListTextAutoEnum, False)

        'CtlResX Text Property:
        CtlResXTextPrty.LoadData(_Culture, _GData.ResXListTextAutoPrty, False)

        'CtlResX FileImage:
        CtlResXFileImage.LoadData(GResXFile.EnuFileType.Image, _Culture, _GData.ResXListFileImage)
        'CtlResX  FileOther:
        CtlResXFileOther.LoadData(GResXFile.EnuFileType.Other, _Culture, _GData.ResXListFileOther)

    End Sub

    Private Sub UpdateDropDownCulture()
        ' VB string comparison treats Nothing and "" as equal, so both select the EN item; any
        ' other value leaves the dropdown unchanged.
        Select Case _Culture
            Case Nothing
                DropDownCulture.Image = MenuItemEN.Image
                DropDownCulture.Text = MenuItemEN.Text
                MenuItemEN.Checked = True
                MenuItemFR.Checked = False
            Case "FR"
                DropDownCulture.Image = MenuItemFR.Image
                DropDownCulture.Text = MenuItemFR.Text
                MenuItemEN.Checked = False
                MenuItemFR.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Raised after an import has changed at least one entry, and passed on when the user text
    ''' editor reports a change.
    ''' </summary>
    Friend Event IsChanged(e As Control)         'Value has been applied


    'Generate dictionary of translations (ID:LocalizableString) of the whole translation
    Private Function CollectTranslations() As Dictionary(Of String, LocalizableString)
        'Collect Translations of the display list (Text Auto)
        _GData.UpdateResXListTextAuto()

        ' Add throws if the same key appears in both the enum list and the property list.
        Dim translations As New Dictionary(Of String, LocalizableString)

        'Collect Auto Enum
        For Each q As KeyValuePair(Of String, GResXText) In _GData.ResXListTextAutoEnum
            translations.Add(q.Key, q.Value.Text)
        Next

        'Collect Auto Property
        For Each q As KeyValuePair(Of String, GResXText) In _GData.ResXListTextAutoPrty
            translations.Add(q.Key, q.Value.Text)
        Next

        Return translations
    End Function

    ''' <summary>
    ''' Patches only the keys that already exist in the enum or property list. nFound counts matches
    ''' per list, so a key held by both lists counts twice. For example, 10 items with 8 found and 3
    ''' changed report "3 modified, 5 same, 2 not found". Returns False when nothing changed.
    ''' </summary>
    Private Function ApplyTranslations(items As Dictionary(Of String, LocalizableString), fname As String) As Boolean
        _GData.UpdateResXListTextAuto()

        ' Both automatic lists are checked against the same imported items, so one ID can update
        ' an entry in each list.
        Dim dohs() As Dictionary(Of String, GResXText) = {_GData.ResXListTextAutoEnum, _GData.ResXListTextAutoPrty}
        Dim nFound As Integer = 0, nChanged As Integer = 0
        Dim strLog As String = "<html><body>"
        For Each doh As Dictionary(Of String, GResXText) In dohs
            For Each q As KeyValuePair(Of String, LocalizableString) In items
                If Not doh.ContainsKey(q.Key) Then Continue For
                nFound += 1
                Dim updated As Boolean = False
                Dim t As LocalizableString = doh(q.Key).Text
                Dim s As LocalizableString = q.Value

                'Check the DEFAULT translation
                If Not String.Equals(t.GetValue("DEFAULT"), s.GetValue("DEFAULT")) Then
                    updated = True
                    ' The log shows the old value in gray and the new value in black, with line
                    ' feeds turned into <br> so that they show in the browser.
                    strLog &= (String.Format("<b>{0} EN</b>:<br><span style='color: gray'>{1}</span><br><span style='color: black'>{2}</span><br><br>", q.Key, t.GetValue("DEFAULT").Replace(vbLf, "<br>"), s.GetValue("DEFAULT").Replace(vbLf, "<br>")))
                    t.SetValue(s.GetValue("DEFAULT"), "DEFAULT")
                End If

                'check FRENCH translation
                If s.ValueExist("FR") AndAlso s.GetValue("FR") IsNot Nothing AndAlso Not String.Equals(s.GetValue("FR"), "__NOVAL__") Then
                    ' French is taken only when the source holds a real value; the "__NOVAL__"
                    ' marker that ExportSimple writes for missing French falls through to the
                    ' removal branch.
                    If Not String.Equals(t.GetValue("FR"), s.GetValue("FR")) Then
                        updated = True
                        strLog &= (String.Format("<b>{0} FR</b>:<br><span style='color: gray'>{1}</span><br><span style='color: black'>{2}</span><br><br>", q.Key, t.GetValue("FR").Replace(vbLf, "<br>"), s.GetValue("FR").Replace(vbLf, "<br>")))
                        t.SetValue(s.GetValue("FR"), "FR")
                    End If
                Else 'If translation is not present or empty or set to "" or set to NO VAL, then remove the translation
                    ' The removal is logged only when the target had French, but the French item
                    ' is removed in either case.
                    If t.ValueExist("FR") Then
                        updated = True
                        strLog &= (String.Format("<b>{0} FR</b>:<br><span style='color: gray'>{1}</span><br><span style='color: black'>{2}</span><br><br>", q.Key, t.GetValue("FR").Replace(vbLf, "<br>"), s.GetValue("FR").Replace(vbLf, "<br>")))
                        strLog &= (String.Format("<b>{0}</b>: <span style='color: red'>FRENCH value deleted</span><br><br>", q.Key))
                    End If
                    t.Items.Remove("FR")
                End If
                ' An entry counts once even if both its DEFAULT and FR values changed.
                If updated Then nChanged += 1
            Next
        Next

        ' With no changes, no log is written and IsChanged is not raised.
        If nChanged < 1 Then
            MsgBox("No translations appied (no patch)")
            Return False
        End If

        'Ask the user if he wants to see details:
        Dim answer As MsgBoxResult = MsgBox(String.Format("{0} modified, {1} same, {2} not found. Do you want to see details on the changes in the browser?", nChanged, nFound - nChanged, items.Count - nFound), MsgBoxStyle.YesNo)

        If answer = MsgBoxResult.Yes Then
            strLog &= "</body></html>"
            ' The log is written next to the imported file, for example "trans.xml" gives
            ' "trans.xml.log.html", and is opened with the shell's handler for .html files.
            Dim fnameLog As String = fname & ".log.html"
            File.WriteAllText(fnameLog, strLog)
            System.Diagnostics.Process.Start(fnameLog)
        End If


        ' Raised whenever something changed, whatever the user answered about the details.
        RaiseEvent IsChanged(Me)
        Return True
    End Function
    Private Sub ExportSimple(fname As String)
        'Export Data
        Dim items As Dictionary(Of String, LocalizableString) = Me.CollectTranslations()

        ' Creates or overwrites the chosen file as UTF-8 with indented output.
        Dim xml As New XmlTextWriter(fname, Encoding.UTF8)
        xml.Formatting = Formatting.Indented
        xml.WriteStartDocument()
        xml.WriteStartElement("root")

        'Header  
        xml.WriteElementString("Element", CType(_GData.Info, zenleTro.WebElement.Elements.ElementInfo).UniqueName)
        xml.WriteElementString("ElementFile", _GData.FileName)
        ' ImportSimple reads only the LocalizableString rows, so these header elements are
        ' informational; "EN" names the language stored under DEFAULT.
        xml.WriteElementString("DefaultLanguage", "EN")

        'Elements:
        For Each q As KeyValuePair(Of String, LocalizableString) In items
            Dim txtID As String = q.Key
            Dim lst As LocalizableString = q.Value
            xml.WriteStartElement("LocalizableString")

            xml.WriteElementString("ID", txtID)
            If lst.ValueExist("comment") Then
                xml.WriteElementString("Comment", lst.GetValue("comment"))
            End If
            ' The empty T elements bracket the language values; import does not read them.
            xml.WriteElementString("T", "") 'Separator

            'Add each language:
            Dim langs() As String = {"DEFAULT", "FR"}
            For Each lang As String In langs
                ' A missing DEFAULT is written as an empty string and a missing FR as "__NOVAL__",
                ' so an import can tell absent French apart from an empty French text.
                Dim v As String = IIf(lst.ValueExist(lang), lst.GetValue(lang), Nothing)
                If v Is Nothing Then
                    If lang = "DEFAULT" Then
                        v = ""
                    Else
                        v = "__NOVAL__"
                    End If
                End If
                xml.WriteElementString(lang, v)
            Next
            xml.WriteElementString("T", "") 'Separator

            xml.WriteEndElement()
        Next

        xml.WriteEndElement()
        xml.WriteEndDocument()
        xml.Close()
    End Sub

    Private Sub ImportSimple(fname As String)
        Try
            'Import Data
            Dim items As New Dictionary(Of String, LocalizableString)

            ' The DataSet infers its tables from element names, so each LocalizableString element
            ' becomes a row whose child elements become columns.
            Dim ds As DataSet = New DataSet()
            Dim settings As New XmlReaderSettings()
            ' Prohibiting DTDs and clearing the resolver stops the file from pulling in external
            ' definitions or resources.
            settings.DtdProcessing = DtdProcessing.Prohibit
            settings.XmlResolver = Nothing
            Using reader As XmlReader = XmlReader.Create(fname, settings)
                ds.ReadXml(reader)
            End Using
            ' When the file has no LocalizableString elements, dt is Nothing and the loop throws,
            ' which ends in the failure message below.
            Dim dt As DataTable = ds.Tables("LocalizableString")
            For Each r As DataRow In dt.Rows
                Dim txtID As String = r.Item("ID")

                ' Rows with an empty ID are skipped; a duplicate ID makes items.Add throw and
                ' aborts the whole import.
                If Not String.IsNullOrEmpty(txtID) Then
                    Dim lst As New LocalizableString
                    'Load each Lang:
                    Dim langs() As String = {"DEFAULT", "FR"}
                    For Each lang As String In langs
                        ' A missing language column throws here and is skipped, leaving that
                        ' language unset; for FR, ApplyTranslations then removes the target's
                        ' French value.
                        Try
                            Dim v As String = r.Item(lang)
                            ' The marker is not stored, so the language stays absent rather than
                            ' holding the literal text.
                            If v <> "__NOVAL__" Then
                                lst.SetValue(v, lang)
                            End If
                        Catch
                        End Try
                    Next
                    'Add element to the list:
                    items.Add(txtID, lst)
                End If
            Next

            ' ApplyTranslations reports its own results, so its Boolean return value is not needed
            ' here.
            If items.Count > 0 Then ApplyTranslations(items, fname) Else MsgBox("No translations found", MsgBoxStyle.Critical)
        Catch ex As Exception
            ' Every error lands here, including unreadable XML, a missing table, duplicate IDs and
            ' failures inside ApplyTranslations such as writing the log.
            MsgBox("Failed to import this file", MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub MenuItemEN_Click(sender As Object, e As EventArgs) Handles MenuItemEN.Click
        ' The default language is represented by Nothing, matching the first case in
        ' UpdateDropDownCulture.
        _Culture = Nothing
        UpdateDropDownCulture()
        LoadCtlResX()
    End Sub

    ''' <summary>
    ''' Each culture switch reloads all five editors so that they show values for the new culture.
    ''' </summary>
    Private Sub MenuItemFR_Click(sender As Object, e As EventArgs) Handles MenuItemFR.Click
        _Culture = "FR"
        UpdateDropDownCulture()
        LoadCtlResX()
    End Sub

    ''' <summary>
    ''' Only the user text editor's change event is passed on to the host.
    ''' </summary>
    Private Sub CtlResXText_IsChanged(e As Control) Handles CtlResXTextUser.IsChanged
        RaiseEvent IsChanged(Me)
    End Sub

#Region "DropDown IMAGE-FILE"

    ''' <summary>
    ''' The image and other-file editors were given their file type in LoadCtlResX, so AddFile needs
    ''' no arguments here.
    ''' </summary>
    Private Sub BtnAddImage_Click(sender As Object, e As EventArgs) Handles BtnAddImage.Click
        CtlResXFileImage.AddFile()
    End Sub

    Private Sub BtnAddFile_Click(sender As Object, e As EventArgs) Handles BtnAddFile.Click
        CtlResXFileOther.AddFile()
    End Sub
#End Region

#Region "DROPDOWN TEXT AUTO"

    ''' <summary>
    ''' Reloads only the enum editor, after validation, instead of running the full LoadCtlResX.
    ''' </summary>
    Private Sub BtnRefreshEnum_Click(sender As Object, e As EventArgs) Handles BtnRefreshEnum.Click
        'Collect Translations of the display list (Text Auto)
        Validate()
        _GData.UpdateResXListTextAuto()

        'CtlResX Text Auto Enum:
        CtlResXTextEnum.LoadData(_Culture, _GData.ResXListTextAutoEnum, False)
    End Sub

    ''' <summary>
    ''' Same as the enum refresh, but limited to the property editor.
    ''' </summary>
    Private Sub BtnRefreshPrty_Click(sender As Object, e As EventArgs) Handles BtnRefreshPrty.Click
        'Collect Translations of the display list (Text Auto)
        Validate()
        _GData.UpdateResXListTextAuto()

        'CtlResX Text Property:
        CtlResXTextPrty.LoadData(_Culture, _GData.ResXListTextAutoPrty, False)
    End Sub


#End Region


#Region "Import/Export Translation"
    Private Sub TMIExportTranslation_Click(sender As Object, e As EventArgs) Handles TMIExportTranslation.Click
        ' The default folder is filled in only while the dialog has none, so a folder set earlier
        ' is kept.
        If String.IsNullOrEmpty(SaveFileDialog_Translations.InitialDirectory) Then SaveFileDialog_Translations.InitialDirectory = PathCommon.InitialDirectory

        If SaveFileDialog_Translations.ShowDialog() = DialogResult.OK Then
            Dim fname As String = SaveFileDialog_Translations.FileName
            ExportSimple(fname)
        End If
    End Sub

    Private Sub TMIImportTranslation_Click(sender As Object, e As EventArgs) Handles TMIImportTranslation.Click
        ' Same default-folder rule as export; cancelling the dialog leaves the data untouched.
        If String.IsNullOrEmpty(OpenFileDialog_Translations.InitialDirectory) Then OpenFileDialog_Translations.InitialDirectory = PathCommon.InitialDirectory
        If OpenFileDialog_Translations.ShowDialog() = DialogResult.OK Then
            Dim fname As String = OpenFileDialog_Translations.FileName
            ImportSimple(fname)
        End If
    End Sub
#End Region

End Class
