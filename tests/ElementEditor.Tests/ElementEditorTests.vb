Imports System.Reflection
Imports ElementGeneric
Imports zenleTro.WebElement

Public Class ElementEditorTests

    ''' <summary>
    ''' An element defined in code: a String property "Title" (default "Hello") written by the template.
    ''' </summary>
    Private Shared Function NewElementData(template As String) As GData
        Dim data As New GData(New GElementInfos("EG" & Guid.NewGuid.ToString.Split("-"c)(0)))
        data.FileName = "WETest"
        Dim title As New GProperty(data, "Title")
        Dim format As New GPropertyType(title, "String", GetType(String))
        format.MakeDefaultValue = True
        format.DefaultValueParams = {"Hello"}
        title.Format = format
        data.GenericProperties.Add(title)
        data.SourceCode = template
        Return data
    End Function

    ''' <summary>
    ''' Builds the element as ElementEditor's Save does: the editor window holds the element (DllBuilder
    ''' refreshes its code editor), then DllBuilder.Build writes WE&lt;name&gt;.dll.
    ''' </summary>
    Private Shared Function BuildDll(data As GData) As String
        ElementEditor.Common.IsRuntime = True
        ElementEditor.Common.GData = data
        Dim main = ElementEditor.My.MyProject.Forms.Main
        main.Show()
        main.LoadData()
        main.TabControl.SelectedTab = main.TabPageElementCode
        Application.DoEvents()
        Assert.True(ElementEditor.DllBuilder.Build(data))
        Return ElementEditor.PathCommon.BuildDllPath
    End Function

    Private Shared Function Render(element As Elements.ElementBase) As String
        Dim sw As New StringWriter()
        Using writer As New zenleTro.WebElement.Common.HtmlWriter(sw)
            Dim renderMethod As MethodInfo = GetType(Elements.ElementBase).GetMethod("Render", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, {GetType(zenleTro.WebElement.Common.HtmlWriter)}, Nothing)
            renderMethod.Invoke(element, {writer})
        End Using
        ' The writer indents the template's lines; the layout whitespace after each tag is dropped.
        Return Text.RegularExpressions.Regex.Replace(sw.ToString(), ">\s+", ">")
    End Function

    <Fact>
    Public Sub BuiltDllYieldsAnElementRenderingItsTemplateWithThePropertyValues()
        Dim data = NewElementData("<p class=""title""><oe:property:write name=""Title"" /></p>")
        Dim dllPath = BuildDll(data)
        Assert.True(File.Exists(dllPath))
        Assert.Equal("WETest.dll", Path.GetFileName(dllPath))

        ' Loaded the way zenleTro loads a site's generic elements: from the bytes, created with the unique name.
        Dim asm As Assembly = Assembly.Load(File.ReadAllBytes(dllPath))
        Dim elementType As Type = asm.GetType(data.UniqueName)
        Assert.Equal("GElement", elementType.BaseType.Name)
        Dim page As New Page()
        Dim element = CType(Activator.CreateInstance(elementType, {data.UniqueName, page, "XBody", ""}), Elements.ElementBase)

        Assert.Equal("Hello", elementType.GetProperty("Title").GetValue(element, Nothing))
        Assert.Contains("<p class=""title"">Hello</p>", Render(element))

        elementType.GetProperty("Title").SetValue(element, "Bye", Nothing)
        Assert.Contains("<p class=""title"">Bye</p>", Render(element))
    End Sub

    <Fact>
    Public Sub ExtractDllDataReadsTheDefinitionBackFromTheBuiltDll()
        Dim data = NewElementData("<b><oe:property:write name=""Title"" /></b>")
        Dim dllPath = BuildDll(data)

        Dim back As GData = ElementGeneric.Common.ExtractDllData(dllPath)
        Assert.NotNull(back)
        Assert.Equal(data.UniqueName, back.UniqueName)
        Assert.Equal("WETest", back.FileName)
        Assert.Equal(data.SourceCode, back.SourceCode)
        Assert.Equal("Title", back.GenericProperties.Single().Name)
        Assert.Equal({"Hello"}, back.GenericProperties.Single().Format.DefaultValueParams)
    End Sub

    <Fact>
    Public Sub ZenleTroLoadsTheBuiltElementFromTheSiteElementsFolder()
        Dim data = NewElementData("<i><oe:property:write name=""Title"" /></i>")
        Dim dllPath = BuildDll(data)
        Dim site As String = Path.Combine(Path.GetTempPath(), "ee-site-" & Guid.NewGuid.ToString("N"))
        Dim elementsFolder As String = Path.Combine(Path.Combine(site, "Common"), "Elements")
        Directory.CreateDirectory(elementsFolder)
        File.Copy(dllPath, Path.Combine(elementsFolder, "WETest.dll"))

        ' zenleTro opens a site by loading the WE*.dll of its Common\Elements folder into its catalogue of elements.
        Dim zenleTroAssembly As Assembly = GetType(Page).Assembly
        Dim loader As Type = zenleTroAssembly.GetType("ZenleTro.LoaderElementsLibrary", True)
        Dim count = loader.GetMethod("LoadElementsGeneric", BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Nothing, {site})
        Assert.Equal(1, CInt(count))

        Dim memory = zenleTroAssembly.GetType("ZenleTro.Tools.Common", True).GetField("MemoryElements", BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Nothing)
        Dim item = memory.GetType().GetMethod("FindControlByTypeName", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(memory, {data.UniqueName})
        Assert.NotNull(item)
        Assert.Equal(data.UniqueName, CStr(item.GetType().GetProperty("UniqueName", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(item, Nothing)))
    End Sub

    <Fact>
    Public Sub TemplateWithAnUnknownTagReportsItsLine()
        Dim data = NewElementData("<p>" & vbLf & "<oe:property:nothing name=""Title"" /></p>")
        Dim result = data.SetSourceCode(data.SourceCode)
        Assert.True(result.HasError)
        Assert.Contains("oe:property:nothing", result.ErrorMessage)
        Assert.Equal(2, CInt(result.ErrorLine))
    End Sub

End Class
