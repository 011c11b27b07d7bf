' Gives a script host three string-returning calls into the desktop application: choosing library
' elements in a modal dialog, listing the active languages, and reading the web site root URL.
' Results come back as JSON text, or as the literal text "null" when there is nothing to return.
' Only FindElement switches threads: it runs its work on the main form's UI thread and blocks
' until the dialog closes.
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.Utils.Drawing
Imports zenleTro.WebElement

Namespace Forms

#Region "OEJsAPI"

    ''' <summary>
    ''' JsAPI
    ''' </summary>
    Friend NotInheritable Class OEJsAPI

        ''' <summary>
        ''' Recherche d'un élément dans la bibliothèque
        ''' </summary>
        Public Function FindElement(ByVal culture As String, ByVal isMultiSelect As String, ByVal typeValue As String) As String
            ' Invoke runs _FindElement synchronously on the thread that owns the main form,
            ' because the dialog must be shown there; the caller waits for the result, which comes
            ' back as Object and is cast to String.
            Return CStr(BaseForm.CurrentFrmMain.Invoke(New Func(Of String, String, String, String)(AddressOf _FindElement), culture, isMultiSelect, typeValue))
        End Function

        Private Function _FindElement(ByVal culture As String, ByVal isMultiSelect As String, ByVal typeValue As String) As String
            ' The type code arrives as text, is parsed as a Short and is cast to the connectable
            ' data type enum that filters the dialog.
            Dim type As zenleTro.WebElement.Common.Attributes.EnuConnectableDataType = zenleTro.WebElement.Common.Attributes.EnuConnectableDataType.All
            Dim vtype As Short = CShort(type)
            Short.TryParse(typeValue, vtype)
            type = CType(vtype, zenleTro.WebElement.Common.Attributes.EnuConnectableDataType)

            Dim multi As Boolean = False
            ' Any text that Boolean.TryParse does not read as true leaves multi-selection off.
            Boolean.TryParse(isMultiSelect, multi)

            ' Only an OK result serializes the dialog's ReferenceList; Cancel or any other result
            ' falls through to "null".
            If BaseForm.CurrentFrmFindElement.ShowDialog(culture, type, multi) = System.Windows.Forms.DialogResult.OK Then
                Return zenleTro.WebElement.Utils.JsonSerializer(BaseForm.CurrentFrmFindElement.ReferenceList)
            End If

            ' This is the text "null", so the script side can parse it as a JSON null.
            Return "null"
        End Function

        ''' <summary>
        ''' Get list of language
        ''' </summary>
        Public Function GetLanguageList() As String
            ' Builds one dictionary per active language with the keys Name, Culture (taken from
            ' Code) and TrueCode; inactive languages are skipped.
            Dim list As New List(Of Dictionary(Of String, String))
            Dim d As Dictionary(Of String, String)
            For Each l As zenleTro.WebSite.Config.Language In zenleTro.Tools.Common.GlobalConfiguration.ListLanguage.ListLanguage
                If l.Active Then
                    d = New Dictionary(Of String, String)
                    d.Add("Name", l.Name)
                    d.Add("Culture", l.Code)
                    d.Add("TrueCode", l.TrueCode)
                    list.Add(d)
                End If
            Next
            Return zenleTro.WebElement.Utils.JsonSerializer(list)
        End Function

        ''' <summary>
        ''' Get the Web Site Root
        ''' </summary>
        Public Function GetUrl() As String
            ' The URL is read from the online connection viewed as an FTP connection; a null or
            ' empty URL is returned as the text "null".
            Dim url As String = TryCast(zenleTro.Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection, zenleTro.WebSite.Connection.FTPConnection).WebSiteUrl
            If String.IsNullOrEmpty(url) Then url = "null"
            Return url
        End Function

    End Class

#End Region

End Namespace
