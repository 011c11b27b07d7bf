''' <summary>
''' Loads plug-in element types and style skins from disk. LoadElement loads each WE*.dll under the
''' application's ElementsLibrary folder and passes every exported ElementBase subclass to
''' MemoryElements.AddControl; a Nothing result shows an error and loading continues, but any
''' exception ends the whole scan. LoadSkin picks the application or site folder, creating it if
''' absent, turns each *.OESkin file into a model tagged with its type and path, and skips files
''' yielding no model; the application progress counter starts at 1 and grows only per loaded skin.
''' LoadWebSkinCache resets three caches and refills only the data-skin one from the file
''' SaveWebSkinCache writes.
''' </summary>
Friend NotInheritable Class LoaderElementsLibrary


    Friend Shared Sub LoadElement()
        Try

            Dim ElementsDirectory As OEIO.DirectoryInfo = _
                     New OEIO.DirectoryInfo(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Application, "", "ElementsLibrary"), True, True)

            If Not ElementsDirectory.Exists(True, True) Then Exit Sub

            For Each file_ As OEIO.FileInfo In ElementsDirectory.GetFiles("WE*.dll", System.IO.SearchOption.AllDirectories, True, True, True)
                Dim Asm As Reflection.Assembly = Reflection.Assembly.LoadFrom(file_.FullName(True, True))

                For Each Type As Type In Asm.GetExportedTypes()
                    If Type.IsSubclassOf(GetType(WebElement.Elements.ElementBase)) Then
                        Tools.Frm.SplashSetText(My.Resources.Text.Other._0001 & " " & Type.Name)

                        If Tools.Common.MemoryElements.AddControl(file_.FullName(True, True), Type) Is Nothing Then
                            OError.ShowUserError("01 2 2 05", "", "", "")
                        End If
                    End If
                Next
            Next

        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
            OError.ShowUserError("01 2 2 05", "", "", "")
        End Try
    End Sub


    Friend Shared Function LoadSkin(ModelType As ZenleTro.WebElement.StylesManager.StylesSkinModel.MType) As List(Of ZenleTro.WebElement.StylesManager.StylesSkinModel)

        Dim idSkin As Integer = 1 ' variable use to show the count of skin in the start screen.
        Dim WeStylesTemplate As OEIO.DirectoryInfo
        Dim WeStylesSkin As WebElement.StylesManager.StylesSkinModel
        Dim ListResult As New List(Of WebElement.StylesManager.StylesSkinModel)

        Select Case ModelType
            Case WebElement.StylesManager.StylesSkinModel.MType.Application
                WeStylesTemplate = New OEIO.DirectoryInfo(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Application, "", "ElementsLibrary\Skins"), True, True)
            Case WebElement.StylesManager.StylesSkinModel.MType.Site
                WeStylesTemplate = New OEIO.DirectoryInfo(Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, "Templates\Controls", "/"c), True, True)
            Case Else
                Return ListResult
        End Select


        If WeStylesTemplate.IsValide() = OESuccess.Yes Then

            If Not WeStylesTemplate.Exists(True, True) Then
                WeStylesTemplate.Create(True, True)
            End If

            For Each file As OEIO.FileInfo In WeStylesTemplate.GetFiles("*.OESkin", System.IO.SearchOption.AllDirectories, True, True, True)

                WeStylesSkin = WebElement.StylesManager.StylesUtils.OpenModelFromFile(file.FullName(True, True))

                If WeStylesSkin Is Nothing Then
                    OError.ShowUserError("01 2 2 06", "", "", "")
                    Continue For
                End If

                WeStylesSkin.ModelType = ModelType
                WeStylesSkin.FilePath = file.FullName(True, True)
                ListResult.Add(WeStylesSkin)
                If ModelType = WebElement.StylesManager.StylesSkinModel.MType.Application Then
                    Tools.Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0144, idSkin, WeStylesSkin.UniqueName))
                End If
                idSkin += 1
            Next
        End If


        Return ListResult
    End Function

    Friend Shared Sub LoadWebSkinCache()

        Tools.Common.WebDataSkinsCache = New Generic.Dictionary(Of Integer, SydaLin.DataSkin)
        Tools.Common.WebSkinsRefsCache = New Generic.Dictionary(Of String, Generic.List(Of SydaLin.SkinRef))
        Tools.Common.WebSkinsTagsCache = New Generic.Dictionary(Of Integer, SydaLin.DataTag)

        Dim DataSkinsCachePath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Application, "", "Config\SkinsCache\DataSkinsCache.dat")

        If OEIO.[File].Exists(DataSkinsCachePath, True, True) = OESuccess.Yes Then
            Tools.Common.WebDataSkinsCache = CType(Serialization.DeserializeFile(DataSkinsCachePath, Serialization.EnuFileType.AppDataSkinsCache), Generic.Dictionary(Of Integer, SydaLin.DataSkin))
        End If
    End Sub

    Friend Shared Sub SaveWebSkinCache()
        Dim DataSkinsCachePath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Application, "", "Config\SkinsCache\DataSkinsCache.dat")
        Serialization.SerializeFile(Tools.Common.WebDataSkinsCache, DataSkinsCachePath)
    End Sub
End Class
