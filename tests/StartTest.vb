<Collection("BookME")>
Public Class StartTest
    <Fact>
    Public Sub Start_zeigt_Einleitung_und_schreibt_cfg()
        Assert.Equal("Einleitung", Ui(Function() Haupt.TreeView1.Nodes(0).Text))
        Assert.Equal("K00011", Ui(Function() Haupt.TreeView1.SelectedNode.Name))
        Assert.Contains("Einleitung", Ui(Function() Haupt.AxDHTMLEdit1.DocumentHTML))
        Assert.Contains("[Autor]=", IO.File.ReadAllText(Cfg))
    End Sub
End Class
