Imports ElementGeneric

' The editor's window and its element (ElementEditor.Common.GData) are shared: the tests run one after the other.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>R4 save: a new element with two properties, saved by the Save button while its Element code tab was never shown.</summary>
Public Class ElementEditorSaveTests

    <Fact>
    Public Sub SaveBeforeTheCodeTabWasShownWritesTheDll()
        ElementEditor.Common.IsRuntime = True
        Dim data As New GData(New GElementInfos("EG" & Guid.NewGuid.ToString.Split("-"c)(0)))
        data.FileName = "WESaved"
        For Each name In {"Title", "Text"}
            Dim p As New GProperty(data, name)
            p.Format = New GPropertyType(p, "String", GetType(String))
            data.GenericProperties.Add(p)
        Next
        data.SourceCode = "<h2><oe:property:write name=""Title"" /></h2><p><oe:property:write name=""Text"" /></p>"
        ElementEditor.Common.GData = data
        Dim target As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "ee-save-" & Guid.NewGuid.ToString("N"))).FullName, "WESaved.dll")
        ElementEditor.PathCommon.DllPath = target

        Dim main As New ElementEditor.Main()
        main.Show()
        main.LoadData()
        main.TabControl.SelectedTab = main.TabPageInfos
        ' The editor's message boxes ("saved") are answered as a user would.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If f.GetType().Name = "MessageBoxForm" Then f.Close()
                               Next
                           End Sub
        t.Start()
        main.BtnSave.PerformClick()
        t.Stop()
        main.Hide()

        Assert.True(File.Exists(target))
        Dim back As GData = ElementGeneric.Common.ExtractDllData(target)
        Assert.Equal({"Title", "Text"}, back.GenericProperties.Select(Function(p) p.Name).ToArray())
        Assert.Equal(data.SourceCode, back.SourceCode)
    End Sub

End Class
