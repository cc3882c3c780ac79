''' <summary>Editing the page, through frmMain's handlers and the editor's events.</summary>
<Collection("BookME")>
Public Class EditorTest

    Private Shared Function Seite() As String
        ' Reads the editor's current HTML, which can differ from RText until the page is saved.
        Return Ui(Function() Haupt.AxDHTMLEdit1.DocumentHTML)
    End Function

    Private Shared Sub Taste(ByVal k As Keys)
        ' Keys are raised as KeyDown on Quelle, the control in which the page source is edited.
        Ausloesen(Quelle, "OnKeyDown", New KeyEventArgs(k))
    End Sub

    <Fact>
    Public Sub Seite_bearbeiten_und_mit_F5_speichern()
        Ui(Sub()
               NeuesBuch()
               Bearbeiten()
               Assert.True(EditorActive)
               Markiere("&nbsp;")
               Quelle.SelectedText = "Hallo Welt"
               ' F5 must store the page in RText, end edit mode, set SaveIt and switch the editor
               ' back to browse mode.
               Taste(Keys.F5)
           End Sub)
        Assert.False(EditorActive)
        Assert.True(SaveIt)
        Assert.Contains("<p>Hallo Welt</p>", RText(1))
        Assert.True(Ui(Function() Haupt.AxDHTMLEdit1.BrowseMode))
        Ui(Sub()
               Bearbeiten()
               Markiere("Hallo")
               Quelle.SelectedText = "Tschüss"
               ' Ctrl+S must save in the same way as F5, which the following assertion checks.
               Taste(Keys.Control Or Keys.S)
           End Sub)
        Assert.Contains("<p>Tschüss Welt</p>", RText(1))
    End Sub

    <Fact>
    Public Sub Auswahl_ueber_Zeilen_und_in_Tags()
        Dim Zeilen = "eins" & vbCrLf & "zwei"
        Ui(Sub()
               NeuesBuch()
               Bearbeiten()
               Markiere("&nbsp;")
               Quelle.SelectedText = Zeilen
               ' The selection spans a CR LF pair, so the bold tags must enclose both lines as one
               ' block.
               Markiere(Zeilen)
               Haupt.ToolStripButtonBold.PerformClick()
           End Sub)
        Assert.Contains("<p><b>" & Zeilen & "</b></p>", Seite())
        Ui(Sub()
               Markiere(Zeilen)
               Haupt.ToolStripButtonNumber.PerformClick()
           End Sub)
        ' Numbering turns each selected line into an li item inside the existing b element.
        Assert.Contains("<b><ol>" & vbCrLf & "<li>eins</li>" & vbCrLf & "<li>zwei</li>" & vbCrLf & "</ol></b></p>", Seite())
        ' Eine Auswahl, die in Tags beginnt und endet, reicht bis an deren Rand.
        Ui(Sub()
               ' This selection starts inside the opening tag and ends inside the closing tag. It
               ' must be widened to the text between them before italics are applied.
               Markiere("2>Einleitung</h")
               Haupt.ToolStripButtonItalic.PerformClick()
           End Sub)
        Assert.Contains("<h2><i>Einleitung</i></h2>", Seite())
        Ui(Sub()
               Haupt.AllesMarkierenToolStripMenuItem.PerformClick()
               Haupt.ToolStripButtonCut.PerformClick()
           End Sub)
        ' After select all and cut, the whole document is empty.
        Assert.Equal("", Seite())
    End Sub

    <Fact>
    Public Sub Drucken_laesst_die_Einfuegemarke_im_Text()
        Ui(Sub()
               NeuesBuch()
               Bearbeiten()
               ' The length 0 places the caret before "&nbsp;", as the later "Notiz&nbsp;" shows.
               Markiere("&nbsp;", 0)
           End Sub)
        Tun(Sub() Haupt.DruckenToolStripMenuItem.PerformClick(), Sub(f) f.CancelButton.PerformClick())
        ' The print dialog was cancelled, so text typed now must land at the caret set before
        ' printing, not elsewhere in the page.
        Ui(Sub() Quelle.SelectedText = "Notiz")
        ' The page title is expected to be the node name "Einleitung".
        Assert.Contains("<title>Einleitung</title>", Seite())
        Assert.Contains("<p>Notiz&nbsp;</p>", Seite())
    End Sub

    <Fact>
    Public Sub Rechte_Maustaste_oeffnet_gleich_das_Kontextmenue_des_Programms()
        Dim Punkt = Ui(Function()
                           NeuesBuch()
                           Haupt.Activate()
                           ' The point is converted to screen coordinates because xdotool moves
                           ' the real pointer on the display.
                           Return Quelle.PointToScreen(New Drawing.Point(30, 30))
                       End Function)
        ' Button 3 is the right mouse button. The context menu must appear on the first click,
        ' without a second click.
        Process.Start("xdotool", "mousemove " & Punkt.X & " " & Punkt.Y & " click 3").WaitForExit()
        Dim Ende = Now.AddSeconds(5)
        ' Polls for up to five seconds because the menu opens asynchronously on the X server.
        Do Until Ui(Function() Haupt.ContextMenuStrip1.Visible) Or Now > Ende
            Threading.Thread.Sleep(100)
        Loop
        Assert.True(Ui(Function() Haupt.ContextMenuStrip1.Visible))
        ' The menu is closed so that it does not catch input in later tests.
        Ui(Sub() Haupt.ContextMenuStrip1.Close())
    End Sub

    <Fact>
    Public Sub Fett_und_Schriftgroesse()
        Ui(Sub()
               NeuesBuch()
               Bearbeiten()
               ' Taking 10 characters of "Einleitung</h2>" selects exactly the word "Einleitung".
               Markiere("Einleitung</h2>", 10)
               Haupt.ToolStripButtonBold.PerformClick()
               Markiere("leitung</b>", 0)
               ' The KeyUp updates the toolbar from the tags around the caret, so the Bold button
               ' must show as checked inside the b element.
               Ausloesen(Quelle, "OnKeyUp", New KeyEventArgs(Keys.Right))
           End Sub)
        Assert.Contains("<h2><b>Einleitung</b></h2>", Seite())
        Assert.True(Ui(Function() Haupt.ToolStripButtonBold.Checked))
        Ui(Sub()
               Markiere("Einleitung</b>", 10)
               ' Size entry 4 must produce font size 5.
               Haupt.ToolStripComboBox2.SelectedIndex = 4
           End Sub)
        Assert.Contains("<b><font size=""5"">Einleitung</font></b>", Seite())
        ' Eine Schrift, die die Listen nicht kennen, wird nur angezeigt und nicht ersetzt.
        Ui(Sub()
               Markiere("&nbsp;")
               Quelle.SelectedText = "<font face=""Arial"" size=""5"">Vorn</font><font face=""Unbekannt"">Hinten</font>"
               Markiere("Vorn", 0)
               Ausloesen(Quelle, "OnKeyUp", New KeyEventArgs(Keys.Right))
               Markiere("Hinten")
               ' "Unbekannt" is in neither list, so the font box keeps index 4 from "Vorn" while
               ' the tag in the page stays unchanged.
               Ausloesen(Quelle, "OnKeyUp", New KeyEventArgs(Keys.Right))
           End Sub)
        Assert.Contains("<font face=""Unbekannt"">Hinten</font></p>", Seite())
        Assert.Equal({4, 1}, Ui(Function() {Haupt.ToolStripComboBox1.SelectedIndex, Haupt.ToolStripComboBox2.SelectedIndex}))
    End Sub

    <Fact>
    Public Sub Ausschneiden_Einfuegen_Rueckgaengig()
        Ui(Sub()
               NeuesBuch()
               Bearbeiten()
               Markiere("Einleitung")
               Haupt.ToolStripButtonCut.PerformClick()
           End Sub)
        Assert.DoesNotContain("Einleitung", Seite())
        ' Cutting puts the plain text on the system clipboard.
        Assert.Equal("Einleitung", Ui(Function() Clipboard.GetText()))
        Ui(Sub()
               Markiere("&nbsp;")
               Haupt.ToolStripButtonPaste.PerformClick()
           End Sub)
        Assert.Contains("<p>Einleitung</p>", Seite())
        ' Undo must remove the pasted text, and Redo must put it back.
        Ui(Sub() Haupt.ToolStripButtonUndo.PerformClick())
        Assert.DoesNotContain("Einleitung", Seite())
        Ui(Sub() Haupt.ToolStripButtonRedo.PerformClick())
        Assert.Contains("<p>Einleitung</p>", Seite())
        ' Text aus einem anderen Programm.
        FremdenTextEinfuegen("Von draussen", "Einleitung</p>")
        Assert.Contains("<p>Von draussenEinleitung</p>", Seite())
        ' Nur Text einfügen setzt den Text ein, wie er dasteht, ohne Formatierung.
        Xclip("-i", Text.Encoding.UTF8.GetBytes("<b>fett</b> & mehr"))
        Ui(Sub()
               Markiere("Einleitung</p>", 0)
               Haupt.NurTextEinfügenToolStripMenuItem.PerformClick()
           End Sub)
        ' Plain-text paste escapes <, > and & so that the markup shows as text.
        Assert.Contains("<p>Von draussen&lt;b&gt;fett&lt;/b&gt; &amp; mehrEinleitung</p>", Seite())
    End Sub

    ''' <summary>Pastes text that another program copied right before Stelle.</summary>
    Private Shared Sub FremdenTextEinfuegen(ByVal Inhalt As String, ByVal Stelle As String)
        ' The text is placed by xclip, a separate process, so the program reads it as foreign
        ' clipboard content.
        Xclip("-i", Text.Encoding.UTF8.GetBytes(Inhalt))
        Ui(Sub()
               Markiere(Stelle, 0)
               Haupt.ToolStripButtonPaste.PerformClick()
           End Sub)
    End Sub

    ''' <summary>Puts data on the X clipboard as another program does.</summary>
    Private Shared Sub Xclip(ByVal Argumente As String, ByVal Daten As Byte())
        ' "-selection clipboard" targets the CLIPBOARD selection, which is the one that paste
        ' reads. The extra arguments can set a MIME type such as image/png.
        Using p = Process.Start(New ProcessStartInfo("xclip", "-selection clipboard " & Argumente) With {.UseShellExecute = False, .RedirectStandardInput = True})
            p.StandardInput.BaseStream.Write(Daten, 0, Daten.Length)
            ' Closing standard input gives xclip end-of-file, and xclip then takes ownership of
            ' the selection.
            p.StandardInput.Close()
            ' The wait keeps the paste from starting before the clipboard is set.
            p.WaitForExit()
        End Using
    End Sub

    <Fact>
    Public Sub Hyperlink_einfuegen_aendern_entfernen()
        Ui(Sub()
               NeuesBuch()
               Bearbeiten()
               Markiere("Einleitung")
           End Sub)
        Dim Adresse As Action(Of Form) = Sub(f)
                                             CType(f, frmHyperlink).Dateiname.Text = "http://beispiel.example/a"
                                             CType(f, frmHyperlink).OKButton.PerformClick()
                                         End Sub
        Tun(Sub() Haupt.ToolStripButtonHyperlink.PerformClick(), Adresse)
        Assert.Contains("<a href=""http://beispiel.example/a"">Einleitung</a>", Seite())
        Ui(Sub() Markiere("Einleitung"))
        Tun(Sub() Haupt.HyperlinkToolStripMenuItem.PerformClick(),
            Sub(f)
                ' Editing an existing link must prefill the dialog with its current address.
                Assert.Equal("http://beispiel.example/a", CType(f, frmHyperlink).Dateiname.Text)
                CType(f, frmHyperlink).Dateiname.Text = "http://beispiel.example/b"
                CType(f, frmHyperlink).OKButton.PerformClick()
            End Sub)
        Assert.Contains("<a href=""http://beispiel.example/b"">Einleitung</a>", Seite())
        ' The old address must be replaced, not nested inside a second link.
        Assert.DoesNotContain("/a""", Seite())
        Ui(Sub()
               Markiere("Einleitung")
               Haupt.HyperlinkEntfernenToolStripMenuItem.PerformClick()
           End Sub)
        Assert.Contains("<h2>Einleitung</h2>", Seite())
    End Sub

    <Fact>
    Public Sub Interner_Hyperlink_kopieren_einfuegen_folgen()
        Ui(Sub()
               NeuesBuch()
               Haupt.ToolStripButtonNewCap.PerformClick()
               Haupt.TreeView1.SelectedNode = Haupt.TreeView1.Nodes(0).Nodes(0)
               ' This copies an internal link to the selected chapter, K00022.
               Haupt.ToolStripButtonIntLinkCopy.PerformClick()
               Haupt.TreeView1.SelectedNode = Haupt.TreeView1.Nodes(0)
               Bearbeiten()
               Markiere("&nbsp;", 0)
               Haupt.ToolStripButtonInternalLink.PerformClick()
               Taste(Keys.F5)
           End Sub)
        ' The inserted link is expected to point at the chapter's page and to carry the chapter
        ' title as its text.
        Assert.Contains("<p><A href=""bookme:{{0002}}"">Neues Kapitel</A>&nbsp;</p>", RText(1))
        Ui(Sub()
               Markiere("Neues Kapitel</A>", 0)
               ' A mouse-up over the link must follow it: the chapter node is selected and
               ' RTextPtr moves to page 2.
               Ausloesen(Quelle, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
           End Sub)
        Assert.Equal("K00022", Ui(Function() Haupt.TreeView1.SelectedNode.Name))
        Assert.Equal(2, RTextPtr)
    End Sub

    <Fact>
    Public Sub Bild_aus_Datei()
        Dim Bild = IO.Path.GetTempFileName() & ".png"
        Using b As New Drawing.Bitmap(4, 4)
            b.Save(Bild, Drawing.Imaging.ImageFormat.Png)
        End Using
        Ui(Sub()
               NeuesBuch()
               Bearbeiten()
               Markiere("&nbsp;")
           End Sub)
        Tun(Sub() Haupt.ToolStripButtonPic.PerformClick(), Datei(Bild))
        ' The inserted image path uses backslashes.
        Assert.Contains("<p><img src=""" & Bild.Replace("/", "\") & """></p>", Seite())
        ' Ein lokales Bild braucht beim Einfügen keine Web-Adresse; Entf bietet an, die Datei zu löschen.
        Tun(Sub()
                Xclip("-i", Text.Encoding.UTF8.GetBytes("Text"))
                Markiere("</body>", 0)
                Haupt.ToolStripButtonPaste.PerformClick()
                Markiere("<img src=""" & Bild.Replace("/", "\") & """>")
                Taste(Keys.Delete)
            End Sub, Knopf("No"))
        Assert.Contains("Text</body>", Seite())
        Assert.False(IO.File.Exists(Bild))
        ' Ein Bild aus einem anderen Programm wird als JPEG in Bilder gespeichert.
        Dim Png As New IO.MemoryStream
        Using b As New Drawing.Bitmap(3, 2)
            b.Save(Png, Drawing.Imaging.ImageFormat.Png)
        End Using
        ' A PNG put on the clipboard under an image type must be stored as a new file B*.jpg under
        ' Bilder.
        Xclip("-t image/png -i", Png.ToArray())
        Dim Vorher = IO.Directory.GetFiles(Eigene & "Bilder", "B*.jpg")
        Ui(Sub()
               Markiere("</body>", 0)
               Haupt.ToolStripButtonPaste.PerformClick()
           End Sub)
        ' Single requires exactly one new JPEG from this paste.
        Dim Neu = IO.Directory.GetFiles(Eigene & "Bilder", "B*.jpg").Except(Vorher).Single()
        ' The saved picture keeps the 3 by 2 pixel size of the clipboard image.
        Assert.Equal(New Drawing.Size(3, 2), Drawing.Image.FromFile(Neu).Size)
        Assert.Contains("<img src=""" & PfadBilder & IO.Path.GetFileName(Neu) & """ border=""0"" >", Seite())
        ' Dieses Bild ist lokal: Text danach einzufügen fragt nach keiner Web-Adresse.
        FremdenTextEinfuegen("Mehr", "</body>")
        Assert.Contains("Mehr</body>", Seite())
    End Sub

    <Fact>
    Public Sub Tabelle_einfuegen_und_Zeile_anfuegen()
        Ui(Sub()
               NeuesBuch()
               Bearbeiten()
               Markiere("&nbsp;")
           End Sub)
        Tun(Sub() Haupt.NeueTabelleToolStripMenuItem1.PerformClick(),
            Sub(f)
                Dim t = CType(f, frmTabelleEinfügen)
                t.Zeilen.Text = "2"
                t.Spalten.Text = "3"
                t.OkButton.PerformClick()
            End Sub)
        Dim s = Seite()
        Assert.Contains("align=center", s)
        ' Two rows with three columns give 2 tr and 6 td.
        Assert.Equal(2, Text.RegularExpressions.Regex.Matches(s, "<tr>").Count)
        Assert.Equal(6, Text.RegularExpressions.Regex.Matches(s, "<td>").Count)
        Ui(Sub()
               Markiere("&nbsp;</td>", 0)
               Haupt.ZeileEinfügenToolStripMenuItem.PerformClick()
               Markiere("&nbsp;</td>", 0)
               Haupt.SpalteLöschen2ToolStripMenuItem1.PerformClick()
           End Sub)
        s = Seite()
        Assert.Equal(3, Text.RegularExpressions.Regex.Matches(s, "<tr>").Count)
        ' Adding a row gives 3 by 3, and deleting a column leaves 3 by 2, so the count is again 6
        ' td.
        Assert.Equal(6, Text.RegularExpressions.Regex.Matches(s, "<td>").Count)
    End Sub

    <Fact>
    Public Sub Horizontale_Linie()
        Ui(Sub()
               NeuesBuch()
               Bearbeiten()
               Markiere("</h2>", 0)
               Haupt.HorizontaleLinieToolStripMenuItem.PerformClick()
           End Sub)
        ' The rule is inserted at the caret, just before the closing h2 tag.
        Assert.Contains("Einleitung<hr noshade size=1></h2>", Seite())
    End Sub

    <Fact>
    Public Sub Suchen_und_Ersetzen()
        Ui(Sub()
               NeuesBuch()
               Bearbeiten()
               ' The search starts at the top of the source.
               Quelle.SelectionStart = 0
           End Sub)
        Tun(Sub() Haupt.ToolStripButtonFind.PerformClick(),
            Sub(f)
                Alle(f).OfType(Of TextBox)().First().Text = "einleitung"
                CType(f, Form).AcceptButton.PerformClick()
            End Sub)
        ' The search is case-insensitive: "einleitung" finds and selects "Einleitung".
        Assert.Equal("Einleitung", Ui(Function() Quelle.SelectedText))
        Dim Titel As String = ""
        Tun(Sub() Haupt.ToolStripButtonFind.PerformClick(),
            Sub(f)
                Alle(f).OfType(Of TextBox)().First().Text = "Nirgends"
                CType(f, Form).AcceptButton.PerformClick()
            End Sub,
            Sub(f)
                Titel = f.Text
                Knopf("OK")(f)
            End Sub)
        ' A search with no hit shows a message box titled "Hinweis".
        Assert.Equal("Hinweis", Titel)
        Dim Meldung As New List(Of String)
        ' Die Ersetzung enthält den Suchtext, und ein Treffer folgt direkt auf den anderen.
        Ui(Sub()
               Markiere("&nbsp;")
               ' Two adjacent hits test that the search resumes after each inserted replacement,
               ' so "Hunde" is not matched again.
               Quelle.SelectedText = "Hund HundHund"
           End Sub)
        Tun(Sub() Haupt.SuchenUndErsetzenToolStripMenuItem.PerformClick(),
            Sub(f)
                Dim d = CType(f, frmSuchenErsetzen)
                d.Text1.Text = "Hund"
                d.Text2.Text = "Hunde"
                d.AlleButton.PerformClick()
                d.AbbrechenButton.PerformClick()
            End Sub,
            Knopf("OK", Meldung))
        Assert.Equal("Das Ersetzen ist abgeschlossen.", Meldung(0))
        Assert.Contains("<p>Hunde HundeHunde</p>", Seite())
        ' Replace all must update both the editor and the stored page.
        Assert.Contains("<p>Hunde HundeHunde</p>", RText(1))
        ' Ein Treffer wird nur einmal ersetzt, wie oft auch Ersetzen geklickt wird.
        Tun(Sub() Haupt.SuchenUndErsetzenToolStripMenuItem.PerformClick(),
            Sub(f)
                Dim d = CType(f, frmSuchenErsetzen)
                d.Text1.Text = "Hunde"
                d.Text2.Text = "Katze"
                d.SuchenButton.PerformClick()
                d.ErsetzenButton.PerformClick()
                d.ErsetzenButton.PerformClick()
                d.AbbrechenButton.PerformClick()
            End Sub)
        ' A second click on Ersetzen without a new search must not replace anything. Only the
        ' first "Hunde" becomes "Katze".
        Assert.Contains("<p>Katze HundeHunde</p>", RText(1))
    End Sub
End Class

''' <summary>The background colour of a selection and the background picture of the page.</summary>
<Collection("BookME")>
Public Class HintergrundTest
    <Fact>
    Public Sub Hintergrundfarbe_der_Auswahl()
        Ui(Sub()
               NeuesBuch()
               Bearbeiten()
               Markiere("Einleitung")
           End Sub)
        Tun(Sub() Haupt.HGFToolStripMenuItem1.PerformClick(), Knopf("OK"))
        ' The colour is accepted from the dialog as chosen, so only the form of the span is
        ' checked: six upper-case hex digits.
        Assert.Matches("<h2><span style=""background-color: #[0-9A-F]{6}"">Einleitung</span></h2>", Ui(Function() Haupt.AxDHTMLEdit1.DocumentHTML))
    End Sub

    <Fact>
    Public Sub Hintergrundbild_der_Seite()
        Dim Bild = Eigene & "Bilder/Hintergrund.png"
        Using b As New Drawing.Bitmap(2, 2)
            b.Save(Bild, Drawing.Imaging.ImageFormat.Png)
        End Using
        Ui(Sub()
               NeuesBuch()
               Bearbeiten()
           End Sub)
        Tun(Sub() Haupt.ToolStripButtonBackground.PerformClick(), Datei(Bild))
        Assert.Contains("<body background=""file://" & Bild.Replace("/", "\") & """>", Ui(Function() Haupt.AxDHTMLEdit1.DocumentHTML))
    End Sub
End Class
