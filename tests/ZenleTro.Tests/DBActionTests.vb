Imports System.Reflection
Imports ZenleTro

''' <summary>
''' The items of a PHP page's data structure editor (Ctrl+Alt+D in the page editor), each added through
''' its group's add node and its dialog: actions, events, conditions, formatted items; the page is
''' then saved and its variables file holds them.
''' </summary>
<Collection("Program")>
Public Class DBActionTests
    Implements IDisposable
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Fx.Drive(Sub() WebSite.UIAction.PageEdit.CloseAll())
    End Sub

    ''' <summary>The control beside a label of a dialog's grid.</summary>
    Private Shared Function Field(dlg As Form, label As String) As Control
        Dim l = AllControls(dlg).OfType(Of Label).First(Function(x) x.Text.StartsWith(label))
        Dim grid = CType(l.Parent, TableLayoutPanel)
        Return grid.GetControlFromPosition(1, grid.GetRow(l))
    End Function

    Private Shared Sub Click(dlg As Form, text As String)
        AllControls(dlg).OfType(Of Button).First(Function(b) b.Text = text).PerformClick()
    End Sub

    ''' <summary>
    ''' A new PHP page, its structure editor opened with Ctrl+Alt+D (Modifiers: 1 Alt, 2 Ctrl); each
    ''' step double-clicks the add node of a group (the tag of its parent node) or a node of its own,
    ''' answer fills the dialog it opens (False: not one of its dialogs); the editor is then closed and
    ''' the page saved (Ctrl+S). Returns the page's structure and its variables file's path (written
    ''' once the page has an event, which makes it dynamic).
    ''' </summary>
    Private Function Run(page As String, steps As Func(Of WebElement.PageDynStructure, Object)(), answer As Func(Of Form, Boolean), ByRef ds As WebElement.PageDynStructure) As String
        Dim editor = PageEditorSite.OpenNewPage(Fx, page)
        Dim root As String = Tools.Common.GlobalConfiguration.LocalRootPath
        ' Page > Server scripts > PHP, offered once the page's body is selected.
        PageEditorSite.SelectIds(Fx, editor, "XBody")
        Dim php = BaseForm.CurrentFrmMain.PMListServerScripts.ItemLinks.Cast(Of DevExpress.XtraBars.BarItemLink).Select(Function(l) CType(l.Item, DevExpress.XtraBars.BarButtonItem)).Single(Function(i) CType(i.Tag, WebElement.Page.EnuServerSiteScripting) = WebElement.Page.EnuServerSiteScripting.Php)
        Fx.Drive(Sub() php.Down = True)
        Dim s = editor.PageConnection.Page.DB
        ds = s
        Dim todo As New Queue(Of Func(Of WebElement.PageDynStructure, Object))(steps)
        Fx.Drive(Sub() PageEditorSite.PressKey(editor, Keys.D, 3),
                 Sub()
                     Dim forms = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToList()
                     Dim frm = forms.OfType(Of DB.DBForm.FrmDBStructureEditor).FirstOrDefault()
                     If frm Is Nothing OrElse forms.Any(Function(f) f IsNot frm AndAlso f IsNot Fx.Main AndAlso answer(f)) Then Return
                     If forms.Last() IsNot frm Then Return
                     If todo.Count = 0 Then frm.Close() : Return
                     Dim tag = todo.Dequeue()(s)
                     Dim all = AllNodes(frm.TLMain.Nodes)
                     ' An array names the item's own node, anything else the add node below the node it tags.
                     frm.TLMain.FocusedNode = If(TypeOf tag Is Object(), all.First(Function(n) n.Tag Is CType(tag, Object())(0)), all.First(Function(n) n.Tag Is Nothing AndAlso n.ParentNode IsNot Nothing AndAlso n.ParentNode.Tag Is tag))
                     ' Posted: the dialog the double-click opens runs its own loop after this tick.
                     frm.BeginInvoke(Sub() GetType(DB.DBForm.FrmDBStructureEditor).GetMethod("TLMain_DoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm.TLMain, EventArgs.Empty}))
                 End Sub)
        Assert.Empty(todo)
        Fx.Drive(Sub() PageEditorSite.PressKey(editor, Keys.S, 2))
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
        Return Path.Combine(root, page & "(var).php")
    End Function

    <Fact>
    Public Sub ActionsOfTwoKindsKeepTheirParameters()
        Dim kinds As New Queue(Of String)({"SessionWrite", "SendMail"})
        Dim ds As WebElement.PageDynStructure = Nothing
        Dim var = Run("actions", {Function(s) s.DynActions, Function(s) s.DynActions, Function(s) s.DynEvents},
                      Function(f)
                          Dim choice = TryCast(f, DB.DBForm.FrmDBInputChoice)
                          If choice IsNot Nothing Then
                              AllControls(choice).OfType(Of ComboBox).Single().SelectedItem = kinds.Dequeue()
                              Click(choice, "OK")
                          ElseIf TypeOf f Is DB.DBForm.FrmDBEditAction AndAlso f.Text.Contains("Session") Then
                              Field(f, "Variable name:").Text = "visitor"
                              ' Free text: a text that names no source becomes a constant.
                              Field(f, "Value:").Text = "hello"
                              Click(f, "OK")
                          ElseIf TypeOf f Is DB.DBForm.FrmDBEditAction Then
                              Field(f, "Name:").Text = "Mail"
                              Field(f, "To:").Text = "me@example.com"
                              Click(f, "OK")
                          Else
                              Return False
                          End If
                          Return True
                      End Function, ds)
        Dim write = ds.DynActions.OfType(Of DB.Actions.DBASessionWrite).Single()
        Assert.Equal("visitor", write.ValName)
        Assert.StartsWith("ConstVals.", write.Source.GetFullSrcID())
        Dim mail = ds.DynActions.OfType(Of DB.Actions.DBASendMail).Single()
        Assert.Equal("Mail", mail.Name)
        Assert.StartsWith("ConstVals.", CType(mail.GetParams("To"), DB.DBValues.DBValue).GetFullSrcID())
        Dim text = File.ReadAllText(var)
        Assert.Contains("""visitor""", text)
        Assert.Contains("me@example.com", text)
    End Sub

    <Fact>
    Public Sub EventRenamedWithPriorityAndPack()
        Dim answers As New Queue(Of String)({"EClick", "5", "7"})
        Dim ds As WebElement.PageDynStructure = Nothing
        ' A pack, two events; the first renamed (name, then priority), then its pack list (the
        ' new pack moved in) and its priority again.
        Dim var = Run("events", {Function(s) s.DynActionPacks, Function(s) s.DynEvents, Function(s) s.DynEvents,
                                 Function(s) New Object() {s.DynEvents(0)}, Function(s) s.DynEvents(0)},
                      Function(f)
                          Dim dbl = TryCast(f, DB.DBForm.FrmDBDoubleList)
                          If dbl IsNot Nothing Then
                              dbl.LBSelectLeft.SelectedIndex = 0
                              dbl.BMoveItem.PerformClick()
                              dbl.BOk.PerformClick()
                          ElseIf f.GetType() Is GetType(Form) AndAlso AllControls(f).OfType(Of TextBox).Any() Then
                              ' The run-time library's InputBox.
                              AllControls(f).OfType(Of TextBox).Single().Text = answers.Dequeue()
                              Click(f, "OK")
                          Else
                              Return False
                          End If
                          Return True
                      End Function, ds)
        Assert.Empty(answers)
        Assert.Equal(2, ds.DynEvents.Count)
        Dim ev = CType(ds.DynEvents(0), DB.Actions.DBEvent)
        Assert.Equal("EClick", ev.Name)
        Assert.Equal(7, ev.Priority)
        Assert.Same(ds.DynActionPacks(0), ev.ActionPacks.Single())
        Assert.Contains("""EClick""", File.ReadAllText(var))
    End Sub

    <Fact>
    Public Sub ConditionsOneLeftWithoutName()
        Dim names As New Queue(Of String)({"IsShop", ""})
        Dim ds As WebElement.PageDynStructure = Nothing
        Dim var = Run("conditions", {Function(s) s.DynConditions, Function(s) s.DynConditions, Function(s) s.DynEvents},
                      Function(f)
                          If Not TypeOf f Is DB.DBForm.FrmDBEditBoolExpr Then Return False
                          Field(f, "Name:").Text = names.Dequeue()
                          Field(f, "Left:").Text = "AutoVals.PageName"
                          Field(f, "Right:").Text = "shop"
                          Click(f, "OK")
                          Return True
                      End Function, ds)
        Assert.Equal(2, ds.DynConditions.Count)
        Dim named = CType(ds.DynConditions(0), DB.Actions.DBCondition)
        Assert.Equal("IsShop", named.Name)
        Assert.Equal("AutoVals.PageName", named.ValueLeft.GetFullSrcID())
        Assert.StartsWith("ConstVals.", named.ValueRight.GetFullSrcID())
        ' The empty name keeps the name the condition was made with.
        Dim unnamed As String = ds.DynConditions(1).Name
        Assert.False(String.IsNullOrEmpty(unnamed))
        Dim text = File.ReadAllText(var)
        Assert.Contains("""IsShop""", text)
        Assert.Contains("""" & unnamed & """", text)
    End Sub

    <Fact>
    Public Sub FormattedItemsWithTheirValues()
        Dim formats As New Queue(Of String)({"Hello {P0}", "Bye"})
        Dim ds As WebElement.PageDynStructure = Nothing
        Dim var = Run("fitems", {Function(s) s.DynFormattedItemContainer, Function(s) s.DynFormattedItemContainer, Function(s) s.DynEvents},
                      Function(f)
                          If Not TypeOf f Is DB.DBForm.FrmDBEditFormattedItem Then Return False
                          Field(f, "Format").Text = formats.Dequeue()
                          If formats.Count = 1 Then
                              Field(f, "Name:").Text = "Greeting"
                              AllControls(f).OfType(Of ComboBox).Single().Text = "AutoVals.PageName"
                              Click(f, "Add value")
                          End If
                          Click(f, "OK")
                          Return True
                      End Function, ds)
        Dim items = ds.GetAllFormattedItems()
        Assert.Equal(2, items.Count)
        Dim greeting = items.Single(Function(i) i.ID = "Greeting")
        Assert.Equal("AutoVals.PageName", greeting.UsedValues.Single().GetFullSrcID())
        Dim text = File.ReadAllText(var)
        Assert.Contains("Hello {P0}", text)
        Assert.Contains("""Bye""", text)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheRowsOfItsFilter()
        Dim ds As WebElement.PageDynStructure = Nothing
        Dim column As String = Nothing
        ' A table with a column (Sources view), a filter on it, then a delete action given that filter.
        Dim var = Run("delete", {Function(s)
                                     column = DB.DBSrc.DBDatabase.MainDB.NewTable("stock", True).AddSText("code").Columns(0).OEFullName()
                                     Return s.DynFilters
                                 End Function, Function(s) s.DynActions, Function(s) s.DynEvents},
                      Function(f)
                          Dim choice = TryCast(f, DB.DBForm.FrmDBInputChoice)
                          If choice IsNot Nothing Then
                              AllControls(choice).OfType(Of ComboBox).Single().SelectedItem = "Delete"
                          ElseIf TypeOf f Is DB.DBForm.FrmDBEditBoolExpr Then
                              Field(f, "Name:").Text = "ByCode"
                              CType(Field(f, "Left:"), ComboBox).SelectedItem = column
                              Field(f, "Right:").Text = "old"
                          ElseIf TypeOf f Is DB.DBForm.FrmDBEditAction Then
                              CType(Field(f, "Filter:"), ComboBox).SelectedItem = "ByCode"
                          Else
                              Return False
                          End If
                          Click(f, "OK")
                          Return True
                      End Function, ds)
        Dim del = ds.DynActions.OfType(Of DB.Actions.DBADelete).Single()
        Assert.Equal("ByCode", del.Filter.Name)
        ' The filter's comparison takes its right value (the operators from ftNULL on take none),
        ' linked to the page's value that the PHP reads at run time.
        Dim text = File.ReadAllText(var)
        Assert.Contains("code` = ?)", text)
        Assert.Contains("__VAL", text)
    End Sub

    <Fact>
    Public Sub ModifyInsertsItsColumnValues()
        Dim ds As WebElement.PageDynStructure = Nothing
        Dim cols As List(Of DB.DBSrc.DBColumn) = Nothing
        ' A table with two columns (and its key), then an insert action (no filter) given a value for each.
        Dim var = Run("modify", {Function(s)
                                     Dim t = DB.DBSrc.DBDatabase.MainDB.NewTable("goods", True)
                                     t.AddSInt("qty") : t.AddSText("title")
                                     cols = t.Sources.SelectMany(Function(x) x.Columns).Where(Function(c) Not c.IsPrimaryID).ToList()
                                     Return s.DynActions
                                 End Function, Function(s) s.DynEvents},
                      Function(f)
                          Dim choice = TryCast(f, DB.DBForm.FrmDBInputChoice)
                          If choice IsNot Nothing Then
                              AllControls(choice).OfType(Of ComboBox).Single().SelectedItem = "Modify"
                          ElseIf TypeOf f Is DB.DBForm.FrmDBEditAction Then
                              Field(f, cols(0).OEFullName() & ":").Text = "3"
                              Field(f, cols(1).OEFullName() & ":").Text = "AutoVals.PageName"
                          Else
                              Return False
                          End If
                          Click(f, "OK")
                          Return True
                      End Function, ds)
        Dim modify = ds.DynActions.OfType(Of DB.Actions.DBAModify).Single()
        Assert.True(modify.IsModeInsert())
        Dim text = File.ReadAllText(var)
        Assert.Contains("INSERT INTO", text)
        Assert.Contains("qty`,`title`) VALUES(", text)
    End Sub

    <Fact>
    Public Sub NewGetSelectsItsTickedColumns()
        Dim ds As WebElement.PageDynStructure = Nothing
        Dim cols As List(Of DB.DBSrc.DBColumn) = Nothing
        ' A table with two columns (and its key), then a new Get given the two columns, its sort order left as it is.
        Dim var = Run("get", {Function(s)
                                  Dim t = DB.DBSrc.DBDatabase.MainDB.NewTable("books", True)
                                  t.AddSText("author") : t.AddSInt("pages")
                                  cols = t.Sources.SelectMany(Function(x) x.Columns).Where(Function(c) Not c.IsPrimaryID).ToList()
                                  Return s.DynActions
                              End Function, Function(s) s.DynEvents},
                      Function(f)
                          Dim choice = TryCast(f, DB.DBForm.FrmDBInputChoice)
                          If choice IsNot Nothing Then
                              AllControls(choice).OfType(Of ComboBox).Single().SelectedItem = "Get"
                          ElseIf TypeOf f Is DB.DBForm.FrmDBEditAction Then
                              CType(Field(f, cols(0).OEFullName() & ":"), CheckBox).Checked = True
                              CType(Field(f, cols(1).OEFullName() & ":"), CheckBox).Checked = True
                          ElseIf Not TypeOf f Is DB.DBForm.FrmDBActionRead Then
                              Return False
                          End If
                          Click(f, "OK")
                          Return True
                      End Function, ds)
        Dim get1 = ds.DynActions.OfType(Of DB.Actions.DBAGet).Single()
        Assert.Equal(2, get1.SQLGet.SQLItems.Count)
        Dim text = File.ReadAllText(var)
        Assert.Contains("SELECT", text)
        Assert.Contains("author`", text)
        Assert.Contains("pages`", text)
    End Sub

    ''' <summary>A Get made in the Actions view, then the Sources view shown: Delete acts on that view, the Get stays.</summary>
    <Fact>
    Public Sub DeleteAfterAViewSwitchKeepsTheFormerViewsAction()
        Dim ds As WebElement.PageDynStructure = Nothing
        Run("views", {Function(s) s.DynActions,
                      Function(s)
                          Dim frm = ProgramFixture.Visible(Of DB.DBForm.FrmDBStructureEditor)()
                          frm.CBShowSrc.Checked = True
                          frm.BDelete.PerformClick()
                          frm.CBActions.Checked = True
                          Return s.DynEvents
                      End Function},
            Function(f)
                If Not (TypeOf f Is DB.DBForm.FrmDBInputChoice OrElse TypeOf f Is DB.DBForm.FrmDBEditAction OrElse TypeOf f Is DB.DBForm.FrmDBActionRead) Then Return False
                Click(f, "OK")
                Return True
            End Function, ds)
        Assert.Single(ds.DynActions)
    End Sub

End Class
