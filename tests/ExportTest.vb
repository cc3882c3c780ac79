Imports System.Net

''' <summary>Jobs 23 and 24: import an HTML page, export through the wizard.</summary>
<Collection("BookME")>
Public Class ExportTest
    Private ReadOnly Ordner As String = IO.Path.GetTempPath() & "Export" & Guid.NewGuid().ToString("N")
    Private ReadOnly Bild As String

    Public Sub New()
        IO.Directory.CreateDirectory(Ordner)
        Bild = Ordner & "/Foto.png"
        Using b As New Drawing.Bitmap(2, 2)
            b.Save(Bild, Drawing.Imaging.ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>Einleitung, chapter K00022 with a picture, document K00033 linking to the chapter.</summary>
    Private Sub Buch()
        Ui(Sub()
               NeuesBuch()
               Haupt.ToolStripButtonNewCap.PerformClick()
               Haupt.TreeView1.SelectedNode = Haupt.TreeView1.Nodes(0).Nodes(0)
               Haupt.ToolStripButtonNewDoc.PerformClick()
               RText(2) = RText(2).Replace("&nbsp;", "Kapiteltext <img src=""" & Bild.Replace("/", "\") & """>")
               RText(3) = RText(3).Replace("&nbsp;", "Dokumenttext <a href=""bookme:{{0002}}"">zum Kapitel</a>")
               Dateiname = Ordner.Replace("/", "\") & "\Buch.bme"
           End Sub)
    End Sub

    Private Shared Sub Exportieren(ByVal Umfang As Integer, ByVal Format As Integer, ByVal Ziel As String, Optional ByVal Compiler As String = "")
        Tun(Sub() Haupt.ExportierenToolStripMenuItem.PerformClick(),
            Sub(f)
                Dim x = CType(f, frmExportieren)
                Dim Knoepfe = {x.RadioButton1, x.RadioButton2, x.RadioButton3}
                Knoepfe(Umfang - 1).Checked = True
                x.WeiterButton.PerformClick()
                x.DateiformatListe.SelectedIndex = Format
                If Compiler <> "" Then x.PfadundDatei.Text = Compiler
                x.WeiterButton.PerformClick()
                x.PfadundDatei.Text = Ziel
                x.WeiterButton.PerformClick()
                x.WeiterButton.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub Job24_BME_Zweig_wieder_geoeffnet()
        Buch()
        Exportieren(2, 0, Ordner & "/Zweig.bme")
        Assert.True(Ui(Function() Haupt.Enabled))
        Ui(Sub() SaveIt = False)
        Tun(Sub() Haupt.ToolStripButtonOpen.PerformClick(), Datei(Ordner & "/Zweig.bme"))
        Assert.Equal("Einleitung|K00022|K00033", Ui(Function() Haupt.TreeView1.Nodes(0).Text & "|" & Haupt.TreeView1.Nodes(0).Nodes(0).Name & "|" & Haupt.TreeView1.Nodes(0).Nodes(0).Nodes(0).Name))
        Assert.Contains("Dokumenttext", RText(3))
    End Sub

    <Fact>
    Public Sub Job24_HTM_alles_mit_Inhaltsverzeichnis()
        Buch()
        Exportieren(3, 1, Ordner & "/Alles.htm")
        Assert.Contains("<h3>Inhaltsverzeichnis</h3>", IO.File.ReadAllText(Ordner & "/Alles.htm"))
        Assert.Contains("Alles/bme0003.htm"">Neues Dokument</a>", IO.File.ReadAllText(Ordner & "/Alles.htm"))
        Assert.Contains("<img src=""images/Foto.png"">", IO.File.ReadAllText(Ordner & "/Alles/bme0002.htm"))
        Assert.True(IO.File.Exists(Ordner & "/Alles/images/Foto.png"))
        Assert.True(IO.File.Exists(Ordner & "/Alles/images/Kapitel.gif"))
        Assert.True(IO.File.Exists(Ordner & "/Alles/images/pixel.gif"))
        Assert.Contains("<a href=""bme0002.htm"">zum Kapitel</a>", IO.File.ReadAllText(Ordner & "/Alles/bme0003.htm"))
    End Sub

    <Fact>
    Public Sub Job24_TXT_Eintrag()
        Buch()
        Ui(Sub() Haupt.TreeView1.SelectedNode = Haupt.TreeView1.Nodes(0).Nodes(0).Nodes(0))
        Exportieren(1, 2, Ordner & "/Eintrag")
        Dim Text = IO.File.ReadAllText(Ordner & "/Eintrag.txt")
        Assert.Contains("Dokumenttext zum Kapitel", Text)
        Assert.DoesNotContain("<", Text)
    End Sub

    <Fact>
    Public Sub Job24_CHM_alles_mit_dem_Compiler_aus_stubs()
        Buch()
        Exportieren(3, 3, Ordner & "/Hilfe.chm", IO.Path.GetFullPath(Programmordner & "/../../../stubs/hhc"))
        Assert.True(IO.File.Exists(Ordner & "/Hilfe.chm"))
        Dim p = Process.Start(New ProcessStartInfo("chmls", Ordner & "/Hilfe.chm") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim Liste = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Assert.Contains("/bme0002.htm", Liste)
        Assert.Contains("/bme0003.htm", Liste)
    End Sub

    <Fact>
    Public Sub Job24_MHT_Eintrag_mit_Bild()
        Buch()
        Ui(Sub() Haupt.TreeView1.SelectedNode = Haupt.TreeView1.Nodes(0).Nodes(0))
        Exportieren(1, 4, Ordner & "/Seite.mht")
        Dim Archiv = IO.File.ReadAllText(Ordner & "/Seite.mht")
        Assert.Contains("Content-Type: multipart/related", Archiv)
        Assert.Contains("Kapiteltext", Archiv)
        Assert.Contains("Content-Type: image/png" & vbCrLf & "Content-Transfer-Encoding: base64" & vbCrLf & "Content-Location: " & Bild.Replace("/", "\"), Archiv)
        Assert.Contains(Convert.ToBase64String(IO.File.ReadAllBytes(Bild)), Archiv.Replace(vbCrLf, ""))
    End Sub

    <Fact>
    Public Sub Job23_Import_holt_Bilder_von_der_Web_Adresse()
        Dim Port = 18000 + New Random().Next(1000)
        Dim Server As New HttpListener
        Server.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        Server.Start()
        Dim Dienst = Threading.Tasks.Task.Run(Sub()
                                                  Dim c = Server.GetContext()
                                                  Dim Daten = IO.File.ReadAllBytes(Bild)
                                                  c.Response.OutputStream.Write(Daten, 0, Daten.Length)
                                                  c.Response.Close()
                                              End Sub)
        Dim Seite = Ordner & "/Import.htm"
        IO.File.WriteAllText(Seite, "<html><body><p>Importiert</p><img src=""bilder/Import.png""></body></html>")
        Ui(Sub()
               NeuesBuch()
               Bearbeiten()
           End Sub)
        Tun(Sub() Haupt.ImportierenToolStripMenuItem.PerformClick(),
            Knopf("Yes"),
            Datei(Seite),
            Sub(f)
                CType(f, frmWebAdresse).TextBox1.Text = "127.0.0.1:" & Port
                CType(f, frmWebAdresse).OKButton.PerformClick()
            End Sub)
        Assert.True(Dienst.Wait(5000), Ui(Function() Haupt.AxDHTMLEdit1.DocumentHTML))
        Server.Stop()
        Assert.True(IO.File.Exists(Eigene & "Bilder/Import.png"))
        Assert.Contains("<img src=""file://" & PfadBilder & "Import.png"">", RText(1))
        Assert.True(SaveIt)
    End Sub
End Class
