Imports ZenleTro

''' <summary>C3 add a folder: site tree, root node, "add folder" button, the folder dialog answered.</summary>
<Collection("Program")>
Public Class JobBAddFolderTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    <Fact>
    Public Sub AddFolderMakesTheFolderAndItsTreeNode()
        Dim root As String = JobBSite.Open(Fx)
        Dim tree = JobBSite.SiteTree()
        JobBSite.Focus()
        Dim answered As Boolean
        Fx.Drive(Sub() tree.BarBtnItem_addFolder.PerformClick(),
                 Sub()
                     Dim frm = Application.OpenForms.OfType(Of Forms.FrmCreateFolder)().FirstOrDefault()
                     If frm Is Nothing OrElse Not frm.Visible OrElse answered Then Return
                     answered = True
                     frm.TxtFolderName.Text = "docs"
                     frm.BtnAdd.PerformClick()
                 End Sub)
        Assert.True(answered)
        Assert.True(Directory.Exists(Path.Combine(root, "docs")))
        Assert.NotNull(tree.GetNodeByPath("docs"))
    End Sub
End Class
