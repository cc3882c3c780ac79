''' <summary>The search over all entries.</summary>
<Collection("BookME")>
Public Class SucheTest
    <Fact>
    Public Sub Gross_Kleinschreibung_und_Treffer_oeffnen()
        Ui(Sub()
               NeuesBuch()
               Haupt.ToolStripButtonNewDoc.PerformClick()
               RText(2) = RText(2).Replace("&nbsp;", "Der Apfelbaum blüht")
               ' Clicking CheckBox2Suchen makes the search case-sensitive (AuswahlGS2 True), so
               ' lowercase "apfelbaum" below finds nothing and a message must be confirmed with
               ' OK.
               Ausloesen(Haupt.CheckBox2Suchen, "OnClick", EventArgs.Empty)
               Haupt.ToolStripButtonFlipFlop.PerformClick()
               Haupt.TextBoxSuchen.Text = "apfelbaum"
           End Sub)
        Assert.True(AuswahlGS2)
        Tun(Sub() Ausloesen(Haupt.TextBoxSuchen, "OnKeyDown", New KeyEventArgs(Keys.Enter)), Knopf("OK"))
        Assert.Equal(0, Ui(Function() Haupt.ListView1.Items.Count))
        Ui(Sub()
               Haupt.TextBoxSuchen.Text = "Apfelbaum"
               Ausloesen(Haupt.TextBoxSuchen, "OnKeyDown", New KeyEventArgs(Keys.Enter))
           End Sub)
        ' The correctly cased search hits K00023, the new document, and opens it: RTextPtr becomes
        ' 2 and the editor shows its text.
        Assert.Equal("K00023", Ui(Function() Haupt.ListView1.Items(0).Name))
        Assert.Equal(2, RTextPtr)
        Assert.Contains("Der Apfelbaum blüht", Ui(Function() Haupt.AxDHTMLEdit1.DocumentHTML))
        Ui(Sub()
               ' A second click turns case-sensitivity off again, restoring AuswahlGS2 to False
               ' for later tests.
               Ausloesen(Haupt.CheckBox2Suchen, "OnClick", EventArgs.Empty)
               Haupt.ToolStripButtonFlipFlop.PerformClick()
           End Sub)
        Assert.False(AuswahlGS2)
    End Sub
End Class
