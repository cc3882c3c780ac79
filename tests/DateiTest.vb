''' <summary>Open, save, password and the .bme format.</summary>
<Collection("BookME")>
Public Class DateiTest
    ''' <summary>
    ''' Each test gets its own folder because the name carries a fresh GUID. It ends in "/", so file
    ''' names are appended directly, for example Ordner &amp; "Buch.bme".
    ''' </summary>
    Private ReadOnly Ordner As String = IO.Path.GetTempPath() & "Datei" & Guid.NewGuid().ToString("N") & "/"

    Public Sub New()
        ' xUnit builds a new instance for every test, so every test starts from an empty folder of
        ' its own.
        IO.Directory.CreateDirectory(Ordner)
    End Sub

    ''' <summary>A book with a chapter K00022 (selected) and its page text.</summary>
    Private Shared Sub Buch()
        Ui(Sub()
               NeuesBuch()
               Haupt.ToolStripButtonNewCap.PerformClick()
               RText(2) = "<p>Kapiteltext</p>"
               ' Selecting the new chapter matters: a saved file then ends with the bookmark
               ' record "!=!K00022", which a later open must restore.
               Haupt.TreeView1.SelectedNode = Haupt.TreeView1.Nodes(0).Nodes(0)
           End Sub)
    End Sub

    ''' <summary>
    ''' Builds a handler for the password dialog that types Wort and confirms. Passing "" is how the
    ''' tests remove a password.
    ''' </summary>
    Private Shared Function Passwort(ByVal Wort As String) As Action(Of Form)
        Return Sub(f)
                   CType(f, frmVPwt).txtPassword.Text = Wort
                   CType(f, frmVPwt).OKButton.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub Speichern_unter_und_Speichern()
        Buch()
        Tun(Sub() Haupt.SpeichernUnterToolStripMenuItem.PerformClick(), Datei(Ordner & "Mein Buch.bme"))
        Assert.Equal("BookME - [Mein Buch.bme]", Ui(Function() Haupt.Text))
        ' The folder was built with "/", but AutoDatei holds the path with backslashes, so the
        ' expected value converts every "/" to "\".
        Assert.Equal(Ordner.Replace("/", "\") & "Mein Buch.bme", AutoDatei)
        Assert.False(SaveIt)
        Ui(Sub()
               RText(2) = "<p>Geändert</p>"
               SaveIt = True
               Haupt.ToolStripButtonSave.PerformClick()
           End Sub)
        ' A plain save must clear SaveIt. The next assertion checks that the changed text reached
        ' the disk.
        Assert.False(SaveIt)
        Assert.Contains("<p>Geändert</p>", IO.File.ReadAllText(Ordner & "Mein Buch.bme"))
    End Sub

    <Fact>
    Public Sub Automatisch_speichern_nur_mit_Dateinamen()
        Ui(Sub()
               NeuesBuch()
               SaveIt = True
               ' With no file name yet, the timer tick must leave the book unsaved, which the
               ' following assertion checks.
               Ausloesen(Haupt.Timer1, "OnTick", EventArgs.Empty)
           End Sub)
        Assert.True(SaveIt)
        Ui(Sub()
               Dateiname = Ordner & "Auto.bme"
               Ausloesen(Haupt.Timer1, "OnTick", EventArgs.Empty)
           End Sub)
        Assert.False(SaveIt)
        Assert.StartsWith("BookME20", IO.File.ReadAllText(Ordner & "Auto.bme"))
    End Sub

    <Fact>
    Public Sub Oeffnen_mit_Sicherungskopie_und_Lesezeichen()
        Buch()
        Ui(Sub() DateiSpeichern(Ordner & "Buch.bme"))
        Ui(Sub() NeuesBuch())
        Tun(Sub() Haupt.OeffnenToolStripMenuItem.PerformClick(), Datei(Ordner & "Buch.bme"))
        ' Opening a file is expected to leave a backup named "Kopie von " plus the original name
        ' in the same folder.
        Assert.True(IO.File.Exists(Ordner & "Kopie von Buch.bme"))
        Assert.Equal("K00022", Ui(Function() Haupt.TreeView1.SelectedNode.Name))
        Assert.Equal("<p>Kapiteltext</p>", RText(2))
        Assert.Equal("BookME - [Buch.bme]", Ui(Function() Haupt.Text))
    End Sub

    <Fact>
    Public Sub Passwort_setzen_und_entfernen()
        Buch()
        Tun(Sub() Haupt.PasswortToolStripMenuItem.PerformClick(), Passwort("geheim"))
        Assert.True(SaveIt)
        Ui(Sub() DateiSpeichern(Ordner & "Geheim.bme"))
        ' The first 35 characters are: "BookME30" (8), five digits (13), two vertical tabs (15),
        ' twelve hex digits (27) and eight vertical tabs (35).
        Dim Kopf = IO.File.ReadAllText(Ordner & "Geheim.bme").Substring(0, 35)
        Assert.Matches("^BookME30\d{5}" & vbVerticalTab & vbVerticalTab & "67656865696D" & New String(Chr(11), 8) & "$", Kopf)
        Tun(Sub() Haupt.PasswortToolStripMenuItem.PerformClick(), Passwort(""))
        Ui(Sub() DateiSpeichern(Ordner & "Offen.bme"))
        ' Once the password is cleared, the header drops back to "BookME20", and the first record
        ' follows the five digits directly.
        Assert.Matches("^BookME20\d{5}Einleitung" & vbTab & "K00000K00011", IO.File.ReadAllText(Ordner & "Offen.bme"))
    End Sub

    <Fact>
    Public Sub Passwort_falsch_dann_Abbruch_dann_richtig()
        Buch()
        Tun(Sub() Haupt.PasswortToolStripMenuItem.PerformClick(), Passwort("geheim"))
        Ui(Sub()
               DateiSpeichern(Ordner & "Geheim.bme")
               NeuesBuch()
               Dateiname = Ordner & "Reise.bme"
           End Sub)
        Dim Meldung As New List(Of String)
        Tun(Sub() Haupt.ToolStripButtonOpen.PerformClick(), Datei(Ordner & "Geheim.bme"), Passwort("falsch"), Knopf("OK", Meldung),
            Sub(f) CType(f, frmVPwt).AbbrechenButton.PerformClick())
        Assert.Equal("Ungültiges Passwort. Bitte versuchen Sie es noch einmal!", Meldung(0))
        ' After the cancel, the tree must still be the empty book that NeuesBuch left.
        Assert.Equal(0, Ui(Function() Haupt.TreeView1.Nodes(0).Nodes.Count))
        ' Das gezeigte Buch behält seinen Namen und sein Passwort.
        Assert.Equal(Ordner & "Reise.bme", Dateiname)
        ' VPwt must still be the value that the earlier NeuesBuch left, twenty vertical tabs, and
        ' not the password of the rejected file.
        Assert.Equal(New String(Chr(11), 20), VPwt)
        Tun(Sub() Haupt.ToolStripButtonOpen.PerformClick(), Datei(Ordner & "Geheim.bme"), Passwort("geheim"))
        Assert.Equal("K00022", Ui(Function() Haupt.TreeView1.SelectedNode.Name))
    End Sub

    <Fact>
    Public Sub Format_Satzaufbau_Lesezeichen_und_verbotene_Zeichen()
        Buch()
        Ui(Sub()
               RText(2) = "<p>A" & Chr(1) & "B" & vbTab & "C</p>"
               DateiSpeichern(Ordner & "Format.bme")
           End Sub)
        Dim Satz = New String(Chr(11), 2)
        ' The five digits are the splitter position times 14. A SplitterDistance of 250 gives 3500
        ' and then "03500". Each record is: title, a tab, the parent key, the node's own key, the
        ' text, and two vertical tabs. Chr(1) is expected to be dropped from the saved text, while
        ' the tab stays.
        Assert.Equal("BookME20" & Format(Ui(Function() Haupt.SplitContainer1.SplitterDistance) * 14, "00000") & "Einleitung" & vbTab & "K00000K00011" & RText(1) & Satz &
                     "Neues Kapitel" & vbTab & "K00011K00022<p>AB" & vbTab & "C</p>" & Satz & "!=!K00022" & Satz,
                     IO.File.ReadAllText(Ordner & "Format.bme").TrimEnd(vbCr(0), vbLf(0)))
    End Sub

    <Fact>
    Public Sub Format_fehlender_Elternsatz_und_fremde_Datei_abgelehnt()
        Dim Satz = New String(Chr(11), 2)
        ' The second record names parent K00092, which no record has as its own key, so opening
        ' the file must be refused.
        IO.File.WriteAllText(Ordner & "Waise.bme", "BookME2003500Einleitung" & vbTab & "K00000K00011<p>E</p>" & Satz & "Los" & vbTab & "K00092K00022<p>L</p>" & Satz)
        IO.File.WriteAllText(Ordner & "Fremd.bme", "Kein Buch")
        Buch()
        ' SaveIt is cleared so that opening does not first ask about unsaved changes.
        Ui(Sub() SaveIt = False)
        Dim Meldung As New List(Of String)
        Tun(Sub() Haupt.ToolStripButtonOpen.PerformClick(), Datei(Ordner & "Waise.bme"), Knopf("OK", Meldung))
        Tun(Sub() Haupt.ToolStripButtonOpen.PerformClick(), Datei(Ordner & "Fremd.bme"), Knopf("OK", Meldung))
        Assert.Equal({"Die zu öffnende BookME-Datei ist fehlerhaft !", "Die zu öffnende Datei ist keine gültige BookME-Datei. Bitte wählen Sie eine andere Datei aus."}, Meldung)
        ' Neither failed open may replace the empty book.
        Assert.Equal(0, Ui(Function() Haupt.TreeView1.Nodes(0).Nodes.Count))
    End Sub

    <Fact>
    Public Sub TextToHex_und_HexToText()
        ' Each character becomes two upper-case hex digits: Chr(10) gives 0A, "A" gives 41 and "ü"
        ' gives FC.
        Assert.Equal("0A41FC", TextToHex(Chr(10) & "Aü"))
        Assert.Equal(Chr(10) & "Aü", HexToText("0A41FC"))
    End Sub
End Class
