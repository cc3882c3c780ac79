''' <summary>The dialogs of the Ansicht and ? menus.</summary>
<Collection("BookME")>
Public Class DialogTest
    <Fact>
    Public Sub Tipp_des_Tages_aus_BookME_tip()
        ' Whatever tip is shown must be one whole line of the tip file in the program folder.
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
    Public Sub Vorlage_ueber_einen_Pfad_mit_Schraegstrichen()
        ' The path mixes the folder from Eigene with forward slashes, which the template picker
        ' must accept.
        Dim Vorlage = Eigene & "Formatvorlagen/Meine Vorlage.htm"
        IO.File.WriteAllText(Vorlage, "<html><body><h1>Kapitel: [Titel]</h1></body></html>")
        Dim Alt = Kapitelvorlage
        Dim AltMinuten = Minuten
        ' Die gewählten Minuten bleiben, wenn der Benutzer die Seite wechselt und zurückkommt.
        Tun(Sub() Haupt.OptionenToolStripMenuItem.PerformClick(),
            Sub(f)
                Dim o = CType(f, frmOptionen)
                ' Index 1 and index 4 select pages of the options dialog. The combo choice made on
                ' page 1 must survive the switch to page 4 and back, and the assertion after the
                ' dialog expects "10" minutes.
                o.ListBox1.SelectedIndex = 1
                o.ComboBox1.SelectedIndex = 2
                o.ListBox1.SelectedIndex = 4
                o.VorlageButton.PerformClick()
                o.ListBox1.SelectedIndex = 1
                o.OKButton.PerformClick()
            End Sub,
            Datei(Vorlage))
        Assert.Equal("10", Minuten)
        Assert.Equal("Meine Vorlage.htm", Kapitelvorlage)
        ' Pressing OK must write only the file name of the template into the configuration file.
        Assert.Contains("[Kapitelvorlage]=Meine Vorlage.htm", IO.File.ReadAllText(Cfg))
        Ui(Sub()
               NeuesBuch()
               Haupt.ToolStripButtonNewCap.PerformClick()
           End Sub)
        ' The new chapter's page comes from the template, with [Titel] replaced by the chapter
        ' title "Neues Kapitel".
        Assert.Contains("<h1>Kapitel: [Neues Kapitel]</h1>", RText(2))
        Ui(Sub()
               ' The template, the minutes and the configuration file are restored here so that
               ' other tests see the earlier settings.
               Kapitelvorlage = Alt
               Minuten = AltMinuten
               Haupt.Timer1.Enabled = False
               WriteIni()
           End Sub)
    End Sub

    <Fact>
    Public Sub Info_zeigt_Version()
        Dim Version As String = ""
        Tun(Sub() Haupt.InfoToolStripMenuItem.PerformClick(),
            Sub(f)
                Version = CType(f, frmAboutBox).LabelVersion.Text
                CType(f, frmAboutBox).OKButton.PerformClick()
            End Sub)
        Assert.Equal("Version " & Ui(Function() WindowsApplication1.My.MyProject.Application.Info.Version.ToString()), Version)
    End Sub

    ''' <summary>Help, BookME im Web and a hyperlink reach the system's opener.</summary>
    <Fact>
    Public Sub Hilfe_Web_und_Hyperlink_ueber_xdg_open()
        Dim Ordner = IO.Path.GetTempPath() & "Pfad" & Guid.NewGuid().ToString("N")
        IO.Directory.CreateDirectory(Ordner)
        ' This shell script stands in for xdg-open and appends each call's arguments as one line
        ' to the file Aufrufe.
        IO.File.WriteAllText(Ordner & "/xdg-open", "#!/bin/sh" & vbLf & "echo ""$@"" >> """ & Ordner & "/Aufrufe""" & vbLf)
        ' The script must be executable, or a PATH lookup would skip it.
        Process.Start("chmod", "+x " & Ordner & "/xdg-open").WaitForExit()
        Dim Pfad = Environment.GetEnvironmentVariable("PATH")
        ' The folder is put in front of PATH so that this script is found before the system's own
        ' xdg-open.
        Environment.SetEnvironmentVariable("PATH", Ordner & ":" & Pfad)
        Try
            Ui(Sub()
                   NeuesBuch()
                   Haupt.ToolStripButtonHelp.PerformClick()
                   ' A click on the picture box is expected to open the web address. The help
                   ' button opens the .chm file, and the mouse-up over the link opens the link's
                   ' address.
                   Ausloesen(Haupt.PictureBox1, "OnClick", EventArgs.Empty)
                   RText(1) = "<p><a href=""http://beispiel.example/seite"">Seite</a></p>"
                   Haupt.AxDHTMLEdit1.DocumentHTML = RText(1)
                   Markiere("Seite</a>", 0)
                   Ausloesen(Quelle, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
               End Sub)
            Dim Ende = Now.AddSeconds(10)
            ' VB evaluates AndAlso before Or, so the loop ends when the file has three lines or
            ' after ten seconds.
            Do Until IO.File.Exists(Ordner & "/Aufrufe") AndAlso IO.File.ReadAllLines(Ordner & "/Aufrufe").Length = 3 Or Now > Ende
                Threading.Thread.Sleep(100)
            Loop
            ' Both lists are sorted because the three calls can finish in any order.
            Assert.Equal({"http://beispiel.example/seite", "http://www.softwarehaus.example", Programmordner & "/BookME.chm"}.OrderBy(Function(z) z), IO.File.ReadAllLines(Ordner & "/Aufrufe").OrderBy(Function(z) z))
        Finally
            ' PATH is restored even when an assertion fails, so later tests do not run the fake
            ' opener.
            Environment.SetEnvironmentVariable("PATH", Pfad)
        End Try
    End Sub

    ''' <summary>Prints into the CUPS queue that stands in for the printer; cups-pdf writes to ~/PDF of the user.</summary>
    <Fact>
    Public Sub Drucken_und_Seite_einrichten()
        ' The home directory is read from the passwd database for the current user name, because
        ' that is the folder under which cups-pdf writes.
        Dim Heim = Process.Start(New ProcessStartInfo("sh", "-c ""getent passwd $(id -un) | cut -d: -f6""") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd().Trim()
        IO.Directory.CreateDirectory(Heim & "/PDF")
        ' Only files that appear after this snapshot count as output of this test.
        Dim Vorher = IO.Directory.GetFiles(Heim & "/PDF")
        Ui(Sub()
               NeuesBuch()
               RText(1) = RText(1).Replace("&nbsp;", "Nicht dieses")
               Haupt.ToolStripButtonNewCap.PerformClick()
               RText(2) = RText(2).Replace("&nbsp;", "Reiseplan nach Rom")
               Haupt.TreeView1.SelectedNode = Haupt.TreeView1.Nodes(0).Nodes(0)
               ' Renaming the selected node sets the heading that the printout must start with.
               Haupt.TreeView1.SelectedNode.Text = "Reiseplanung"
               Ausloesen(Haupt.TreeView1, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(Haupt.TreeView1.SelectedNode, MouseButtons.Left, 1, 0, 0))
           End Sub)
        Tun(Sub() Haupt.DruckenToolStripMenuItem.PerformClick(), Sub(f) f.AcceptButton.PerformClick())
        Dim Ende = Now.AddSeconds(30)
        Do While IO.Directory.GetFiles(Heim & "/PDF").Except(Vorher).Count = 0 And Now < Ende
            Threading.Thread.Sleep(200)
        Loop
        ' Single fails if printing produced more than one new file.
        Dim Pdf = IO.Directory.GetFiles(Heim & "/PDF").Except(Vorher).Single()
        ' The short wait lets the printer finish writing the PDF before pdftotext reads it.
        Threading.Thread.Sleep(1000)
        Dim p = Process.Start(New ProcessStartInfo("pdftotext", """" & Pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim Text = p.StandardOutput.ReadToEnd()
        Assert.StartsWith("Reiseplanung", Text)
        Assert.Contains("Reiseplan nach Rom", Text)
        ' Only the selected chapter is printed, so the introduction text must be absent.
        Assert.DoesNotContain("Nicht dieses", Text)
        Tun(Sub() Haupt.DruckenToolStripMenuItem.PerformClick(), Sub(f) f.CancelButton.PerformClick())
        Threading.Thread.Sleep(3000)
        ' Cancelling the print dialog must not add a second PDF. The three-second wait gives a
        ' stray job time to appear.
        Assert.Single(IO.Directory.GetFiles(Heim & "/PDF").Except(Vorher))
        Tun(Sub() Haupt.SeiteEinrichtenToolStripMenuItem.PerformClick(), Sub(f) f.AcceptButton.PerformClick())
    End Sub

    <Fact>
    Public Sub Menuebuchstaben_je_Menue_nur_einmal()
        For Each Menue In Ui(Function() Haupt.MenuStrip1.Items.OfType(Of ToolStripMenuItem).ToArray())
            ' The letter after "&" is the access key. It is lowered so that "&Datei" and
            ' "&dokument" would count as the same key.
            Dim Buchstaben = Ui(Function() Menue.DropDownItems.OfType(Of ToolStripMenuItem).Select(Function(m) m.Text).Where(Function(t) t.Contains("&")).Select(Function(t) Char.ToLower(t(t.IndexOf("&") + 1))).ToList())
            Assert.Equal(Buchstaben.Distinct().Count(), Buchstaben.Count)
        Next
    End Sub

    ''' <summary>A menu opened with Alt+letter switches its items as the mouse does.</summary>
    <Fact>
    Public Sub Menues_ueber_die_Tastatur_wie_mit_der_Maus()
        Dim Punkte = Ui(Function() Haupt.BearbeitenToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).ToArray())
        ' The enabled states are saved so that they can be restored afterwards, because opening
        ' the menu changes them.
        Dim Vorher = Punkte.Select(Function(p) p.Enabled).ToArray()
        Ui(Sub()
               NeuesBuch()
               Haupt.KapitelOderDokumentLöschenToolStripMenuItem.Enabled = True
               Haupt.BearbeitenToolStripMenuItem.ShowDropDown()
           End Sub)
        ' Opening the menu from code must recompute the states, and the delete entry is expected
        ' to be disabled for a fresh book.
        Assert.False(Ui(Function() Haupt.KapitelOderDokumentLöschenToolStripMenuItem.Enabled))
        ' Die anderen Tests klicken die Menüpunkte, ohne das Menü zu öffnen.
        Ui(Sub()
               Haupt.BearbeitenToolStripMenuItem.HideDropDown()
               For i = 0 To Punkte.Length - 1
                   Punkte(i).Enabled = Vorher(i)
               Next
           End Sub)
    End Sub

    <Fact>
    Public Sub Eigenschaften_zaehlen_Kapitel_und_Dokumente()
        Ui(Sub()
               NeuesBuch()
               Haupt.ToolStripButtonNewCap.PerformClick()
               Haupt.ToolStripButtonNewCap.PerformClick()
               Haupt.ToolStripButtonNewDoc.PerformClick()
               ' GetTempFileName creates an empty file, which DateiSpeichern then overwrites, so
               ' FileLen gives the saved size.
               Dateiname = IO.Path.GetTempFileName()
               DateiSpeichern(Dateiname)
           End Sub)
        Dim Meldung As New List(Of String)
        Tun(Sub() Haupt.EigenschaftenToolStripMenuItem.PerformClick(), Knopf("OK", Meldung))
        ' One NeuesBuch plus two new chapters and one document gives the counts 1, 2 and 1,
        ' separated by carriage returns.
        Assert.Contains("1 Einleitung" & vbCr & "2 Kapitel" & vbCr & "1 Dokument(e)", Meldung(0))
        ' The size is formatted with group separators, for example 12345 gives "12,345" in a
        ' culture that uses commas.
        Assert.Contains("Dateigröße: " & Format(FileLen(Dateiname), "##,###,###,##0") & " Bytes", Meldung(0))
    End Sub

    <Fact>
    Public Sub Tabellenraender_Details_und_Fensteransichten()
        Ui(Sub()
               ' Each item is clicked once before the check, so the check works whichever state
               ' the earlier tests left.
               Haupt.TabellenränderToolStripMenuItem.PerformClick()
               Haupt.DokumentendetailsToolStripMenuItem.PerformClick()
           End Sub)
        Dim Vorher = Ui(Function() Haupt.AxDHTMLEdit1.ShowBorders)
        Assert.Equal(Vorher, Ui(Function() Haupt.TabellenränderToolStripMenuItem.Checked))
        Assert.Equal(Ui(Function() Haupt.AxDHTMLEdit1.ShowDetails), Ui(Function() Haupt.DokumentendetailsToolStripMenuItem.Checked))
        Ui(Sub() Haupt.TabellenränderToolStripMenuItem.PerformClick())
        Assert.NotEqual(Vorher, Ui(Function() Haupt.AxDHTMLEdit1.ShowBorders))
        Ui(Sub() Haupt.ToolStripButtonOne.PerformClick())
        ' Showing only one window collapses the tree panel and enables the button that brings both
        ' back.
        Assert.True(Ui(Function() Haupt.SplitContainer1.Panel1Collapsed And Haupt.ToolStripButtonTwo.Enabled))
        Ui(Sub() Haupt.InhaltsverzeichnisUndTextfensterToolStripMenuItem.PerformClick())
        Assert.False(Ui(Function() Haupt.SplitContainer1.Panel1Collapsed Or Haupt.ToolStripButtonTwo.Enabled))
    End Sub

    <Fact>
    Public Sub Beenden_fragt_nach_Aenderungen_und_schreibt_cfg()
        ' Schliessen raises the form's Closing event directly and reports whether a handler set
        ' Cancel.
        Dim Schliessen = Function() As Boolean
                             Dim e As New ComponentModel.CancelEventArgs
                             Ausloesen(Haupt, "OnClosing", e)
                             Return e.Cancel
                         End Function
        Ui(Sub()
               NeuesBuch()
               SaveIt = True
               Autor = "Ende"
           End Sub)
        Dim Abgebrochen As Boolean
        ' With unsaved changes, answering Cancel to the prompt must keep the window open.
        Tun(Sub() Abgebrochen = Schliessen(), Knopf("Cancel"))
        Assert.True(Abgebrochen)
        ' Answering No closes without saving, so Cancel stays False.
        Tun(Sub() Abgebrochen = Schliessen(), Knopf("No"))
        Assert.False(Abgebrochen)
        Ui(Sub() SaveIt = False)
        ' Without changes there is no prompt, so no dialog handler is passed.
        Assert.False(Ui(Function() Schliessen()))
        ' Closing must write the configuration, including the author set above.
        Assert.Contains("[Autor]=Ende", IO.File.ReadAllText(Cfg))
        ' Beim nächsten Start liest ReadIni die Datei zurück.
        Ui(Sub()
               Autor = "Anders"
               Haupt.Width = 700
               ' ReadIni must bring back the author and the window width stored at closing,
               ' overwriting the values changed here.
               ReadIni()
           End Sub)
        Assert.Equal("Ende", Autor)
        Assert.NotEqual(700, Ui(Function() Haupt.Width))
    End Sub

    <Fact>
    Public Sub Updatepruefung_meldet_nur_neuere_Versionen()
        ' The port is random in the range 19000 to 19999, which lowers the chance of colliding
        ' with another listener.
        Dim Port = 19000 + New Random().Next(1000)
        Dim Server As New Net.HttpListener
        Server.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        Server.Start()
        Dim Eigene = Ui(Function() WindowsApplication1.My.MyProject.Application.Info.Version)
        ' The first answer is one major version newer and must be reported. The second equals the
        ' running version and must stay silent.
        Dim Antworten As New Queue(Of String)({New Version(Eigene.Major + 1, 0).ToString(), Eigene.ToString()})
        Dim Dienst = Threading.Tasks.Task.Run(Sub()
                                                  For i = 1 To 2
                                                      Dim c = Server.GetContext()
                                                      Dim Daten = Text.Encoding.ASCII.GetBytes(Antworten.Dequeue())
                                                      c.Response.OutputStream.Write(Daten, 0, Daten.Length)
                                                      c.Response.Close()
                                                  Next
                                              End Sub)
        Dim Alt = WebAdresse
        Dim Meldung As New List(Of String)
        Ui(Sub() WebAdresse = "127.0.0.1:" & Port)
        ' Only the first check expects a message box.
        Tun(Sub() VersionPruefen(), Knopf("OK", Meldung))
        Assert.Contains("(" & (Eigene.Major + 1) & ".0)", Meldung(0))
        ' The same version is reported without any dialog handler, so the check must show no
        ' message.
        Ui(Sub() VersionPruefen())
        ' The server task must have answered both requests within five seconds.
        Assert.True(Dienst.Wait(5000))
        Server.Stop()
        ' With the listener stopped, the check meets an unreachable server and is again run with
        ' no dialog handler.
        Ui(Sub() VersionPruefen())
        Ui(Sub() WebAdresse = Alt)
    End Sub
End Class
