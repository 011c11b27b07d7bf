''' <summary>
''' Turns a space-separated error code such as "01 2 0 05" into a localized message and a severity,
''' then shows it to the user in a message box. ShowUserError builds an OMessage. The OMessage
''' constructor stores the code and calls ReturnMessage, which uses the first four characters of the
''' code to pick a section handler. That handler matches the whole code to choose the resource
''' string and TypError, and up to three optional arguments are then put into the text with
''' String.Format. ShowUserError maps the resulting TypError to a box style and finally passes the
''' same code to OEBug.ShowLast.
''' </summary>
Friend NotInheritable Class OError

    ''' <summary>Afficher les erreurs ZenleTro à l'utilisateur</summary>
    ''' <param name="CodeErreur">Code de l'erreur (ex:01 0 0 01)</param>
    ''' <param name="FormatArgument0">Argument 1. si FormatArgument0 = FormatArgument1 = FormatArgument2 = Vbnullstring on retourne le code d'erreur simple</param>
    ''' <param name="FormatArgument1">Argument 2. si FormatArgument0 = FormatArgument1 = FormatArgument2 = Vbnullstring on retourne le code d'erreur simple</param>
    ''' <param name="FormatArgument2">Argument 3. si FormatArgument0 = FormatArgument1 = FormatArgument2 = Vbnullstring on retourne le code d'erreur simple</param>
    Friend Shared Sub ShowUserError(CodeErreur As String, Optional FormatArgument0 As String = "", Optional FormatArgument1 As String = "", Optional FormatArgument2 As String = "")

        ' The constructor does the whole lookup, so once it returns Message holds the final text
        ' with any arguments already substituted and Typ holds the severity chosen by the section
        ' handler. Empty strings for the optional arguments mean no substitution at all, which
        ' leaves any braces in the resource text as they are.
        Dim ZenleTroMessage As New OMessage(CodeErreur, FormatArgument0, FormatArgument1, FormatArgument2)

        ' ajout message erreur
        Select Case ZenleTroMessage.Typ
            ' Fatal and Failed share the Critique style, so this method shows both the same way;
            ' only code that reads Typ directly can tell them apart.
            Case OError.OMessage.TypError.Fatal, OError.OMessage.TypError.Failed
                ' The third argument passed to OEMsgBox is an empty string in every branch, so
                ' only the text and the style vary with the type.
                Modules.ModMsgBox.OEMsgBox(ZenleTroMessage.Message, Modules.ModMsgBox.MsgBoxType.Critique, "")
            ' Information and Log are both shown in the Info style. Whatever the enum comments say
            ' about the web interface and the log, this method still opens a box for them.
            Case OError.OMessage.TypError.Information, OError.OMessage.TypError.Log
                Modules.ModMsgBox.OEMsgBox(ZenleTroMessage.Message, Modules.ModMsgBox.MsgBoxType.Info, "")
            ' A Warning is shown in the Err style, the same style the Case Else below uses.
            Case OError.OMessage.TypError.Warning
                Modules.ModMsgBox.OEMsgBox(ZenleTroMessage.Message, Modules.ModMsgBox.MsgBoxType.Err, "")
            ' Reached by None and by the FTP values 16 to 20. Handlers leave Typ at None when they
            ' match a code without setting a type, for example "01 4 3 53". They also leave it at
            ' None when BrilavikForms, WebElement or WebSite find no match, so all of these
            ' messages appear in the Err style.
            Case Else
                Modules.ModMsgBox.OEMsgBox(ZenleTroMessage.Message, Modules.ModMsgBox.MsgBoxType.Err, "")
        End Select

        ' Runs only after OEMsgBox returns, and gets the raw code rather than the formatted
        ' message, so it receives the same key the lookup used.
        OEBug.ShowLast(CodeErreur)

    End Sub

    ''' <summary>
    ''' Holds the result of one lookup: the code passed in, the text to display and its severity.
    ''' All three are filled during construction, but the properties stay writable, so later code
    ''' can still change them.
    ''' </summary>
    Friend NotInheritable Class OMessage
        ''' <summary>
        ''' Severity levels. The first six values are numbered implicitly from 0 (None) to 5 (Log).
        ''' None is also the value an unset Typ has, which is what a message gets when its handler
        ''' assigns no type.
        ''' </summary>
        Friend Enum TypError
            None
            Fatal
            Failed
            Warning
            Information ' cette erreur n'affiche pas d'erreur dans l'interface web
            Log ' cette erreur n'est pas affichée ni stockée dans le log Web, ni en cas de sup de fichier ne sera susceptible d'être supprimée
            ''' <summary>
            ''' The FTP values are fixed at 16 through 20, leaving 6 to 15 unused, so a value added
            ''' after Log will not collide with them. No handler in this class assigns them, and
            ''' ShowUserError sends them to its Case Else.
            ''' </summary>
            FtpSuccess = 16
            FtpRetry = 17
            FtpReconnect = 18
            FTPRetryWithoutResume = 19
            FTPUnIdentified = 20
        End Enum

        ''' <summary>
        ''' Expected as two digits followed by three space-separated groups, e.g. "01 2 0 05". The
        ''' first four characters ("01 2") pick the section and the whole string picks the entry.
        ''' </summary>
        Friend Property CodeError As String ' Code de l'erreur
        ''' <summary>
        ''' Final text after ReturnMessage: for a matched code, the raw resource string with the
        ''' optional arguments substituted when any were given.
        ''' </summary>
        Friend Property Message As String ' texte de l'erreur

        ''' <summary>
        ''' Stays None unless a handler sets it; ShowUserError turns each value into a message box
        ''' style.
        ''' </summary>
        Friend Property Typ As TypError

        ''' <summary>Class retournant le message d'erreur ZenleTro.</summary>
        ''' <param name="CodeErreur">Code erreur Web</param>
        ''' <param name="FormatArgument0">Argument 1. si FormatArgument0 = FormatArgument1 = FormatArgument2 = Vbnullstring on retourne le code d'erreur simple</param>
        ''' <param name="FormatArgument1">Argument 2. si FormatArgument0 = FormatArgument1 = FormatArgument2 = Vbnullstring on retourne le code d'erreur simple</param>
        ''' <param name="FormatArgument2">Argument 3. si FormatArgument0 = FormatArgument1 = FormatArgument2 = Vbnullstring on retourne le code d'erreur simple</param>
        Public Sub New(CodeErreur As String, Optional FormatArgument0 As String = "", Optional FormatArgument1 As String = "", Optional FormatArgument2 As String = "")
            ' CodeError must be stored before ReturnMessage runs, because the section choice and
            ' every handler read it from the property instead of taking the code as a parameter.
            Me.CodeError = CodeErreur
            ' The three format arguments are passed straight through. They are used only at the
            ' end of ReturnMessage, after the handler has put the raw resource text into Message.
            ReturnMessage(FormatArgument0, FormatArgument1, FormatArgument2)
        End Sub

        ''' <summary>Retourne le message erreur ZenleTro.</summary>
        Private Sub ReturnMessage(arg0 As String, arg1 As String, arg2 As String)

            ' Starts Message with a header line built from the code. A matching handler then
            ' assigns Message rather than appending to it, so the header remains only where no
            ' branch replaces it. Examples are an unmatched code in
            ' BrilavikFileSystem_Debug_Message, BrilavikForms, WebElement or WebSite.
            Message = String.Format(My.Resources.Text.Other._0002, CodeError) & vbNewLine

            ' The section key is the first four characters, e.g. "01 2 0 05" gives "01 2". A code
            ' shorter than four characters makes Substring throw ArgumentOutOfRangeException, and
            ' a Nothing code throws NullReferenceException, both before any message is built.
            Dim Big As String = CodeError.Substring(0, 4)

            ' Determine BIG section
            Select Case Big

                ' Each section handler is a Select Case over the full code. Example: "01 2 0 05"
                ' goes to BrilavikFileSystem_SiteMap_Error, which sets Err_012005 and Warning, so
                ' ShowUserError shows it in the Err style.
                Case "00 0" : Global_Error()
                Case "01 0" : BrilavikFileSystem_Global_Error()
                Case "01 1" : BrilavikFileSystem_TreeViewMenu_Error()
                Case "01 2" : BrilavikFileSystem_SiteMap_Error()
                Case "01 3" : BrilavikFileSystem_WorkingSystem_Error()
                Case "01 4" : BrilavikFileSystem_BrilavikConnection_Error()
                Case "01 5" : BrilavikFileSystem_Configuration_Error()
                Case "01 6" : BrilavikFileSystem_Garbage_Error()
                Case "01 7" : BrilavikFileSystem_LinksMap_Error()
                ' BrilavikForms, WebElement and WebSite have no Case Else. An unknown code in
                ' these sections keeps the header text and a Typ of None, whereas the other
                ' handlers fall back to the generic Erreur text with Fatal.
                Case "02 1" : BrilavikForms()
                Case "03 1" : WebElement()
                Case "04 1" : WebSite()
                ' The debug section sets Fatal before matching, so every code starting with "99 0"
                ' is Fatal even when no entry matches.
                Case "99 0" : BrilavikFileSystem_Debug_Message()
                ' Unknown sections use the generic Erreur text with the code inserted as {0}. If
                ' arguments were also given, the format calls below run again on this already
                ' formatted text.
                Case Else : Message = String.Format(My.Resources.Text.BrilavikError.Erreur, CodeError) : Typ = OMessage.TypError.Fatal
            End Select

            ' Picks how many values to pass from the highest non-empty argument: a non-empty arg2
            ' passes all three, even when arg0 or arg1 is empty. Placeholders beyond the number of
            ' values passed make String.Format throw FormatException. Literal braces in a message
            ' must be doubled whenever any argument is given.
            If arg2 <> "" Then
                Message = String.Format(Message, arg0, arg1, arg2)
            ElseIf arg1 <> "" Then
                Message = String.Format(Message, arg0, arg1)
            ElseIf arg0 <> "" Then
                Message = String.Format(Message, arg0)
            End If

        End Sub

#Region "WebSite"

        ''' <summary>
        ''' Entries for section "04 1"; both set Fatal. Any other code in this section leaves Typ at
        ''' None and Message as the header line.
        ''' </summary>
        Private Sub WebSite()
            Select Case CodeError
                Case "04 1 0 01"
                    Message = My.Resources.Text.BrilavikError.Err_041001
                    Typ = OMessage.TypError.Fatal
                Case "04 1 0 02"
                    Message = My.Resources.Text.BrilavikError.Err_041002
                    Typ = OMessage.TypError.Fatal
            End Select
        End Sub

#End Region

#Region "Global Error"

        ''' <summary>
        ''' Section "00 0". Codes are compared as whole strings, spaces included, so the order of
        ''' the Case lines does not matter and a code must match an entry character for character.
        ''' </summary>
        Private Sub Global_Error()
            Select Case CodeError

                Case "00 0 0 01"
                    Message = My.Resources.Text.BrilavikError.Err_000001
                    Typ = OMessage.TypError.Fatal

                Case "00 0 0 02"
                    Message = My.Resources.Text.BrilavikError.Err_000002
                    Typ = OMessage.TypError.Fatal

                Case "00 0 0 03"
                    Message = My.Resources.Text.BrilavikError.Err_000003
                    Typ = OMessage.TypError.Fatal

                Case "00 0 0 04"
                    Message = My.Resources.Text.BrilavikError.Err_000004
                    Typ = OMessage.TypError.Fatal

                ' Among the "00 0 0" entries 01 to 06, this is the only Warning; the rest are
                ' Fatal.
                Case "00 0 0 05"
                    Message = My.Resources.Text.BrilavikError.Err_000005
                    Typ = OMessage.TypError.Warning

                Case "00 0 0 06"
                    Message = My.Resources.Text.BrilavikError.Err_000006
                    Typ = OMessage.TypError.Fatal

                Case "00 1 0 01"
                    Message = My.Resources.Text.BrilavikError.Err_001001
                    Typ = OMessage.TypError.Log

                Case "00 1 0 02"
                    Message = My.Resources.Text.BrilavikError.Err_001002
                    Typ = OMessage.TypError.Log

                Case "00 1 0 03"
                    Message = My.Resources.Text.BrilavikError.Err_001003
                    Typ = OMessage.TypError.Log

                Case "00 1 0 04"
                    Message = My.Resources.Text.BrilavikError.Err_001004
                    Typ = OMessage.TypError.Fatal

                Case "00 1 0 05"
                    Message = My.Resources.Text.BrilavikError.Err_001005
                    Typ = OMessage.TypError.Log

                Case "00 0 1 00"
                    Message = My.Resources.Text.BrilavikError.Err_000100
                    Typ = OMessage.TypError.Failed

                ' Fallback for unknown codes in this section: the generic Erreur text, here
                ' without the code inserted, and Fatal. The argument formatting in ReturnMessage
                ' still runs on it afterwards.
                Case Else
                    Message = My.Resources.Text.BrilavikError.Erreur
                    Typ = OMessage.TypError.Fatal

            End Select
        End Sub

#End Region

#Region "BrilavikFileSystem"

        ''' <summary>
        ''' Debug messages for section "99 0". Typ is set first, so the Select Case only chooses the
        ''' text.
        ''' </summary>
        Private Sub BrilavikFileSystem_Debug_Message()
            Typ = OMessage.TypError.Fatal
            Select Case CodeError
                Case "99 0 0 1"
                    Message = My.Resources.Text.BrilavikError.Err_99001
                Case "99 0 0 02"
                    Message = My.Resources.Text.BrilavikError.Err_990002
                Case "99 0 0 03"
                    Message = My.Resources.Text.BrilavikError.LastError_990003
            End Select
        End Sub

        ''' <summary>
        ''' Section "01 0". After 01 to 05 the last group goes up in tens (10, 20, 40, 50, 60). Only
        ''' listed codes match, and any other code takes the Fatal fallback.
        ''' </summary>
        Private Sub BrilavikFileSystem_Global_Error()
            Select Case CodeError

                Case "01 0 0 01"
                    Message = My.Resources.Text.BrilavikError.Err_010001
                    Typ = OMessage.TypError.Failed

                Case "01 0 0 02"
                    Message = My.Resources.Text.BrilavikError.Err_010002
                    Typ = OMessage.TypError.Failed

                Case "01 0 0 03"
                    Message = My.Resources.Text.BrilavikError.Err_010003
                    Typ = OMessage.TypError.Fatal

                Case "01 0 0 04"
                    Message = My.Resources.Text.BrilavikError.Err_010004
                    Typ = OMessage.TypError.Failed

                Case "01 0 0 05"
                    Message = My.Resources.Text.BrilavikError.Err_010005
                    Typ = OMessage.TypError.Fatal

                Case "01 0 0 10"
                    Message = My.Resources.Text.BrilavikError.Err_010010
                    Typ = OMessage.TypError.Fatal

                Case "01 0 0 20"
                    Message = My.Resources.Text.BrilavikError.Err_010020
                    Typ = OMessage.TypError.Fatal

                Case "01 0 0 40"
                    Message = My.Resources.Text.BrilavikError.Err_010040
                    Typ = OMessage.TypError.Fatal

                Case "01 0 0 50"
                    Message = My.Resources.Text.BrilavikError.Err_010050
                    Typ = OMessage.TypError.Failed

                Case "01 0 0 60"
                    Message = My.Resources.Text.BrilavikError.Err_010060
                    Typ = OMessage.TypError.Failed

                Case Else
                    Message = My.Resources.Text.BrilavikError.Erreur
                    Typ = OMessage.TypError.Fatal

            End Select
        End Sub

        ''' <summary>
        ''' Section "01 1": one Failed entry and two Warnings, with the usual Fatal fallback.
        ''' </summary>
        Private Sub BrilavikFileSystem_TreeViewMenu_Error()
            Select Case CodeError

                Case "01 1 0 01"
                    Message = My.Resources.Text.BrilavikError.Err_011001
                    Typ = OMessage.TypError.Failed

                Case "01 1 0 02"
                    Message = My.Resources.Text.BrilavikError.Err_011002
                    Typ = OMessage.TypError.Warning

                Case "01 1 0 03"
                    Message = My.Resources.Text.BrilavikError.Err_011003
                    Typ = OMessage.TypError.Warning

                Case Else
                    Message = My.Resources.Text.BrilavikError.Erreur
                    Typ = OMessage.TypError.Fatal

            End Select
        End Sub

        ''' <summary>
        ''' Section "01 2", the largest table. The third group splits the entries into sets 0 to 4,
        ''' and severities vary within each set, so the type must be read from the entry rather than
        ''' inferred from the code.
        ''' </summary>
        Private Sub BrilavikFileSystem_SiteMap_Error()
            Select Case CodeError

                Case "01 2 0 00"
                    Message = My.Resources.Text.BrilavikError.Err_012000
                    Typ = OMessage.TypError.Fatal

                Case "01 2 0 01"
                    Message = My.Resources.Text.BrilavikError.Err_012001
                    Typ = OMessage.TypError.Warning

                Case "01 2 0 02"
                    Message = My.Resources.Text.BrilavikError.Err_012002
                    Typ = OMessage.TypError.Warning

                Case "01 2 0 03"
                    Message = My.Resources.Text.BrilavikError.Err_012003
                    Typ = OMessage.TypError.Warning

                Case "01 2 0 04"
                    Message = My.Resources.Text.BrilavikError.Err_012004
                    Typ = OMessage.TypError.Warning

                Case "01 2 0 05"
                    Message = My.Resources.Text.BrilavikError.Err_012005
                    Typ = OMessage.TypError.Warning

                Case "01 2 0 06"
                    Message = My.Resources.Text.BrilavikError.Err_012006
                    Typ = OMessage.TypError.Warning

                Case "01 2 0 07"
                    Message = My.Resources.Text.BrilavikError.Err_012007
                    Typ = OMessage.TypError.Information

                Case "01 2 0 10"
                    Message = My.Resources.Text.BrilavikError.Err_012010
                    Typ = OMessage.TypError.Information

                Case "01 2 0 11"
                    Message = My.Resources.Text.BrilavikError.Err_012011
                    Typ = OMessage.TypError.Information

                Case "01 2 0 12"
                    Message = My.Resources.Text.BrilavikError.Err_012012
                    Typ = OMessage.TypError.Information

                Case "01 2 0 13"
                    Message = My.Resources.Text.BrilavikError.Err_012013
                    Typ = OMessage.TypError.Information

                Case "01 2 0 20"
                    Message = My.Resources.Text.BrilavikError.Err_012020
                    Typ = OMessage.TypError.Failed

                Case "01 2 0 21"
                    Message = My.Resources.Text.BrilavikError.Err_012021
                    Typ = OMessage.TypError.Failed

                Case "01 2 0 22"
                    Message = My.Resources.Text.BrilavikError.Err_012022
                    Typ = OMessage.TypError.Failed

                Case "01 2 0 23"
                    Message = My.Resources.Text.BrilavikError.Err_012023
                    Typ = OMessage.TypError.Failed

                Case "01 2 0 24"
                    Message = My.Resources.Text.BrilavikError.Err_012024
                    Typ = OMessage.TypError.Failed

                Case "01 2 0 25"
                    Message = My.Resources.Text.BrilavikError.Err_012025
                    Typ = OMessage.TypError.Failed

                Case "01 2 0 26"
                    Message = My.Resources.Text.BrilavikError.Err_012026
                    Typ = OMessage.TypError.Failed

                Case "01 2 0 31"
                    Message = My.Resources.Text.BrilavikError.Err_012031
                    Typ = OMessage.TypError.Fatal

                Case "01 2 0 32"
                    Message = My.Resources.Text.BrilavikError.Err_012032
                    Typ = OMessage.TypError.Fatal

                Case "01 2 0 33"
                    Message = My.Resources.Text.BrilavikError.Err_012033
                    Typ = OMessage.TypError.Fatal

                ' Information, although its neighbours 31 to 33 are Fatal.
                Case "01 2 0 34"
                    Message = My.Resources.Text.BrilavikError.Err_012034
                    Typ = OMessage.TypError.Information
                Case "01 2 0 50"
                    Message = My.Resources.Text.BrilavikError.Err_012050
                    Typ = OMessage.TypError.Failed

                Case "01 2 0 51"
                    Message = My.Resources.Text.BrilavikError.Err_012051
                    Typ = OMessage.TypError.Failed

                ' Listed after 51 although numerically lower. With exact string matching, its
                ' position has no effect.
                Case "01 2 0 30"
                    Message = My.Resources.Text.BrilavikError.Err_012030
                    Typ = OMessage.TypError.Warning

                Case "01 2 1 01"
                    Message = My.Resources.Text.BrilavikError.Err_012101
                    Typ = OMessage.TypError.Failed

                Case "01 2 2 01"
                    Message = My.Resources.Text.BrilavikError.Err_012201
                    Typ = OMessage.TypError.Fatal

                Case "01 2 2 02"
                    Message = My.Resources.Text.BrilavikError.Err_012202
                    Typ = OMessage.TypError.Failed

                Case "01 2 2 04"
                    Message = My.Resources.Text.BrilavikError.Err_012204
                    Typ = OMessage.TypError.Failed

                Case "01 2 2 05"
                    Message = My.Resources.Text.BrilavikError.Err_012205
                    Typ = OMessage.TypError.Warning

                Case "01 2 2 06"
                    Message = My.Resources.Text.BrilavikError.Err_012206
                    Typ = OMessage.TypError.Warning

                Case "01 2 3 01"
                    Message = My.Resources.Text.BrilavikError.Err_012301
                    Typ = OMessage.TypError.Warning

                Case "01 2 3 02"
                    Message = My.Resources.Text.BrilavikError.Err_012302
                    Typ = OMessage.TypError.Warning

                Case "01 2 3 03"
                    Message = My.Resources.Text.BrilavikError.Err_012303
                    Typ = OMessage.TypError.Fatal

                Case "01 2 3 04"
                    Message = My.Resources.Text.BrilavikError.Err_012304
                    Typ = OMessage.TypError.Fatal

                ' Every entry in the "01 2 4" group is a Warning.
                Case "01 2 4 01"
                    Message = My.Resources.Text.BrilavikError.Err_012401
                    Typ = OMessage.TypError.Warning

                Case "01 2 4 02"
                    Message = My.Resources.Text.BrilavikError.Err_012402
                    Typ = OMessage.TypError.Warning

                Case "01 2 4 03"
                    Message = My.Resources.Text.BrilavikError.Err_012403
                    Typ = OMessage.TypError.Warning

                Case "01 2 4 04"
                    Message = My.Resources.Text.BrilavikError.Err_012404
                    Typ = OMessage.TypError.Warning

                Case "01 2 4 05"
                    Message = My.Resources.Text.BrilavikError.Err_012405
                    Typ = OMessage.TypError.Warning

                Case "01 2 4 06"
                    Message = My.Resources.Text.BrilavikError.Err_012406
                    Typ = OMessage.TypError.Warning

                Case Else
                    Message = My.Resources.Text.BrilavikError.Erreur
                    Typ = OMessage.TypError.Fatal

            End Select
        End Sub

        ''' <summary>
        ''' Section "01 3", written one entry per line with the colon statement separator; each line
        ''' sets Message and then Typ.
        ''' </summary>
        Private Sub BrilavikFileSystem_WorkingSystem_Error()
            Select Case CodeError

                Case "12 3 4 56" : Message = My.Resources.Text.BrilavikError.Err_123456 : Typ = OMessage.TypError.Failed

                ' The "01 3 0" entries run from Information (11) through Failed (12 to 24) to
                ' Warning (25 to 27).
                Case "01 3 0 11" : Message = My.Resources.Text.BrilavikError.Err_013011 : Typ = OMessage.TypError.Information
                Case "01 3 0 12" : Message = My.Resources.Text.BrilavikError.Err_013012 : Typ = OMessage.TypError.Failed
                Case "01 3 0 13" : Message = My.Resources.Text.BrilavikError.Err_013013 : Typ = OMessage.TypError.Failed
                Case "01 3 0 14" : Message = My.Resources.Text.BrilavikError.Err_013014 : Typ = OMessage.TypError.Failed
                Case "01 3 0 15" : Message = My.Resources.Text.BrilavikError.Err_013015 : Typ = OMessage.TypError.Failed

                Case "01 3 0 21" : Message = My.Resources.Text.BrilavikError.Err_013021 : Typ = OMessage.TypError.Failed
                Case "01 3 0 22" : Message = My.Resources.Text.BrilavikError.Err_013022 : Typ = OMessage.TypError.Failed
                Case "01 3 0 23" : Message = My.Resources.Text.BrilavikError.Err_013023 : Typ = OMessage.TypError.Failed
                Case "01 3 0 24" : Message = My.Resources.Text.BrilavikError.Err_013024 : Typ = OMessage.TypError.Failed
                Case "01 3 0 25" : Message = My.Resources.Text.BrilavikError.Err_013025 : Typ = OMessage.TypError.Warning
                Case "01 3 0 26" : Message = My.Resources.Text.BrilavikError.Err_013026 : Typ = OMessage.TypError.Warning
                Case "01 3 0 27" : Message = My.Resources.Text.BrilavikError.Err_013027 : Typ = OMessage.TypError.Warning

                Case "01 3 1 01" : Message = My.Resources.Text.BrilavikError.Err_013101 : Typ = OMessage.TypError.Warning
                Case "01 3 1 02" : Message = My.Resources.Text.BrilavikError.Err_013102 : Typ = OMessage.TypError.Fatal

                Case "01 3 1 10" : Message = My.Resources.Text.BrilavikError.Err_013110 : Typ = OMessage.TypError.Warning

                ' Codes 21 and 22 share the Err_013120 text, so only CodeError tells them apart,
                ' not the message.
                Case "01 3 1 21" : Message = My.Resources.Text.BrilavikError.Err_013120 : Typ = OMessage.TypError.Failed
                Case "01 3 1 22" : Message = My.Resources.Text.BrilavikError.Err_013120 : Typ = OMessage.TypError.Failed
                Case "01 3 1 23" : Message = My.Resources.Text.BrilavikError.Err_013123 : Typ = OMessage.TypError.Failed
                Case "01 3 1 24" : Message = My.Resources.Text.BrilavikError.Err_013124 : Typ = OMessage.TypError.Warning
                Case "01 3 1 26" : Message = My.Resources.Text.BrilavikError.Err_013126 : Typ = OMessage.TypError.Failed

                Case "01 3 3 01" : Message = My.Resources.Text.BrilavikError.Err_013301 : Typ = OMessage.TypError.Information

                Case "01 3 3 02" : Message = My.Resources.Text.BrilavikError.Err_013302 : Typ = OMessage.TypError.Warning

                Case "01 3 3 03" : Message = My.Resources.Text.BrilavikError.Err_013303 : Typ = OMessage.TypError.Warning
                Case "01 3 3 04" : Message = My.Resources.Text.BrilavikError.Err_013304 : Typ = OMessage.TypError.Failed

                Case "01 3 3 11" : Message = My.Resources.Text.BrilavikError.Err_013311 : Typ = OMessage.TypError.Failed
                Case "01 3 3 12" : Message = My.Resources.Text.BrilavikError.Err_013312 : Typ = OMessage.TypError.Failed
                Case "01 3 3 13" : Message = My.Resources.Text.BrilavikError.Err_013313 : Typ = OMessage.TypError.Failed
                Case "01 3 3 15" : Message = My.Resources.Text.BrilavikError.Err_013315 : Typ = OMessage.TypError.Failed
                Case "01 3 3 20" : Message = My.Resources.Text.BrilavikError.Err_013320 : Typ = OMessage.TypError.Failed
                Case "01 3 3 50" : Message = My.Resources.Text.BrilavikError.Err_013350 : Typ = OMessage.TypError.Warning

                Case Else
                    Message = My.Resources.Text.BrilavikError.Erreur
                    Typ = OMessage.TypError.Fatal

            End Select
        End Sub

        ''' <summary>
        ''' Section "01 4", also written in one-line form.
        ''' </summary>
        Private Sub BrilavikFileSystem_BrilavikConnection_Error()
            Select Case CodeError

                Case "01 4 0 01" : Message = My.Resources.Text.BrilavikError.Err_014001 : Typ = OMessage.TypError.Failed
                Case "01 4 0 02" : Message = My.Resources.Text.BrilavikError.Err_014002 : Typ = OMessage.TypError.Failed
                Case "01 4 0 03" : Message = My.Resources.Text.BrilavikError.Err_014003 : Typ = OMessage.TypError.Failed
                Case "01 4 0 04" : Message = My.Resources.Text.BrilavikError.Err_014004 : Typ = OMessage.TypError.Failed

                Case "01 4 0 11" : Message = My.Resources.Text.BrilavikError.Err_014011 : Typ = OMessage.TypError.Failed
                Case "01 4 0 12" : Message = My.Resources.Text.BrilavikError.Err_014012 : Typ = OMessage.TypError.Warning
                Case "01 4 0 13" : Message = My.Resources.Text.BrilavikError.Err_014013 : Typ = OMessage.TypError.Warning
                Case "01 4 0 14" : Message = My.Resources.Text.BrilavikError.Err_014014 : Typ = OMessage.TypError.Failed

                Case "01 4 0 21" : Message = My.Resources.Text.BrilavikError.Err_014021 : Typ = OMessage.TypError.Failed
                Case "01 4 0 22" : Message = My.Resources.Text.BrilavikError.Err_014022 : Typ = OMessage.TypError.Failed

                Case "01 4 1 01" : Message = My.Resources.Text.BrilavikError.Err_014101 : Typ = OMessage.TypError.Warning
                Case "01 4 1 02" : Message = My.Resources.Text.BrilavikError.Err_014102 : Typ = OMessage.TypError.Fatal
                Case "01 4 1 03" : Message = My.Resources.Text.BrilavikError.Err_014103 : Typ = OMessage.TypError.Fatal
                Case "01 4 1 04" : Message = My.Resources.Text.BrilavikError.Err_014104 : Typ = OMessage.TypError.Failed
                Case "01 4 1 05" : Message = My.Resources.Text.BrilavikError.Err_014105 : Typ = OMessage.TypError.Fatal

                Case "01 4 1 12" : Message = My.Resources.Text.BrilavikError.Err_014112 : Typ = OMessage.TypError.Warning : Typ = OMessage.TypError.Warning
                Case "01 4 1 14" : Message = My.Resources.Text.BrilavikError.Err_014114 : Typ = OMessage.TypError.Warning
                Case "01 4 1 15" : Message = My.Resources.Text.BrilavikError.Err_014115 : Typ = OMessage.TypError.Warning

                Case "01 4 1 20" : Message = My.Resources.Text.BrilavikError.Err_014120 : Typ = OMessage.TypError.Warning

                ' The "01 4 3" group mixes Fatal (50, 52) and Failed (51, 56 to 62), and 53 to 55
                ' set no type.
                Case "01 4 3 50" : Message = My.Resources.Text.BrilavikError.Err_014350 : Typ = OMessage.TypError.Fatal
                Case "01 4 3 51" : Message = My.Resources.Text.BrilavikError.Err_014351 : Typ = OMessage.TypError.Failed
                Case "01 4 3 52" : Message = My.Resources.Text.BrilavikError.Err_014352 : Typ = OMessage.TypError.Fatal
                ' Entries 53 to 55 set only Message, so Typ keeps its default None and
                ' ShowUserError shows them in the Err style through its Case Else.
                Case "01 4 3 53" : Message = My.Resources.Text.BrilavikError.Err_014353
                Case "01 4 3 54" : Message = My.Resources.Text.BrilavikError.Err_014354
                Case "01 4 3 55" : Message = My.Resources.Text.BrilavikError.Err_014355
                ' _Typ is the backing field Visual Basic creates for the Typ auto-property, so
                ' assigning it gives the same result as assigning Typ.
                Case "01 4 3 56" : Message = My.Resources.Text.BrilavikError.Err_014356 : _Typ = OMessage.TypError.Failed
                Case "01 4 3 57" : Message = My.Resources.Text.BrilavikError.Err_014357 : _Typ = OMessage.TypError.Failed
                Case "01 4 3 58" : Message = My.Resources.Text.BrilavikError.Err_014358 : _Typ = OMessage.TypError.Failed
                Case "01 4 3 59" : Message = My.Resources.Text.BrilavikError.Err_014359 : _Typ = OMessage.TypError.Failed
                Case "01 4 3 60" : Message = My.Resources.Text.BrilavikError.Err_014360 : _Typ = OMessage.TypError.Failed
                Case "01 4 3 61" : Message = My.Resources.Text.BrilavikError.Err_014361 : _Typ = OMessage.TypError.Failed
                Case "01 4 3 62" : Message = My.Resources.Text.BrilavikError.Err_014362 : _Typ = OMessage.TypError.Failed

                Case Else : Message = My.Resources.Text.BrilavikError.Erreur : Typ = OMessage.TypError.Fatal
            End Select
        End Sub

        ''' <summary>
        ''' Section "01 5". Entries are grouped by the third digit, 0 to 5. Groups 2, 4 and 5
        ''' contain only Failed entries.
        ''' </summary>
        Private Sub BrilavikFileSystem_Configuration_Error()
            Select Case CodeError

                Case "01 5 0 01"
                    Message = My.Resources.Text.BrilavikError.Err_015001
                    Typ = OMessage.TypError.Fatal
                Case "01 5 0 02"
                    Message = My.Resources.Text.BrilavikError.Err_015002
                    Typ = OMessage.TypError.Failed
                Case "01 5 0 03"
                    Message = My.Resources.Text.BrilavikError.Err_015003
                    Typ = OMessage.TypError.Failed
                Case "01 5 0 04"
                    Message = My.Resources.Text.BrilavikError.Err_015004
                    Typ = OMessage.TypError.Failed

                Case "01 5 0 05"
                    Message = My.Resources.Text.BrilavikError.Err_015005
                    Typ = OMessage.TypError.Failed
                Case "01 5 0 06"
                    Message = My.Resources.Text.BrilavikError.Err_015006
                    Typ = OMessage.TypError.Fatal
                Case "01 5 0 07"
                    Message = My.Resources.Text.BrilavikError.Err_015007
                    Typ = OMessage.TypError.Fatal
                Case "01 5 0 08"
                    Message = My.Resources.Text.BrilavikError.Err_015008
                    Typ = OMessage.TypError.Fatal

                Case "01 5 0 09"
                    Message = My.Resources.Text.BrilavikError.Err_015009
                    Typ = OMessage.TypError.Fatal
                Case "01 5 0 10"
                    Message = My.Resources.Text.BrilavikError.Err_015010
                    Typ = OMessage.TypError.Fatal
                Case "01 5 0 11"
                    Message = My.Resources.Text.BrilavikError.Err_015011
                    Typ = OMessage.TypError.Fatal


                Case "01 5 0 21"
                    Message = My.Resources.Text.BrilavikError.Err_015021
                    Typ = OMessage.TypError.Failed
                Case "01 5 0 22"
                    Message = My.Resources.Text.BrilavikError.Err_015022
                    Typ = OMessage.TypError.Failed
                Case "01 5 0 23"
                    Message = My.Resources.Text.BrilavikError.Err_015023
                    Typ = OMessage.TypError.Failed
                Case "01 5 0 24"
                    Message = My.Resources.Text.BrilavikError.Err_015024
                    Typ = OMessage.TypError.Failed

                Case "01 5 0 25"
                    Message = My.Resources.Text.BrilavikError.Err_015025
                    Typ = OMessage.TypError.Failed
                Case "01 5 0 26"
                    Message = My.Resources.Text.BrilavikError.Err_015026
                    Typ = OMessage.TypError.Failed
                ' Codes 31 to 36 all show Err_015030 but differ in severity: 31, 33 and 34 are
                ' Fatal, while 32, 35 and 36 are Failed. The same text can therefore appear in
                ' either box style.
                Case "01 5 0 31"
                    Message = My.Resources.Text.BrilavikError.Err_015030
                    Typ = OMessage.TypError.Fatal
                Case "01 5 0 32"
                    Message = My.Resources.Text.BrilavikError.Err_015030
                    Typ = OMessage.TypError.Failed
                Case "01 5 0 33"
                    Message = My.Resources.Text.BrilavikError.Err_015030
                    Typ = OMessage.TypError.Fatal
                Case "01 5 0 34"
                    Message = My.Resources.Text.BrilavikError.Err_015030
                    Typ = OMessage.TypError.Fatal
                Case "01 5 0 35"
                    Message = My.Resources.Text.BrilavikError.Err_015030
                    Typ = OMessage.TypError.Failed
                Case "01 5 0 36"
                    Message = My.Resources.Text.BrilavikError.Err_015030
                    Typ = OMessage.TypError.Failed
                Case "01 5 0 37"
                    Message = My.Resources.Text.BrilavikError.Err_015037
                    Typ = OMessage.TypError.Failed

                ' Every entry in the 70 range is a Warning.
                Case "01 5 0 70"
                    Message = My.Resources.Text.BrilavikError.Err_015070
                    Typ = OMessage.TypError.Warning
                Case "01 5 0 71"
                    Message = My.Resources.Text.BrilavikError.Err_015071
                    Typ = OMessage.TypError.Warning
                Case "01 5 0 72"
                    Message = My.Resources.Text.BrilavikError.Err_015072
                    Typ = OMessage.TypError.Warning

                ' Group "01 5 1" goes from Warning (00) through Failed (01, 02) to Fatal (03).
                Case "01 5 1 00"
                    Message = My.Resources.Text.BrilavikError.Err_015100
                    Typ = OMessage.TypError.Warning
                Case "01 5 1 01"
                    Message = My.Resources.Text.BrilavikError.Err_015101
                    Typ = OMessage.TypError.Failed
                Case "01 5 1 02"
                    Message = My.Resources.Text.BrilavikError.Err_015102
                    Typ = OMessage.TypError.Failed
                Case "01 5 1 03"
                    Message = My.Resources.Text.BrilavikError.Err_015103
                    Typ = OMessage.TypError.Fatal

                Case "01 5 2 01"
                    Message = My.Resources.Text.BrilavikError.Err_015201
                    Typ = OMessage.TypError.Failed
                Case "01 5 2 02"
                    Message = My.Resources.Text.BrilavikError.Err_015202
                    Typ = OMessage.TypError.Failed
                Case "01 5 2 03"
                    Message = My.Resources.Text.BrilavikError.Err_015203
                    Typ = OMessage.TypError.Failed
                Case "01 5 2 04"
                    Message = My.Resources.Text.BrilavikError.Err_015204
                    Typ = OMessage.TypError.Failed
                Case "01 5 2 05"
                    Message = My.Resources.Text.BrilavikError.Err_015205
                    Typ = OMessage.TypError.Failed
                Case "01 5 2 06"
                    Message = My.Resources.Text.BrilavikError.Err_015206
                    Typ = OMessage.TypError.Failed
                Case "01 5 2 07"
                    Message = My.Resources.Text.BrilavikError.Err_015207
                    Typ = OMessage.TypError.Failed
                Case "01 5 3 01"
                    Message = My.Resources.Text.BrilavikError.Err_015301
                    Typ = OMessage.TypError.Failed
                Case "01 5 3 02"
                    Message = My.Resources.Text.BrilavikError.Err_015302
                    Typ = OMessage.TypError.Failed

                Case "01 5 3 03"
                    Message = My.Resources.Text.BrilavikError.Err_015303
                    Typ = OMessage.TypError.Failed

                Case "01 5 3 04"
                    Message = My.Resources.Text.BrilavikError.Err_015304
                    Typ = OMessage.TypError.Failed

                Case "01 5 3 10"
                    Message = My.Resources.Text.BrilavikError.Err_015310
                    Typ = OMessage.TypError.Failed
                Case "01 5 3 11"
                    Message = My.Resources.Text.BrilavikError.Err_015311
                    Typ = OMessage.TypError.Fatal
                Case "01 5 3 12"
                    Message = My.Resources.Text.BrilavikError.Err_015312
                    Typ = OMessage.TypError.Fatal

                Case "01 5 4 01"
                    ' Me.Message and Message refer to the same property; the qualifier changes
                    ' nothing.
                    Me.Message = My.Resources.Text.BrilavikError.Err_015401
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 02"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015402
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 03"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015403
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 04"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015404
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 05"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015405
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 06"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015406
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 07"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015407
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 08"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015408
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 09"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015409
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 10"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015410
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 11"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015411
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 12"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015412
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 13"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015413
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 14"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015414
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 15"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015415
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 16"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015416
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 17"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015417
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 18"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015418
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 19"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015419
                    Typ = OMessage.TypError.Failed
                Case "01 5 4 20"
                    Me.Message = My.Resources.Text.BrilavikError.Err_015420
                    Typ = OMessage.TypError.Failed

                Case "01 5 5 01"
                    Message = My.Resources.Text.BrilavikError.Err_015501
                    Typ = OMessage.TypError.Failed

                Case Else
                    Message = My.Resources.Text.BrilavikError.Erreur
                    Typ = OMessage.TypError.Fatal

            End Select
        End Sub

        ''' <summary>
        ''' Section "01 6": every listed code is a Warning, and unknown codes fall back to Fatal.
        ''' </summary>
        Private Sub BrilavikFileSystem_Garbage_Error()
            Select Case CodeError

                Case "01 6 1 01"
                    Message = My.Resources.Text.BrilavikError.Err_016101
                    Typ = OMessage.TypError.Warning
                Case "01 6 1 02"
                    Message = My.Resources.Text.BrilavikError.Err_016102
                    Typ = OMessage.TypError.Warning

                Case "01 6 2 00"
                    Message = My.Resources.Text.BrilavikError.Err_016200
                    Typ = OMessage.TypError.Warning
                Case "01 6 2 01"
                    Message = My.Resources.Text.BrilavikError.Err_016201
                    Typ = OMessage.TypError.Warning
                Case "01 6 2 02"
                    Message = My.Resources.Text.BrilavikError.Err_016202
                    Typ = OMessage.TypError.Warning

                Case Else
                    Message = My.Resources.Text.BrilavikError.Erreur
                    Typ = OMessage.TypError.Fatal

            End Select
        End Sub

        ''' <summary>
        ''' Section "01 7": Warnings for 00 to 03 and Fatal for 04, with the usual Fatal fallback.
        ''' </summary>
        Private Sub BrilavikFileSystem_LinksMap_Error()
            Select Case CodeError

                Case "01 7 0 00"
                    Message = My.Resources.Text.BrilavikError.Err_017000
                    Typ = OMessage.TypError.Warning
                Case "01 7 0 01"
                    Message = My.Resources.Text.BrilavikError.Err_017001
                    Typ = OMessage.TypError.Warning
                Case "01 7 0 02"
                    Message = My.Resources.Text.BrilavikError.Err_017002
                    Typ = OMessage.TypError.Warning
                Case "01 7 0 03"
                    Message = My.Resources.Text.BrilavikError.Err_017003
                    Typ = OMessage.TypError.Warning
                Case "01 7 0 04"
                    Message = My.Resources.Text.BrilavikError.Err_017004
                    Typ = OMessage.TypError.Fatal

                Case Else
                    Message = My.Resources.Text.BrilavikError.Erreur
                    Typ = OMessage.TypError.Fatal

            End Select
        End Sub

#End Region

#Region "BrilavikForms"
        ''' <summary>
        ''' Section "02 1", all Failed. With no Case Else, an unlisted code keeps the header line
        ''' and a Typ of None.
        ''' </summary>
        Private Sub BrilavikForms()
            Select Case CodeError

                Case "02 1 0 01"
                    Message = My.Resources.Text.BrilavikError.Err_021001
                    Typ = OMessage.TypError.Failed

                Case "02 1 1 02"
                    Message = My.Resources.Text.BrilavikError.Err_021102
                    Typ = OMessage.TypError.Failed

                Case "02 1 1 03"
                    Message = My.Resources.Text.BrilavikError.Err_021103
                    Typ = OMessage.TypError.Failed
                Case "02 1 1 04"
                    Message = My.Resources.Text.BrilavikError.Err_021104
                    Typ = OMessage.TypError.Failed
                Case "02 1 1 05"
                    Message = My.Resources.Text.BrilavikError.Err_021105
                    Typ = OMessage.TypError.Failed
                Case "02 1 1 06"
                    Message = My.Resources.Text.BrilavikError.Err_021106
                    Typ = OMessage.TypError.Failed
                Case "02 1 1 07"
                    Message = My.Resources.Text.BrilavikError.Err_021107
                    Typ = OMessage.TypError.Failed
            End Select
        End Sub
#End Region

#Region "Webelement"
        ''' <summary>
        ''' Section "03 1". With no Case Else, an unlisted code keeps the header line and a Typ of
        ''' None.
        ''' </summary>
        Private Sub WebElement()
            Select Case CodeError

                Case "03 1 0 01"
                    Message = My.Resources.Text.BrilavikError.Err_031001
                    Typ = OMessage.TypError.Failed

                Case "03 2 0 01"
                    Message = My.Resources.Text.BrilavikError.Err_032001
                    Typ = OMessage.TypError.Failed

                Case "03 3 0 01"
                    Message = My.Resources.Text.BrilavikError.Err_033001
                    Typ = OMessage.TypError.Failed
                Case "03 3 0 02"
                    Message = My.Resources.Text.BrilavikError.Err_033002
                    Typ = OMessage.TypError.Failed
            End Select
        End Sub
#End Region

    End Class

End Class
