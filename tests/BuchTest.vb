''' <summary>The tree: new book, new entries, rename, delete, copy, move, sort, history.</summary>
<Collection("BookME")>
Public Class BuchTest
    ''' <summary>
    ''' Lists only the root's direct children as Text=Name and, in parentheses, the keys (not the
    ''' texts) of their children. Deeper levels and nodes that sit beside the root are left out. So
    ''' a chapter holding one document gives "Neues Kapitel=K00022(K00033)", and an empty book gives
    ''' "".
    ''' </summary>
    Private Shared Function Baum() As String
        Return Ui(Function() String.Join(",", Haupt.TreeView1.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text & "=" & n.Name & If(n.Nodes.Count > 0, "(" & String.Join(",", n.Nodes.Cast(Of TreeNode).Select(Function(k) k.Name)) & ")", ""))))
    End Function

    ''' <summary>
    ''' Searches the whole tree by key and takes the first match, so an unknown key throws. Every
    ''' caller runs it inside Ui, because it touches the tree.
    ''' </summary>
    Private Shared Sub Waehle(ByVal Name As String)
        Haupt.TreeView1.SelectedNode = Haupt.TreeView1.Nodes.Find(Name, True)(0)
    End Sub

    <Fact>
    Public Sub Neues_Buch_fragt_nach_Aenderungen()
        Ui(Sub()
               NeuesBuch()
               Haupt.ToolStripButtonNewCap.PerformClick()
           End Sub)
        ' The new chapter leaves the book changed, so New opens a question. Tun fails unless
        ' exactly one dialog opens and is answered, and Cancel must leave the chapter in place.
        Tun(Sub() Haupt.ToolStripButtonNew.PerformClick(), Knopf("Cancel"))
        Assert.Equal("Neues Kapitel=K00022", Baum())
        ' The menu's New answered with No throws the change away. The tree is emptied, SaveIt is
        ' cleared and the title goes back to the untitled book.
        Tun(Sub() Haupt.NeuToolStripMenuItem.PerformClick(), Knopf("No"))
        Assert.Equal("", Baum())
        Assert.False(SaveIt)
        Assert.Equal("BookME - [unbenannt.bme]", Ui(Function() Haupt.Text))
    End Sub

    <Fact>
    Public Sub Kapitel_und_Dokument_aus_der_Vorlage()
        Ui(Sub()
               NeuesBuch()
               Haupt.KapitelToolStripMenuItem.PerformClick()
               ' Selecting the chapter before the second click makes the document its child
               ' (K00033) rather than a top-level entry. The assertions then read the template
               ' text in RText slots 2 and 3: the heading holds the entry name in brackets, and
               ' the footer holds the current year and Autor.
               Haupt.TreeView1.SelectedNode = Haupt.TreeView1.Nodes(0).Nodes(0)
               Haupt.ToolStripButtonNewDoc.PerformClick()
           End Sub)
        Assert.Equal("Neues Kapitel=K00022(K00033)", Baum())
        Assert.Contains("<h2>Kapitel: [Neues Kapitel]</h2>", RText(2))
        Assert.Contains("<h2>Kapitel: [Neues Dokument]</h2>", RText(3))
        Assert.Contains("<basefont size=""2"" face=""Verdana"">", RText(3))
        Assert.Contains(Format(Now, "yyyy") & ", ", RText(3))
        Assert.Contains(" - " & Autor & "</p>", RText(3))
        Assert.True(SaveIt)
    End Sub

    <Fact>
    Public Sub Umbenennen_ersetzt_den_Platzhalter()
        Ui(Sub()
               NeuesBuch()
               Haupt.ToolStripButtonNewCap.PerformClick()
               Haupt.TreeView1.SelectedNode = Haupt.TreeView1.Nodes(0).Nodes(0)
               ' F2 must switch the tree into label editing first. The label edit with "Vorwort"
               ' then replaces the bracketed placeholder in the heading with the plain name and
               ' switches LabelEdit off again.
               Ausloesen(Haupt.TreeView1, "OnKeyDown", New KeyEventArgs(Keys.F2))
               Assert.True(Haupt.TreeView1.LabelEdit)
               Ausloesen(Haupt.TreeView1, "OnAfterLabelEdit", New NodeLabelEditEventArgs(Haupt.TreeView1.SelectedNode, "Vorwort"))
           End Sub)
        Assert.Contains("<h2>Kapitel: Vorwort</h2>", RText(2))
        Assert.False(Ui(Function() Haupt.TreeView1.LabelEdit))
    End Sub

    <Fact>
    Public Sub Kapitel_mit_Dokumenten_loeschen_und_Schluessel_wiederverwenden()
        Ui(Sub()
               NeuesBuch()
               Haupt.ToolStripButtonNewCap.PerformClick()
               Waehle("K00022")
               Haupt.ToolStripButtonNewDoc.PerformClick()
           End Sub)
        Dim Meldung As New List(Of String)
        ' Knopf records the message text before it clicks Yes, so Meldung(0) is the confirmation
        ' question.
        Tun(Sub() Haupt.KapitelOderDokumentLöschenToolStripMenuItem.PerformClick(), Knopf("Yes", Meldung))
        Assert.StartsWith("Das Kapitel und alle darin enthaltenen Dokumente werden gelöscht.", Meldung(0))
        Assert.Equal("", Baum())
        ' Deleting the chapter takes its document with it, so slots 2 and 3 both end up holding
        ' two Chr(11) characters.
        Assert.Equal(New String(Chr(11), 2), RText(2))
        Assert.Equal(New String(Chr(11), 2), RText(3))
        Ui(Sub()
               Waehle("K00011")
               Haupt.ToolStripButtonNewDoc.PerformClick()
           End Sub)
        ' The new document gets K00023, so slot 2, freed by the delete, is handed out again.
        Assert.Equal("Neues Dokument=K00023", Baum())
    End Sub

    <Fact>
    Public Sub Eintrag_kopieren_und_einfuegen()
        ' Wie nach dem Start ist noch nichts kopiert: Einfügen fügt nichts ein.
        For Each Feld In {"NodeKopie", "NodeRText"}
            ' NodeKopie and NodeRText are private fields of frmMain. Setting them to Nothing
            ' through reflection makes paste behave as if nothing had been copied yet.
            GetType(frmMain).GetField(Feld, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Haupt, Nothing)
        Next
        Ui(Sub()
               NeuesBuch()
               Haupt.ToolStripButtonPaste.PerformClick()
           End Sub)
        Assert.Equal("", Baum())
        Ui(Sub()
               NeuesBuch()
               Haupt.ToolStripButtonNewDoc.PerformClick()
               Waehle("K00023")
               ' The copied entry gets page text of its own, so the paste can be checked to carry
               ' it into the new slot 3.
               RText(2) = "Seite zwei"
               Haupt.ToolStripButtonCopy.PerformClick()
               Waehle("K00011")
               ' SaveIt is cleared just before pasting, so the assertion below proves that the
               ' paste itself marks the book changed and enables Save.
               SaveIt = False
               Haupt.Einfügen1ToolStripMenuItem1.PerformClick()
           End Sub)
        Assert.Equal("Neues Dokument=K00023,Neues Dokument=K00033", Baum())
        Assert.True(Ui(Function() SaveIt And Haupt.ToolStripButtonSave.Enabled))
        Assert.Equal("Seite zwei", RText(3))
    End Sub

    <Fact>
    Public Sub Nach_oben_und_unten_verschieben()
        Ui(Sub()
               NeuesBuch()
               Haupt.ToolStripButtonNewCap.PerformClick()
               Haupt.ToolStripButtonNewDoc.PerformClick()
               Waehle("K00033")
               ' SaveIt is reset before each move, so each of Up and Down has to set it on its
               ' own.
               SaveIt = False
               Haupt.ToolStripButtonUp.PerformClick()
           End Sub)
        Assert.Equal("Neues Dokument=K00033,Neues Kapitel=K00022", Baum())
        Assert.True(Ui(Function() SaveIt And Haupt.ToolStripButtonSave.Enabled))
        Ui(Sub()
               SaveIt = False
               Haupt.ToolStripButtonDown.PerformClick()
           End Sub)
        Assert.Equal("Neues Kapitel=K00022,Neues Dokument=K00033", Baum())
        Assert.True(SaveIt)
    End Sub

    ''' <summary>Ctrl+drag with the real mouse and keyboard, as Mono hands them to the drag events.</summary>
    <Fact>
    Public Sub Strg_Ziehen_mit_der_Maus()
        Dim Ziehen = Sub(Name As String, Ziel As String)
                         Dim p = Ui(Function() {Name, Ziel}.Select(Function(n)
                                                                      ' An empty target name stands for a 20-pixel strip
                                                                      ' whose top lies 30 pixels above the tree's bottom
                                                                      ' edge, so the drop lands below every node; any
                                                                      ' other name uses that node's bounds. Each point is
                                                                      ' 10 pixels in from the left at the vertical middle:
                                                                      ' with a client height of 200, an empty target gives
                                                                      ' y = 170 + 20 \ 2 = 180.
                                                                      Dim b = If(n = "", New Drawing.Rectangle(0, Haupt.TreeView1.ClientSize.Height - 30, 0, 20), Haupt.TreeView1.Nodes.Find(n, True)(0).Bounds)
                                                                      Return Haupt.TreeView1.PointToScreen(New Drawing.Point(b.X + 10, b.Y + b.Height \ 2))
                                                                  End Function).ToArray())
                         ' xdotool holds Ctrl, presses at the source and nudges the mouse 15 and 5
                         ' pixels so a drag begins. It then moves to 2 pixels above the target
                         ' point and onto it, and the sleeps give the message loop time for each
                         ' move.
                         Process.Start("xdotool", String.Format("keydown ctrl mousemove {0} {1} mousedown 1 sleep 0.3 mousemove {2} {3} sleep 0.3 mousemove {4} {5} sleep 0.3 mousemove {6} {7} sleep 0.5 mouseup 1 keyup ctrl",
                                                                 p(0).X, p(0).Y, p(0).X + 15, p(0).Y + 5, p(1).X, p(1).Y - 2, p(1).X + 2, p(1).Y)).WaitForExit()
                         ' The real input reaches the program asynchronously, so the test waits
                         ' before Baum reads the tree.
                         Threading.Thread.Sleep(500)
                     End Sub
        Ui(Sub()
               NeuesBuch()
               Haupt.ToolStripButtonNewCap.PerformClick()
               Haupt.ToolStripButtonNewDoc.PerformClick()
               Haupt.TreeView1.ExpandAll()
               ' The real mouse and keyboard go to the window in front, so the main form is
               ' activated before any drag.
               Haupt.Activate()
           End Sub)
        Ziehen("K00033", "K00022")
        Assert.Equal("Neues Kapitel=K00022(K00033)", Baum())
        Ui(Sub()
               Haupt.TreeView1.SelectedNode = Haupt.TreeView1.Nodes(0)
               Haupt.ToolStripButtonNewDoc.PerformClick()
               Haupt.TreeView1.ExpandAll()
           End Sub)
        ' Dropped onto a document inside the chapter, K00043 is placed in front of it in the same
        ' chapter.
        Ziehen("K00043", "K00033")
        Assert.Equal("Neues Kapitel=K00022(K00043,K00033)", Baum())
        ' Im Leeren abgelegt, steht das Dokument auf oberster Ebene.
        SaveIt = False
        Ziehen("K00043", "")
        ' K00043 has gone from Baum because it now sits beside the root, which Baum does not list.
        Assert.Equal("Neues Kapitel=K00022(K00033)", Baum())
        Assert.True(SaveIt)
        Dim Buch = IO.Path.GetTempFileName()
        Ui(Sub() DateiSpeichern(Buch))
        ' The saved line carries K00000 in front of the document's own key. Reopening the file
        ' through Mono's file dialog brings the document back beside the root.
        Assert.Contains("Neues Dokument" & vbTab & "K00000K00043", IO.File.ReadAllText(Buch))
        Tun(Sub() Haupt.OeffnenToolStripMenuItem.PerformClick(), Datei(Buch))
        Dim Oben = Function() Ui(Function() String.Join(",", Haupt.TreeView1.Nodes.Cast(Of TreeNode).Select(Function(n) n.Name)))
        Assert.Equal("K00011,K00043", Oben())
        ' Auf ein Dokument der obersten Ebene abgelegt, steht der Eintrag davor; auf sich selbst bleibt er.
        Ui(Sub()
               Haupt.TreeView1.ExpandAll()
               Haupt.Activate()
           End Sub)
        Ziehen("K00033", "K00043")
        Assert.Equal("K00011,K00033,K00043", Oben())
        Ziehen("K00043", "K00043")
        Assert.Equal("K00011,K00033,K00043", Oben())
    End Sub

    <Fact>
    Public Sub Sortieren_Erweitern_Reduzieren()
        Ui(Sub()
               NeuesBuch()
               Haupt.ToolStripButtonNewCap.PerformClick()
               Haupt.ToolStripButtonNewCap.PerformClick()
               Haupt.TreeView1.Nodes(0).Nodes(0).Text = "Zweig"
               Haupt.TreeView1.Nodes(0).Nodes(1).Text = "Ast"
               Waehle("K00032")
               Haupt.ToolStripButtonNewDoc.PerformClick()
               Waehle("K00011")
               ' Sorting the root orders its chapters by text, Ast before Zweig, and K00043 stays
               ' under Ast.
               Haupt.KapitelSortierenToolStripMenuItem.PerformClick()
           End Sub)
        Assert.Equal("Ast=K00032(K00043),Zweig=K00022", Baum())
        Ui(Sub() Haupt.ToolStripButtonErweitern.PerformClick())
        Assert.True(Ui(Function() Haupt.TreeView1.Nodes(0).Nodes(0).IsExpanded))
        Ui(Sub() Haupt.AllesReduzierenToolStripMenuItem.PerformClick())
        Assert.False(Ui(Function() Haupt.TreeView1.Nodes(0).IsExpanded Or Haupt.TreeView1.Nodes(0).Nodes(0).IsExpanded))
    End Sub

    <Fact>
    Public Sub Anzeigen_Zurueck_Vorwaerts()
        Ui(Sub()
               NeuesBuch()
               Haupt.ToolStripButtonNewCap.PerformClick()
               RText(2) = "<p>Seite zwei</p>"
               ' The three clicks put K00022, K00011 and K00022 into the history. The last click
               ' shows slot 2's page and its path in Label1.
               For Each Name In {"K00022", "K00011", "K00022"}
                   Waehle(Name)
                   Ausloesen(Haupt.TreeView1, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(Haupt.TreeView1.SelectedNode, MouseButtons.Left, 1, 0, 0))
               Next
           End Sub)
        Assert.Equal("<p>Seite zwei</p>", Ui(Function() Haupt.AxDHTMLEdit1.DocumentHTML))
        Assert.Equal("Einleitung » Neues Kapitel", Ui(Function() Haupt.Label1.Text))
        Ui(Sub() Haupt.ToolStripButtonBack.PerformClick())
        Assert.Equal("K00011", Ui(Function() Haupt.TreeView1.SelectedNode.Name))
        ' One step back selects K00011, and RTextPtr follows it to slot 1.
        Assert.Equal(1, RTextPtr)
        Ui(Sub() Haupt.ToolStripButtonForward.PerformClick())
        Assert.Equal("K00022", Ui(Function() Haupt.TreeView1.SelectedNode.Name))
        ' Über das Ende des Rings hinaus geht es wieder zum Anfang.
        Ui(Sub() Haupt.ToolStripButtonForward.PerformClick())
        Assert.Equal("K00011", Ui(Function() Haupt.TreeView1.SelectedNode.Name))
    End Sub

    <Fact>
    Public Sub Hoechstens_9999_Eintraege()
        Ui(Sub()
               NeuesBuch()
               ' RText is grown to index 9999, and every slot from 2 up is filled. With no free
               ' slot left, a new chapter must be refused with a message, and the tree stays
               ' empty.
               ReDim Preserve RText(9999)
               For i = 2 To 9999
                   RText(i) = "x"
               Next
           End Sub)
        Dim Meldung As New List(Of String)
        Tun(Sub() Haupt.ToolStripButtonNewCap.PerformClick(), Knopf("OK", Meldung))
        Assert.Equal("Die maximale Anzahl von 9.999 Einträgen kann nicht überschritten werden.", Meldung(0))
        Assert.Equal("", Baum())
    End Sub
End Class
