' Writes objects to disk with the binary formatter and reads them back, mapping stored type and
' assembly names onto the types loaded in the running application. Saving serializes to bytes,
' writes the file, then refreshes an existing cache entry for that path. Loading picks a binder by
' file type and may return an object from Tools.SerializationCache when the file's last write time
' matches; otherwise it reads the whole file and deserializes it. Config files are restored from
' an auto-backup folder when missing, and copied there after a load that did not throw. The plain
' entry points report errors through message boxes and bug capture, while the Ex variants let
' exceptions reach the caller.
Option Strict On
Option Explicit On
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports zenleTro.WebElement
Imports zenleTro.Modules

''' <summary>
''' Holds no fields of its own; the state its members rely on lives in Tools.SerializationCache,
''' Tools.Asm and Tools.Common.GlobalConfiguration.
''' </summary>
Public Class Serialization


#Region " Binary Serialization "

    ''' <summary>
    ''' Save the obj in file and do some verification (written size...), return boolen
    ''' </summary>
    Friend Shared Function SerializeFile(obj As Object, filePath As String) As Boolean
        ' Calls InternalSerializeFile with cache refresh enabled and turns every failure into a
        ' message box plus a capture, so the caller only ever sees True or False.
        Try
            InternalSerializeFile(obj, filePath, False)
            Return True
        Catch ex As IO.DirectoryNotFoundException
            ' This handler must stay before the general Exception handler because
            ' DirectoryNotFoundException derives from Exception and Catch clauses are tried in
            ' order.
            ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0202 & filePath, ModMsgBox.MsgBoxType.Err, "")
            OEBug.Capture(ex, False, True, "")
            Return False
        Catch ex As Exception
            ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0250, filePath, ex.Message), ModMsgBox.MsgBoxType.Err, "")
            OEBug.Capture(ex, True, True, filePath)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Save the obj in file and do some verification (written size...), return boolen
    ''' </summary>
    Public Shared Function SerializeFileEx(obj As Object, filePath As String, Optional noCache As Boolean = False) As Boolean
        ' Nothing is caught here, so any serialization or write error propagates to the caller and
        ' True is the only value this function can return; noCache lets the caller skip the cache
        ' refresh.
        InternalSerializeFile(obj, filePath, noCache)
        Return True
    End Function

    ''' <summary>
    ''' Save the obj in file and do some verification (written size...)
    ''' </summary>
    Friend Shared Sub InternalSerializeFile(obj As Object, filePath As String, Optional noCache As Boolean = False)
        ' Serialization runs before the file is opened, so an exception while serializing leaves
        ' the existing file on disk as it was; FileMode.Create then creates or truncates the
        ' target.
        Dim br() As Byte = SerializeToByteArray(obj, False)

        If br.Length = 0 Then Err.Raise(0)

        Using file As New FileStream(filePath, FileMode.Create)
            file.Write(br, 0, br.Length)
            file.Close()
        End Using

        '--- cache section
        If noCache = False Then
            ' The cache is only refreshed here, never populated: when no entry exists for this
            ' path, the next load reads the file from disk.
            If Tools.SerializationCache.Find(filePath) IsNot Nothing Then
                ' The time is read after the write, so it equals the value InternalDeserializeFile
                ' reads on the next load, and that load then returns the cached object instead of
                ' rereading the file.
                Dim d As Date = OEIO.File.GetLastWriteTime(filePath, True, True)
                ' A template page is cached as a clone, so later edits to the caller's object do
                ' not reach the cached copy; any other object is stored as the same instance. The
                ' type argument -1 matches no EnuFileType member.
                If TypeOf obj Is WebElement.Page AndAlso CType(obj, WebElement.Page).IsTemplate Then
                    Tools.SerializationCache.Update(filePath, Clone(obj), d, CType(-1, EnuFileType))
                Else
                    Tools.SerializationCache.Update(filePath, obj, d, CType(-1, EnuFileType))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Save copies the live file into the backup folder; Restore copies the backup back only when
    ''' the live file is missing.
    ''' </summary>
    Private Enum EnuBackupMode
        Save = 0
        Restore = 1
    End Enum

    ''' <summary>
    ''' Create a backup file
    ''' Silently do the job, no msgbox
    ''' </summary>
    Private Shared Sub AutoBackup(backupMode As EnuBackupMode, filePath As String, typeFile As EnuFileType)
        '=== Restore File backup only if the file is missing ======================
        If backupMode = EnuBackupMode.Restore AndAlso OEIO.File.Exists(filePath, True, True) = OESuccess.Yes Then Exit Sub
        '=== MAKE A BACKUP OF THE FILE BEFORE WRITTING IT ========================
        If backupMode = EnuBackupMode.Save AndAlso OEIO.File.Exists(filePath, True, True) <> OESuccess.Yes Then Exit Sub

        '--- Select target/backup folder ---
        Dim backupFolder As String
        ' By this point Restore continues only when the file is missing and Save only when it
        ' exists. Only the site, user and lock configs, backed up under the global configuration's
        ' local root, and the system config, backed up under its own folder, get a backup; any
        ' other file type exits without touching the disk.
        Select Case typeFile
            Case EnuFileType.SiteConfig, EnuFileType.UserConfig, EnuFileType.ConfigLock
                ' Without a global configuration there is no root for the backup folder, so the
                ' backup is skipped without any message.
                If Tools.Common.GlobalConfiguration Is Nothing Then Exit Sub
                backupFolder = OEIO.Path.Combine(Tools.Common.GlobalConfiguration.LocalRootPath, "Common\AutoBackup", True, True)
            Case EnuFileType.SystemConfig
                backupFolder = OEIO.Path.Combine(OEIO.Path.GetDirectoryName(filePath, True, True), "Common\AutoBackup", True, True)
            Case Else
                Exit Sub
        End Select
        ' The folder is created on demand, so the first save of a config file does not fail for
        ' lack of a folder.
        If OEIO.Directory.Exists(backupFolder, True, True) <> OESuccess.Yes Then
            OEIO.Directory.CreateDirectory(backupFolder, True, True)
        End If

        ' The backup path depends only on the file name plus ".bak". Two site, user or lock config
        ' files with the same name in different folders therefore share one backup path under the
        ' common root.
        Dim backupName As String = OEIO.Path.GetFileName(filePath, True, True) & ".bak"
        Dim backupPath As String = OEIO.Path.Combine(backupFolder, backupName, True, True)

        ' Copy errors are captured but never shown, so a failed backup or restore does not stop
        ' the load that called it.
        Try
            '=== Save ================================================
            If backupMode = EnuBackupMode.Save Then
                OEIO.File.Copy(filePath, backupPath, True, False, True)
            End If
            '=== Restore ================================================
            If backupMode = EnuBackupMode.Restore AndAlso OEIO.File.Exists(backupPath, True, True) = OESuccess.Yes Then
                ' The user is warned with the backup name before the backup is copied over the
                ' missing file.
                ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0325, backupName, vbCrLf), ModMsgBox.MsgBoxType.Critique, "")
                OEIO.File.Copy(backupPath, filePath, False, True, True)
            End If
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try

    End Sub


    ''' <summary>
    ''' Load the obj in file and do some verification (written size...), return nothing if invalid filesize or return file object
    ''' </summary>
    ''' <param name="filePath">file path</param>
    ''' <returns>Object</returns>
    Public Shared Function DeserializeFile(filePath As String, typeFile As EnuFileType, Optional linksPage As WebElement.LinksManager.LinksPage = Nothing) As Object
        ' Order matters. The restore runs before reading, so a missing config file can be
        ' recovered first. The save runs after deserialization, so a file that fails to load,
        ' which jumps straight to a handler, never replaces the previous backup.
        Try
            '=== Restore backup if needed -----------------------------------------
            AutoBackup(EnuBackupMode.Restore, filePath, typeFile)

            '--- Deserialize ---
            Dim obj As Object = InternalDeserializeFile(filePath, typeFile)

            '=== AutoBackup it -----------------------------------------------------
            AutoBackup(EnuBackupMode.Save, filePath, typeFile)

            ' Nothing is returned for a failed load from every handler below, so callers must
            ' check for Nothing rather than expect an exception.
            Return obj
        Catch ex As IO.DirectoryNotFoundException
            ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0202 & filePath, ModMsgBox.MsgBoxType.Err, "")
            OEBug.Capture(ex, False, True, "")
            Return Nothing
        Catch ex As System.Runtime.Serialization.SerializationException
            ' Base message holding the path and the formatter's text; the branch below may append
            ' an element hint to it.
            Dim errMsg As String = String.Format(My.Resources.Text.MsgBox._0251, filePath, ex.Message)
            ' The element lookup runs only with a links page and a message mentioning both
            ' "Version" and "EG". In that branch the error is shown but not captured; any other
            ' serialization error is both captured and shown.
            If linksPage IsNot Nothing AndAlso ex.Message.Contains("Version") AndAlso ex.Message.Contains("EG") Then
                '--- extract GE name from serialize exception message
                Dim idx As Integer = ex.Message.IndexOf("EG")
                ' idxMin starts at Integer.MaxValue and is lowered only by a delimiter found after
                ' idx, so it stays at MaxValue when none follows.
                Dim idxMin As Integer = Integer.MaxValue
                Dim idxTmp As Integer
                ' The element name ends at the nearest comma, semicolon, space, single quote or
                ' double quote after "EG". For a message containing "EG_Menu, Version=..." idx
                ' points at "EG", the comma is the nearest delimiter, and the name becomes
                ' "EG_Menu".
                idxTmp = ex.Message.IndexOf(",", idx) : If idxTmp > 0 And idxTmp < idxMin Then idxMin = idxTmp
                idxTmp = ex.Message.IndexOf(";", idx) : If idxTmp > 0 And idxTmp < idxMin Then idxMin = idxTmp
                idxTmp = ex.Message.IndexOf(" ", idx) : If idxTmp > 0 And idxTmp < idxMin Then idxMin = idxTmp
                idxTmp = ex.Message.IndexOf("'", idx) : If idxTmp > 0 And idxTmp < idxMin Then idxMin = idxTmp
                idxTmp = ex.Message.IndexOf("""", idx) : If idxTmp > 0 And idxTmp < idxMin Then idxMin = idxTmp
                ' No hint is added when no delimiter follows the name.
                If idxMin > idx And idxMin < Integer.MaxValue Then
                    Dim geName As String = ex.Message.Substring(idx, idxMin - idx)
                    ' The extracted name is looked up among the links page's memorized element
                    ' records; an unknown name leaves the message unchanged.
                    Dim ge As WebElement.LinksManager.LinksPage.GERecord = linksPage.getMemorizedGEInfo(geName)
                    If ge IsNot Nothing Then
                        Dim dllPath As String = ""
                        If Not String.IsNullOrEmpty(ge.DLLName) Then
                            ' The DLL line is added only when the record names a DLL, shown under
                            ' "Common/Elements/".
                            dllPath = String.Format(My.Resources.Text.MsgBox._0359, "Common/Elements/" & ge.DLLName)
                        End If
                        ' A record without a title is shown as "(unnamed)".
                        errMsg &= vbCrLf & vbCrLf & String.Format(My.Resources.Text.MsgBox._0358, IIf(String.IsNullOrEmpty(ge.Title), "(unnamed)", ge.Title), dllPath)
                    End If
                End If
            Else
                OEBug.Capture(ex, False, True, "")
            End If

            ModMsgBox.OEMsgBox(errMsg, ModMsgBox.MsgBoxType.Err, "")
            Return Nothing
        Catch ex As Exception
            ' Any other failure is captured with the path and file type, with no message box from
            ' this handler.
            OEBug.Capture(ex, True, True, String.Format(My.Resources.Text.MsgBox._0252, filePath, typeFile.ToString))
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Load the obj in file and do some verification (written size...), return nothing if invalid filesize or return file object
    ''' </summary>
    ''' <param name="filePath">file path</param>
    ''' <returns>Object</returns>
    Public Shared Function DeserializeFileEx(filePath As String, typeFile As EnuFileType) As Object
        ' Skips both backup steps and all error handling, so read and deserialization exceptions
        ' reach the caller.
        Return InternalDeserializeFile(filePath, typeFile)
    End Function

    ''' <summary>
    ''' Load the obj in file using the binder matching the file type, use the cache for templates and links map
    ''' </summary>
    ''' <param name="filePath">file path</param>
    ''' <returns>Object</returns>
    Friend Shared Function InternalDeserializeFile(filePath As String, typeFile As EnuFileType) As Object
        ' lastWrite and cacheItem are set only for the two cached file types; elsewhere cacheItem
        ' stays Nothing, which also decides later whether an old cached object is disposed.
        Dim lastWrite As Date
        Dim binder As SerializationBinder
        Dim cacheItem As Tools.SerializationCache.CacheItem = Nothing
        Dim obj As Object
        Dim fileLength As Long
        Dim bytes() As Byte

        '--- Select binder / check cache ---
        Select Case typeFile
            ' Page and PageTemplate share BinderPage and AppConfigFile uses
            ' BinderApplicationConfig. Every other type, including LinksMapNoCache, gets
            ' BinderGeneric and no cache lookup.
            Case EnuFileType.AppConfigFile
                binder = New BinderApplicationConfig()
            Case EnuFileType.Page
                binder = New BinderPage()
            Case EnuFileType.PageTemplate
                ' A cache hit needs an entry for this path and an exact match between the file's
                ' current last write time and the stored one; the cached object itself is
                ' returned, not a copy.
                cacheItem = Tools.SerializationCache.Find(filePath)
                lastWrite = OEIO.File.GetLastWriteTime(filePath, True, True)
                If cacheItem IsNot Nothing AndAlso lastWrite = cacheItem.LastUpdate Then
                    Return cacheItem.Obj
                End If
                binder = New BinderPage()
            Case EnuFileType.LinksMap
                cacheItem = Tools.SerializationCache.Find(filePath)
                lastWrite = OEIO.File.GetLastWriteTime(filePath, True, True)
                If cacheItem IsNot Nothing AndAlso lastWrite = cacheItem.LastUpdate Then
                    Return cacheItem.Obj
                End If
                ' The wait text is shown only when a links map really has to be read from disk.
                Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0124, True)
                binder = New BinderGeneric()
            Case Else
                binder = New BinderGeneric()
        End Select

        '--- Read file ---
        Dim info As New FileInfo(filePath)
        ' The length comes from FileInfo before the file is opened, and the whole file is read
        ' into memory in one call.
        fileLength = info.Length
        Using file As New FileStream(filePath, FileMode.Open, FileAccess.Read)
            Using reader As New BinaryReader(file)
                bytes = reader.ReadBytes(CInt(fileLength))
                reader.Close()
            End Using
            file.Close()
        End Using

        '--- Deserialize ---
        obj = DeserializeFromByteArray(bytes, binder, False, False)

        ' Reached only after a cache miss on a cached type: a disposable stale object is disposed
        ' before the cache entry is replaced below.
        If cacheItem IsNot Nothing AndAlso TypeOf cacheItem.Obj Is IDisposable Then
            CType(cacheItem.Obj, IDisposable).Dispose()
        End If

        '--- Update cache / post processing ---
        Select Case typeFile
            Case EnuFileType.PageTemplate
                ' The template cache receives a clone while the caller gets the freshly read
                ' object, so the two share no state; later cache hits return that clone.
                Tools.SerializationCache.Update(filePath, Clone(obj), lastWrite, typeFile)
            Case EnuFileType.LinksMap
                ' The links map is cached as the same instance that is returned to the caller.
                Tools.SerializationCache.Update(filePath, obj, lastWrite, typeFile)
            Case EnuFileType.StylesSkinModel
                ' A skin model needs AfterDeserialize after each load from disk; the cast throws
                ' if the file holds another type.
                CType(obj, WebElement.StylesManager.StylesSkinModel).AfterDeserialize()
        End Select

        Return obj
    End Function

    ''' <summary>
    ''' Enum File type
    ''' </summary>
    Public Enum EnuFileType As Short
        ''' <summary>
        ''' Values jump from 6 to 10. In this file the type chooses the binder, enables caching for
        ''' PageTemplate and LinksMap, backup for the config types, and post-processing for
        ''' StylesSkinModel.
        ''' </summary>
        Undefined = 0
        Page = 1
        PageTemplate = 2
        StylesSkinModel = 3
        KeyUserLicence = 4
        KeyUser = 5
        EditFrameData = 6

        AppConfigFile = 10
        AppOpenRecentProject = 11
        ConfigGarbage = 12
        AppDataSkinsCache = 13
        ConfigSiteUploadAllFileList = 14
        ConfigLock = 15
        SiteConfig = 16
        SystemConfig = 17
        UserConfig = 18
        LinksMap = 19
        Translation = 20
        SaveTranslation = 21
        LinksMapNoCache = 22
        PririRio = 23
    End Enum

    ''' <summary>
    ''' Normalizes both names and binds to the assembly currently loaded. An unknown assembly or any
    ''' exception returns Nothing, which leaves type resolution to the formatter's default
    ''' behaviour.
    ''' </summary>
    Friend NotInheritable Class BinderGeneric
        Inherits SerializationBinder
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Try
                assemblyName = FormatBindAssemblyName(assemblyName) : If assemblyName Is Nothing Then Return Nothing
                typeName = FormatBindTypeName(typeName)

                ' Because the assembly part is the loaded assembly's full name, a type stored by
                ' another build of that assembly still resolves as long as its full type name is
                ' unchanged.
                Return Type.GetType(String.Format("{0}, {1}", typeName, assemblyName))
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Same normalization as BinderGeneric, plus one fallback for a library namespace whose types
    ''' may not load.
    ''' </summary>
    Friend NotInheritable Class BinderApplicationConfig
        Inherits SerializationBinder
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Try
                assemblyName = FormatBindAssemblyName(assemblyName) : If assemblyName Is Nothing Then Return Nothing
                typeName = FormatBindTypeName(typeName)

                Dim myType As Type = System.Type.GetType(String.Format("{0}, {1}", typeName, assemblyName))

                ' An unresolved type under the namespace prefix checked here binds to Int32, so
                ' its stored enum values are read as plain numbers; other unresolved types return
                ' Nothing.
                If myType Is Nothing AndAlso typeName.StartsWith("Rebex.") Then
                    ' Try to convert the enum to use int32
                    Return GetType(Int32)
                Else
                    Return myType
                End If

            Catch ex As Exception
                Return Nothing
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Resolves element types by assembly lookup, rebuilds lists of elements, and maps old type
    ''' names onto their current types.
    ''' </summary>
    Friend NotInheritable Class BinderPage
        Inherits SerializationBinder
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Try
                assemblyName = FormatBindAssemblyName(assemblyName) : If assemblyName Is Nothing Then Return Nothing
                typeName = FormatBindTypeName(typeName)

                ' A name starting with "EG_" is looked up in the assembly found by
                ' Tools.Asm.FindAssembly; if that returns Nothing, the call throws and the Catch
                ' returns Nothing.
                If typeName.StartsWith("EG_") Then
                    Dim geAssembly = Tools.Asm.FindAssembly(assemblyName)
                    Dim geType = geAssembly.GetType(typeName)
                    Return geType
                ElseIf typeName.StartsWith("System.Collections.Generic.List`1[[EGObj_") Then
                    ' this kind of hack is to resolve an incompatibility
                    ' between sp10 and 10.1.04 release
                    ' generic lists containing GE are changed into System.Collections.Generic.List`1[[zenleTro_SP10_MC.EG_Code.PageElementObject.EGObj_ArticleInfoPaddingElement, ZenleTro-SP10, ....]]
                    ' instead of System.Collections.Generic.List`1[[EGObj_ArticleInfoPaddingElement, WECommon, ....]]
                    ' we dont want to lose article data each time page is loaded
                    ' so we do our best to deserialise the list anyway
                    ' -> should only be some cases when opening existing page
                    Dim idxStart As Integer = typeName.IndexOf("[[") + 2
                    Dim geNames = typeName.Substring(idxStart, typeName.Length - idxStart - 2).Split(","c)
                    ' For "System.Collections.Generic.List`1[[EGObj_Info, WECommon, ...]]" the
                    ' text between "[[" and the trailing "]]" splits on commas into "EGObj_Info"
                    ' and " WECommon". The trimmed second part names the assembly searched for the
                    ' first part, without passing through FormatBindAssemblyName.
                    Dim geType = Tools.Asm.FindAssembly(geNames(1).TrimStart()).GetType(geNames(0))
                    ' Closes the open generic List over the element type found, so the stored list
                    ' keeps its items.
                    Return GetType(System.Collections.Generic.List(Of )).MakeGenericType(geType)
                Else

                    ' Direct lookup first; the rename table below is consulted only when it
                    ' returns Nothing.
                    Dim myType As Type = Type.GetType(String.Format("{0}, {1}", typeName, assemblyName))

                    ' handle type renaming to fit newer build
                    ' in some case we replace source page and launch what is wrong type to
                    ' the SerializationBinder. There is a problem each time class name changes
                    If myType Is Nothing Then
                        ' These prefix checks run before the exact-name table and in this order;
                        ' the first match wins.
                        If typeName.StartsWith("WebElement.Elements.Navigate.WEMenuGroup") Then
                            Return GetType(DataType.WEMenuGroup)
                        End If
                        If typeName.StartsWith("System.Collections.Generic.List`1[[WebElement.Elements.Navigate.WEMenuItem") Then
                            Return GetType(System.Collections.Generic.List(Of DataType.WEMenuItem))
                        End If
                        If typeName.StartsWith("WebElement.Elements.Navigate.WEMenuItem") Then
                            Return GetType(DataType.WEMenuItem)
                        End If
                        If typeName.StartsWith("System.Collections.Generic.List`1[[WebElement.Elements.Navigate.WEFlag+ConfigLanguage") Then
                            Return GetType(System.Collections.Generic.List(Of DataType.WEConfigLanguage))
                        End If
                        If typeName.StartsWith("System.Collections.Generic.List`1[[WebElement.Elements.Interactivity.RSSArticle") Then
                            Return GetType(System.Collections.Generic.List(Of DataType.WERss.RSSArticle))
                        End If
                        If typeName.StartsWith("System.Collections.Generic.List`1[[WebElement.Elements.Interactivity.ImgLightBox") Then
                            ' If FindWECommonType returns Nothing, MakeGenericType throws and the
                            ' binder returns Nothing.
                            Return GetType(System.Collections.Generic.List(Of )).MakeGenericType(FindWECommonType("WebElement.Elements.Interactivity.ImgLightBox"))
                        End If

                        ' Exact old names mapped to current types; nested types appear with "+"
                        ' between outer and inner name, as the formatter writes them.
                        Select Case typeName
                            Case "WebElement.Elements.Community.ConfigShareBar"
                                Return GetType(WebElement.ElementWECommon.Community.Forms.FrmShareBar.ConfigShareBar)
                            Case "WebElement.Elements.Community.ConfigShareBar+mode"
                                Return GetType(WebElement.ElementWECommon.Community.Forms.FrmShareBar.ConfigShareBar.ENUmode)
                            Case "WebElement.Elements.Community.ConfigShareBar+Size"
                                Return GetType(WebElement.ElementWECommon.Community.Forms.FrmShareBar.ConfigShareBar.ENUSize)
                            Case "WebElement.Elements.Community.ConfigShareBar+Format"
                                Return GetType(WebElement.ElementWECommon.Community.Forms.FrmShareBar.ConfigShareBar.ENUFormat)
                            Case "WebElement.Elements.Community.ConfigShareBar+ENUbuttonsState"
                                Return GetType(WebElement.ElementWECommon.Community.Forms.FrmShareBar.ConfigShareBar.ENUbuttonsState)
                            Case "WebElement.Elements.Form.WESendFormConfig"
                                Return GetType(WebElement.ElementWECommon.Form.Forms.FrmWESendFormConfig.WESendFormConfig)
                            Case "WebElement.Elements.Form.WESendFormConfig+EnuMethod"
                                Return GetType(WebElement.ElementWECommon.Form.Forms.FrmWESendFormConfig.WESendFormConfig.EnuMethod)
                            Case "WebElement.Elements.Form.WESendFormConfig+EnuEnctype"
                                Return GetType(WebElement.ElementWECommon.Form.Forms.FrmWESendFormConfig.WESendFormConfig.EnuEnctype)
                            Case "WebElement.Elements.Form.WESendFormConfig+EnuTarget"
                                Return GetType(WebElement.ElementWECommon.Form.Forms.FrmWESendFormConfig.WESendFormConfig.EnuTarget)
                            Case "WebElement.Elements.Form.WESendMailInfo"
                                Return GetType(WebElement.ElementWECommon.Form.Forms.FrmWESendMailConfig.WESendMailInfo)
                            Case "WebElement.Elements.Form.WESendMailInfo+EnuStmpSecurite"
                                Return GetType(WebElement.ElementWECommon.Form.Forms.FrmWESendMailConfig.WESendMailInfo.EnuStmpSecurite)
                            Case "WebElement.Elements.Form.WESendMailInfo+EnuIdentifiationMethod"
                                Return GetType(WebElement.ElementWECommon.Form.Forms.FrmWESendMailConfig.WESendMailInfo.EnuIdentifiationMethod)
                            Case "WebElement.Elements.Form.WESendMailResponse"
                                Return GetType(WebElement.ElementWECommon.Form.Forms.FrmWESendMailConfig.WESendMailResponse)
                            Case "WebElement.Elements.Form.WeSendMailConfig"
                                Return GetType(WebElement.ElementWECommon.Form.Forms.FrmWESendMailConfig.WeSendMailConfig)
                            Case "WebElement.Elements.Navigate.WEFlag+ConfigLanguage"
                                Return GetType(DataType.WEConfigLanguage)
                            Case "WebElement.Elements.Stats.WECounterConfig"
                                Return GetType(WebElement.ElementWECommon.Stats.Forms.FrmCounterConfig.WECounterConfig)
                            Case "WebElement.Elements.Stats.WECounter+EnuTypeCounter"
                                Return GetType(WebElement.ElementWECommon.Stats.Forms.FrmCounterConfig.EnuTypeCounter)
                            Case "WebElement.Elements.Stats.WECounter+EnuMethodCounter"
                                Return GetType(WebElement.ElementWECommon.Stats.Forms.FrmCounterConfig.EnuMethodCounter)
                            Case "WebElement.Elements.Interactivity.MetaRSS"
                                Return GetType(WebElement.ElementWECommon.Interactivity.Forms.FrmRss.MetaRSS)
                            Case "WebElement.Elements.Interactivity.RssListArticle"
                                Return GetType(DataType.WERss.RssListArticle)
                            Case "WebElement.Elements.Interactivity.MediaRss"
                                Return GetType(DataType.WERss.MediaRss)
                            Case "WebElement.Elements.Interactivity.RSSArticle"
                                Return GetType(DataType.WERss.RSSArticle)
                            Case "WebElement.Elements.Interactivity.ImgLightBox"
                                ' Resolved by name inside WECommon. Some entries also drop an
                                ' underscore, such as "EnuCarrousel_TypeEffect" becoming
                                ' "EnuCarrouselTypeEffect".
                                Return FindWECommonType("WebElement.Elements.Interactivity.ImgLightBox")
                            Case "WebElement.Elements.Form.WERadioButtonListElement"
                                Return FindWECommonType("WebElement.Elements.Form.WERadioButtonListElement")
                            Case "WebElement.Elements.Media.EnuCarrousel_VerticalDirection"
                                Return FindWECommonType("WebElement.Elements.Media.EnuCarrouselVerticalDirection")
                            Case "WebElement.Elements.Media.EnuCarrousel_HorizontalDirection"
                                Return FindWECommonType("WebElement.Elements.Media.EnuCarrouselHorizontalDirection")
                            Case "WebElement.Elements.Media.EnuCarrousel_TypeEffect"
                                Return FindWECommonType("WebElement.Elements.Media.EnuCarrouselTypeEffect")

                            Case "WebElement.Elements.Form.WECaptchaV2+Enu_CharColorRndLevel"
                                Return FindWECommonType("WebElement.Elements.Form.WECaptchaV2+EnuCharColorRndLevel")
                            Case "WebElement.Elements.Form.WECaptcha+Enu_CharColorRndLevel"
                                Return FindWECommonType("WebElement.Elements.Form.WECaptcha+EnuCharColorRndLevel")
                            Case "WebElement.Elements.Form.WECaptchaV2+Enu_NoiseColorChar"
                                Return FindWECommonType("WebElement.Elements.Form.WECaptchaV2+EnuNoiseColorChar")
                            Case "WebElement.Elements.Form.WECaptcha+Enu_NoiseColorChar"
                                Return FindWECommonType("WebElement.Elements.Form.WECaptcha+EnuNoiseColorChar")


                            ' Any other unresolved name binds to Object instead of Nothing.
                            Case Else
                                Return GetType(Object)
                        End Select
                    End If

                    ' Reached only when the direct lookup succeeded.
                    Return myType
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Indexing a missing "WECommon" key throws and yields Nothing here; Assembly.GetType also
    ''' returns Nothing for an unknown name.
    ''' </summary>
    Private Shared Function FindWECommonType(typeName As String) As Type
        Try
            Return Tools.Asm.AppCurrentShortAssemblies.Item("WECommon").GetType(typeName)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Serialize object to bytes array
    ''' </summary>
    Public Shared Function SerializeToByteArray(obj As Object, Optional compress As Boolean = False) As Byte()
        ' The simple assembly format writes assembly names without version details, which matches
        ' the binders' lookup by short name.
        Using stream As Stream = New MemoryStream()
            Dim binary As New BinaryFormatter()
            binary.FilterLevel = TypeFilterLevel.Low
            binary.AssemblyFormat = FormatterAssemblyStyle.Simple
            binary.Serialize(stream, obj)
            Dim byteArray(CInt(stream.Length)) As Byte
            stream.Seek(0, SeekOrigin.Begin)
            stream.Read(byteArray, 0, CInt(stream.Length))
            stream.Close()

            ' Compression is applied after serialization; InternalSerializeFile passes False, so
            ' files written here are uncompressed.
            If compress Then byteArray = ByteArrayTools.Compress(byteArray)

            Return byteArray
        End Using
    End Function

    ''' <summary>
    ''' deserialize from bytes array
    ''' </summary>
    Public Shared Function DeserializeFromByteArray(byteArray() As Byte, Optional ByVal binder As SerializationBinder = Nothing, Optional forceTryDecompress As Boolean = False, Optional retryOnException As Boolean = False) As Object
        ' isDecompressed prevents a second pass when the data was already decompressed.
        Dim isDecompressed As Boolean = False

        '--- Decompress ? ---------------------------------------------------------------------------------
        If byteArray(0) = 237 And byteArray(1) = 189 And byteArray(2) = 7 Then
            ' Data starting with these three fixed bytes is always decompressed, whatever the
            ' flags.
            byteArray = ByteArrayTools.Decompress(byteArray)
            isDecompressed = True
            '--- we tried to guess using header byte -------------------------------------------
        ElseIf forceTryDecompress And (byteArray(0) > 230 Or retryOnException) Then
            Try
                byteArray = ByteArrayTools.Decompress(byteArray)
                isDecompressed = True
            Catch ex As Exception
                ' ByteArrayTools.Decompress throw exception if data is not compressed
            End Try
        End If

        '--- deserialize ----------------------------------------------------------------------------------
        Using stream As Stream = New MemoryStream(byteArray)
            Dim binary As New BinaryFormatter()
            binary.FilterLevel = TypeFilterLevel.Low
            binary.AssemblyFormat = FormatterAssemblyStyle.Simple
            ' A binder is attached only when given; without one the formatter's default binding is
            ' used.
            If binder IsNot Nothing Then binary.Binder = binder
            stream.Seek(0, SeekOrigin.Begin)

            ' A single attempt with no retry when the data was decompressed, when no guessing was
            ' asked for, or on the retry call itself.
            If isDecompressed OrElse forceTryDecompress = False OrElse retryOnException Then
                Return binary.Deserialize(stream)
            Else
                '--- We guess the stream was compressed ---
                Try
                    Return binary.Deserialize(stream)
                Catch ex As Exception
                    ' The retry passes both flags as True, so decompression is tried whatever the
                    ' first byte is, and retryOnException stops further recursion. With
                    ' forceTryDecompress True and a first byte of 100, a failed plain read leads
                    ' to one decompress and one final deserialize.
                    Return DeserializeFromByteArray(byteArray, binder, True, True)
                End Try
            End If
        End Using

    End Function

    ''' <summary>
    ''' Clone an object using binary serialization
    ''' </summary>
    Public Shared Function Clone(Of T)(ByVal source As T) As T
        ' Deep copy by a round trip through a memory stream with no binder; any failure is
        ' captured and Nothing is returned.
        Try
            Dim serializer As New BinaryFormatter()
            Using stream As Stream = New MemoryStream()
                serializer.FilterLevel = TypeFilterLevel.Low
                serializer.AssemblyFormat = FormatterAssemblyStyle.Simple

                serializer.Serialize(stream, source)
                stream.Seek(0, SeekOrigin.Begin)
                ' DirectCast requires the deserialized object to be of type T. At the callers in
                ' this file T is Object.
                Return DirectCast(serializer.Deserialize(stream), T)
            End Using
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Format bind assemblyName
    ''' </summary>
    Public Shared Function FormatBindAssemblyName(assemblyName As String) As String
        '--- files saved with a previous zenleTro version may use
        ' a different casing of the assembly name
        ' -> replace it to ensure code matching
        If assemblyName.Contains("ZenleTro") Then
            ' Replace with Start 1 and Count 1 lowers only the first occurrence of the capitalized
            ' spelling.
            assemblyName = Replace(assemblyName, "ZenleTro", "zenleTro", 1, 1)
        End If

        '--- Do a static binding ---
        Dim myAssembly As System.Reflection.Assembly = Nothing
        ' The short name is the text before the first comma. When it is not among the loaded
        ' assemblies, Nothing is returned, and every binder here then returns Nothing.
        If Not Tools.Asm.AppCurrentShortAssemblies.TryGetValue(assemblyName.Split(","c)(0), myAssembly) Then
            Return Nothing
        End If

        ' The loaded assembly's full name replaces the stored version, culture and key, so the
        ' binding follows the running build.
        assemblyName = myAssembly.FullName
        Return assemblyName
    End Function

    ''' <summary>
    ''' Format bind typeName
    ''' </summary>
    Public Shared Function FormatBindTypeName(typeName As String) As String
        ' Unlike the assembly name, every occurrence is replaced, including those inside generic
        ' type arguments.
        typeName = Replace(typeName, "ZenleTro", "zenleTro")
        Return typeName
    End Function
#End Region

End Class
