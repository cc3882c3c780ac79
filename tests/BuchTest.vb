''' <summary>The tree jobs: new entries, rename, delete, copy, move, sort, history.</summary>
<Collection("BookME")>
Public Class BuchTest
    <Fact>
    Public Sub Job06_Kapitel_und_Dokument_aus_der_Vorlage()
        Ui(Sub()
               NeuesBuch()
               Haupt.KapitelToolStripMenuItem.PerformClick()
               Haupt.TreeView1.SelectedNode = Haupt.TreeView1.Nodes(0).Nodes(0)
               Haupt.ToolStripButtonNewDoc.PerformClick()
           End Sub)
        Assert.Equal("K00022", Ui(Function() Haupt.TreeView1.Nodes(0).Nodes(0).Name))
        Assert.Equal("K00033", Ui(Function() Haupt.TreeView1.Nodes(0).Nodes(0).Nodes(0).Name))
        Assert.Contains("<h2>Kapitel: [Neues Kapitel]</h2>", RText(2))
        Assert.Contains("<h2>Kapitel: [Neues Dokument]</h2>", RText(3))
        Assert.Contains("<basefont size=""2"" face=""Verdana"">", RText(3))
        Assert.Contains(Format(Now, "yyyy") & ", ", RText(3))
        Assert.Contains(" - " & Autor & "</p>", RText(3))
        Assert.True(SaveIt)
    End Sub
End Class
