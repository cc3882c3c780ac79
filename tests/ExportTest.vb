Imports System.Net

''' <summary>Import an HTML page, export through the wizard.</summary>
<Collection("BookME")>
Public Class ExportTest
    ''' <summary>
    ''' Each test gets a fresh temp folder named with a hyphen-free GUID, so files from other runs
    ''' never collide with its exports.
    ''' </summary>
    Private ReadOnly Ordner As String = IO.Path.GetTempPath() & "Export" & Guid.NewGuid().ToString("N")
    Private ReadOnly Bild As String

    Public Sub New()
        IO.Directory.CreateDirectory(Ordner)
        Bild = Ordner & "/Foto.png"
        ' A real 2 x 2 PNG on disk gives the chapter an image file; later checks compare against
        ' its bytes (MHT base64) and its size (the import test).
        Using b As New Drawing.Bitmap(2, 2)
            b.Save(Bild, Drawing.Imaging.ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>Einleitung, chapter K00022 with a picture, document K00033 linking to the chapter.</summary>
    Private Sub Buch()
        ' Builds three entries: the intro, a chapter under it, and a document created while the
        ' chapter is selected, so it lands beneath it, as the branch test's K00022/K00033
        ' assertion shows.
        Ui(Sub()
               NeuesBuch()
               Haupt.ToolStripButtonNewCap.PerformClick()
               Haupt.TreeView1.SelectedNode = Haupt.TreeView1.Nodes(0).Nodes(0)
               Haupt.ToolStripButtonNewDoc.PerformClick()
               ' RText slots 2 and 3 hold the chapter and the document; their &nbsp; placeholder
               ' is replaced by content with a backslash image path and a bookme:{{0002}} link to
               ' the chapter, which HTML export turns into bme0002.htm.
               RText(2) = RText(2).Replace("&nbsp;", "Kapiteltext <img src=""" & Bild.Replace("/", "\") & """>")
               RText(3) = RText(3).Replace("&nbsp;", "Dokumenttext <a href=""bookme:{{0002}}"">zum Kapitel</a>")
               Dateiname = Ordner.Replace("/", "\") & "\Buch.bme"
           End Sub)
    End Sub

    ''' <summary>
    ''' Umfang 1 to 3 picks one of three scope buttons. Format is the zero-based list index: the
    ''' tests use 0 bme, 1 htm, 2 txt, 3 chm and 4 mht. The wizard is walked by four Weiter clicks:
    ''' scope, format with optional compiler path, target, finish.
    ''' </summary>
    Private Shared Sub Exportieren(ByVal Umfang As Integer, ByVal Format As Integer, ByVal Ziel As String, Optional ByVal Compiler As String = "")
        Tun(Sub() Haupt.ExportierenToolStripMenuItem.PerformClick(),
            Sub(f)
                Dim x = CType(f, frmExportieren)
                Dim Knoepfe = {x.RadioButton1, x.RadioButton2, x.RadioButton3}
                ' Umfang - 1 maps 1..3 onto the array, so 0 or 4 throws IndexOutOfRangeException.
                Knoepfe(Umfang - 1).Checked = True
                x.WeiterButton.PerformClick()
                x.DateiformatListe.SelectedIndex = Format
                ' An empty Compiler leaves PfadundDatei untouched on the format page; the target
                ' page later overwrites the field with Ziel anyway.
                If Compiler <> "" Then x.PfadundDatei.Text = Compiler
                x.WeiterButton.PerformClick()
                x.PfadundDatei.Text = Ziel
                x.WeiterButton.PerformClick()
                x.WeiterButton.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub BME_Zweig_wieder_geoeffnet()
        Buch()
        Exportieren(2, 0, Ordner & "/Zweig.bme")
        ' An enabled main window shows the wizard has closed after the last Weiter.
        Assert.True(Ui(Function() Haupt.Enabled))
        Ui(Sub() SaveIt = False)
        Tun(Sub() Haupt.ToolStripButtonOpen.PerformClick(), Datei(Ordner & "/Zweig.bme"))
        ' Reopening the scope-2 export must rebuild intro, chapter and document under the same
        ' keys, with the document text kept.
        Assert.Equal("Einleitung|K00022|K00033", Ui(Function() Haupt.TreeView1.Nodes(0).Text & "|" & Haupt.TreeView1.Nodes(0).Nodes(0).Name & "|" & Haupt.TreeView1.Nodes(0).Nodes(0).Nodes(0).Name))
        Assert.Contains("Dokumenttext", RText(3))
    End Sub

    <Fact>
    Public Sub HTM_alles_mit_Inhaltsverzeichnis()
        Buch()
        ' Die oberste Seite liegt neben dem Ordner: ihre Bilder und internen Links zeigen in ihn hinein.
        Ui(Sub() RText(1) = RText(1).Replace("&nbsp;", "<img src=""" & Bild.Replace("/", "\") & """> <a href=""bookme:{{0003}}"">zum Dokument</a>"))
        ' Whole-book HTML: Alles.htm sits beside the folder Alles, so its links and images carry
        ' the Alles/ prefix, while pages inside the folder link relatively, e.g. bme0002.htm and
        ' images/Foto.png.
        Exportieren(3, 1, Ordner & "/Alles.htm")
        Assert.Contains("Alles/images/Foto.png"">", IO.File.ReadAllText(Ordner & "/Alles.htm"))
        Assert.Contains("Alles/bme0003.htm"">zum Dokument</a>", IO.File.ReadAllText(Ordner & "/Alles.htm"))
        Assert.Contains("<h3>Inhaltsverzeichnis</h3>", IO.File.ReadAllText(Ordner & "/Alles.htm"))
        ' The table of contents lists the document under its default title "Neues Dokument".
        Assert.Contains("Alles/bme0003.htm"">Neues Dokument</a>", IO.File.ReadAllText(Ordner & "/Alles.htm"))
        Assert.Contains("<img src=""images/Foto.png"">", IO.File.ReadAllText(Ordner & "/Alles/bme0002.htm"))
        Assert.True(IO.File.Exists(Ordner & "/Alles/images/Foto.png"))
        ' Besides the copied picture, the export also puts Kapitel.gif and pixel.gif into the
        ' images folder.
        Assert.True(IO.File.Exists(Ordner & "/Alles/images/Kapitel.gif"))
        Assert.True(IO.File.Exists(Ordner & "/Alles/images/pixel.gif"))
        Assert.Contains("<a href=""bme0002.htm"">zum Kapitel</a>", IO.File.ReadAllText(Ordner & "/Alles/bme0003.htm"))
        ' Ein Eintrag allein: auch seine Seite liegt neben dem Ordner mit den Bildern.
        Ui(Sub() Haupt.TreeView1.SelectedNode = Haupt.TreeView1.Nodes(0).Nodes(0))
        ' Scope 1 with the chapter selected exports that single page; its images go into
        ' Seite/images beside Seite.htm.
        Exportieren(1, 1, Ordner & "/Seite.htm")
        Assert.Contains("Seite/images/Foto.png"">", IO.File.ReadAllText(Ordner & "/Seite.htm"))
        Assert.True(IO.File.Exists(Ordner & "/Seite/images/Foto.png"))
    End Sub

    <Fact>
    Public Sub TXT_Eintrag()
        Buch()
        Ui(Sub() Haupt.TreeView1.SelectedNode = Haupt.TreeView1.Nodes(0).Nodes(0).Nodes(0))
        ' The target has no extension; the export writes Eintrag.txt. Link text stays inline while
        ' all markup is stripped, so no '<' remains.
        Exportieren(1, 2, Ordner & "/Eintrag")
        Dim Text = IO.File.ReadAllText(Ordner & "/Eintrag.txt")
        Assert.Contains("Dokumenttext zum Kapitel", Text)
        Assert.DoesNotContain("<", Text)
    End Sub

    <Fact>
    Public Sub CHM_alles_mit_dem_Compiler_aus_stubs()
        Buch()
        ' Ein Ordner mit dem Namen des Ziels bleibt, wie er war: der Export arbeitet in einem eigenen.
        IO.Directory.CreateDirectory(Ordner & "/Hilfe")
        IO.File.WriteAllText(Ordner & "/Hilfe/Meins.txt", "Meins")
        ' The compiler path is resolved from the program folder three levels up into stubs/hhc and
        ' passed through the optional Compiler argument.
        Exportieren(3, 3, Ordner & "/Hilfe.chm", IO.Path.GetFullPath(Programmordner & "/../../../stubs/hhc"))
        Assert.Equal({Ordner & "/Hilfe/Meins.txt"}, IO.Directory.GetFileSystemEntries(Ordner & "/Hilfe"))
        Assert.True(IO.File.Exists(Ordner & "/Hilfe.chm"))
        ' chmls lists the archive; its output is read to the end before WaitForExit so a full pipe
        ' buffer cannot block the child.
        Dim p = Process.Start(New ProcessStartInfo("chmls", Ordner & "/Hilfe.chm") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim Liste = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Assert.Contains("/bme0002.htm", Liste)
        Assert.Contains("/bme0003.htm", Liste)
    End Sub

    <Fact>
    Public Sub MHT_Eintrag_mit_Bild()
        Buch()
        Ui(Sub() Haupt.TreeView1.SelectedNode = Haupt.TreeView1.Nodes(0).Nodes(0))
        ' Format 4 writes a MIME multipart/related archive whose image part carries the backslash
        ' form of the image path as Content-Location.
        Exportieren(1, 4, Ordner & "/Seite.mht")
        Dim Archiv = IO.File.ReadAllText(Ordner & "/Seite.mht")
        Assert.Contains("Content-Type: multipart/related", Archiv)
        Assert.Contains("Kapiteltext", Archiv)
        Assert.Contains("Content-Type: image/png" & vbCrLf & "Content-Transfer-Encoding: base64" & vbCrLf & "Content-Location: " & Bild.Replace("/", "\"), Archiv)
        ' CRLFs are removed before the search because the archive wraps its base64 body across
        ' lines.
        Assert.Contains(Convert.ToBase64String(IO.File.ReadAllBytes(Bild)), Archiv.Replace(vbCrLf, ""))
    End Sub

    <Fact>
    Public Sub Import_holt_Bilder_von_der_Web_Adresse()
        ' The HTTP server takes a port in 18000..18999; the TLS listener takes that port + 1000,
        ' i.e. 19000..19999.
        Dim Port = 18000 + New Random().Next(1000)
        Dim Server As New HttpListener
        Server.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        Server.Start()
        ' Zwei Bilder gleichen Namens an zwei Orten: 2 x 2 und 3 x 3 Punkte.
        Dim Andere As New IO.MemoryStream
        Using b As New Drawing.Bitmap(3, 3)
            b.Save(Andere, Drawing.Imaging.ImageFormat.Png)
        End Using
        Threading.Tasks.Task.Run(Sub()
                                     Do
                                         Dim c = Server.GetContext()
                                         ' Only /bilder/Import.png gets the 2 x 2 image; every
                                         ' other path, including andere/Import.png, gets the 3 x 3
                                         ' one.
                                         Dim Daten = If(c.Request.Url.AbsolutePath = "/bilder/Import.png", IO.File.ReadAllBytes(Bild), Andere.ToArray())
                                         c.Response.OutputStream.Write(Daten, 0, Daten.Length)
                                         c.Response.Close()
                                     Loop
                                 End Sub)
        ' Eine https-Adresse ist vollständig: BookME verbindet sich mit TLS dorthin, ohne eine Web-Adresse davor.
        Dim Tls As New Sockets.TcpListener(IPAddress.Loopback, Port + 1000)
        Tls.Start()
        Dim Hallo = Threading.Tasks.Task.Run(Function()
                                                 Using k = Tls.AcceptTcpClient()
                                                     ' Only the first byte of the first connection is
                                                     ' read: a TLS handshake record starts with content
                                                     ' type 0x16, which the assertion below checks.
                                                     Return k.GetStream().ReadByte()
                                                 End Using
                                             End Function)
        Dim Seite = Ordner & "/Import.htm"
        IO.File.WriteAllText(Seite, "<html><body><p>Importiert</p><img src=""bilder/Import.png""><img src=""andere/Import.png""><img src=""https://127.0.0.1:" & (Port + 1000) & "/Fern.png""></body></html>")
        Ui(Sub()
               NeuesBuch()
               Bearbeiten()
           End Sub)
        Dim Meldung As New List(Of String)
        Tun(Sub() Haupt.ImportierenToolStripMenuItem.PerformClick(),
            Knopf("Yes"),
            Datei(Seite),
            Sub(f)
                ' The base address is typed without a scheme; the two relative image paths are
                ' resolved against it.
                CType(f, frmWebAdresse).TextBox1.Text = "127.0.0.1:" & Port
                CType(f, frmWebAdresse).OKButton.PerformClick()
            End Sub,
            Knopf("OK", Meldung))
        Server.Stop()
        ' Up to five seconds for the TLS connection to deliver its first byte.
        Assert.True(Hallo.Wait(5000))
        Tls.Stop()
        Assert.Equal(&H16, Hallo.Result)
        ' Exactly the https image could not be stored, because the listener never completes a
        ' handshake.
        Assert.StartsWith("1 Bild(er) konnte(n) nicht lokal gespeichert werden!", Meldung(0))
        Assert.Equal(New Drawing.Size(2, 2), Drawing.Image.FromFile(Eigene & "Bilder/Import.png").Size)
        ' Same-named images do not overwrite each other: the first keeps Import.png, the second
        ' gets the prefix 1_, told apart here by their 2 x 2 and 3 x 3 sizes.
        Assert.Equal(New Drawing.Size(3, 3), Drawing.Image.FromFile(Eigene & "Bilder/1_Import.png").Size)
        Assert.Contains("<img src=""file://" & PfadBilder & "Import.png""><img src=""file://" & PfadBilder & "1_Import.png""><img src=""https://", RText(1))
        Assert.True(SaveIt)
    End Sub
End Class
