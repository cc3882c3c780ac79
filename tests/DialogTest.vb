''' <summary>The dialogs of the Ansicht and ? menus.</summary>
<Collection("BookME")>
Public Class DialogTest
    <Fact>
    Public Sub Job29_Tipp_des_Tages_aus_BookME_tip()
        Dim Tipps = IO.File.ReadAllLines(Programmordner & "/BookME.tip")
        Dim Gezeigt As String = ""
        Tun(Sub() Haupt.TippDesTagesToolStripMenuItem.PerformClick(),
            Sub(f)
                Gezeigt = CType(f, frmTip).lblTipText.Text
                CType(f, frmTip).cmdClose.PerformClick()
            End Sub)
        Assert.Contains(Gezeigt, Tipps)
    End Sub

    <Fact>
    Public Sub Job28_Vorlage_ueber_einen_Pfad_mit_Schraegstrichen()
        Dim Vorlage = Eigene & "Formatvorlagen/Meine Vorlage.htm"
        IO.File.WriteAllText(Vorlage, "<html><body><h1>Kapitel: [Titel]</h1></body></html>")
        Dim Alt = Kapitelvorlage
        Tun(Sub() Haupt.OptionenToolStripMenuItem.PerformClick(),
            Sub(f)
                Dim o = CType(f, frmOptionen)
                o.ListBox1.SelectedIndex = 4
                o.VorlageButton.PerformClick()
                o.OKButton.PerformClick()
            End Sub,
            Datei(Vorlage))
        Assert.Equal("Meine Vorlage.htm", Kapitelvorlage)
        Assert.Contains("[Kapitelvorlage]=Meine Vorlage.htm", IO.File.ReadAllText(Cfg))
        Ui(Sub()
               NeuesBuch()
               Haupt.ToolStripButtonNewCap.PerformClick()
           End Sub)
        Assert.Contains("<h1>Kapitel: [Neues Kapitel]</h1>", RText(2))
        Ui(Sub()
               Kapitelvorlage = Alt
               WriteIni()
           End Sub)
    End Sub
End Class
