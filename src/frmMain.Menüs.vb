' Holds the main form's handlers for menus and toolbar buttons, plus sorting of the tree entries
' and the search box. Most menu items call the matching toolbar handler, so each action has one
' implementation. Editing commands go to the AxDHTMLEdit1 control through ExecCommand, and the
' handler then waits while Busy is true, pumping messages so the control can finish. Tree actions
' change TreeView1 and keep entry contents in the shared RText array, indexed by a number held in
' each node's Name. Any change that must be saved sets SaveIt and then calls ToolbarUpdate.
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Node remembered by a tree copy and read by a later tree paste. Only the reference is kept,
    ''' so paste reads the node's text and image at paste time, not at copy time.
    ''' </summary>
    Private NodeKopie As TreeNode
    ''' <summary>
    ''' Entry content taken from RText(RTextPtr) at tree-copy time. While it is empty, tree paste
    ''' does nothing, which is how "nothing copied yet" is recognised.
    ''' </summary>
    Private NodeRText As String


#Region "TreeView-Reihenfolge ändern"
    ' Alle Kapitel und Dokumente eines Kapitels sortieren (aufsteigend alphabetisch)
    Private Sub ToolStripButtonSort_Click(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles ToolStripButtonSort.Click
        ' Errors in the loop, such as a failed node access, are skipped so the cursor reset and
        ' EndUpdate further down still run.
        On Error Resume Next

        If TreeView1.SelectedNode Is Nothing Then Exit Sub

        ' Pending editor changes are passed to RTextUpdate before the tree is rearranged, as the
        ' other handlers in this file do before leaving the editor.
        If EditorActive Then RTextUpdate()

        Dim X As Short
        Dim NodePos As Integer
        Dim Index, iend As Short
        Dim TempNode, NodeUp, NodeDwn As TreeNode
        ' A node with children has its own children sorted; a leaf selection sorts the siblings
        ' under its parent instead.
        If TreeView1.SelectedNode.GetNodeCount(False) > 0 Then
            TempNode = TreeView1.SelectedNode
        Else
            TempNode = TreeView1.SelectedNode.Parent
        End If
        iend = TempNode.Nodes.Count
        ' With zero or one child there is nothing to reorder, so the method returns before the
        ' tree is frozen or SaveIt is set.
        If iend < 2 Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        ' BeginUpdate stops TreeView1 from redrawing during the many remove and insert steps;
        ' EndUpdate below redraws once.
        TreeView1.BeginUpdate()

        ' Bubble sort: after each outer pass the largest remaining text sits at the end, so the
        ' inner loop stops one position earlier each time. With n children this makes at most
        ' n(n-1)/2 comparisons, for example 3 for n=3.
        For Index = 0 To iend - 2
            For X = 0 To iend - Index - 2
                ' String.Compare with two arguments uses the current culture and is
                ' case-sensitive, so this order can differ from a plain ordinal sort.
                If String.Compare(TempNode.Nodes(X).Text, TempNode.Nodes(X + 1).Text) > 0 Then
                    NodeUp = TempNode.Nodes(X)
                    ' Swap trace for children "B","A" at X=0: NodeUp=B, NodePos=0, NodeDwn=A.
                    ' Removing index X twice takes out B and then A, which has moved up into slot
                    ' X. A is inserted at 0 and B at 1, giving "A","B".
                    NodePos = TempNode.Nodes(X).Index
                    NodeDwn = TempNode.Nodes(X + 1)
                    TempNode.Nodes.Remove(TempNode.Nodes(X))
                    TempNode.Nodes.Remove(TempNode.Nodes(X))
                    TempNode.Nodes.Insert(NodePos, NodeDwn)
                    TempNode.Nodes.Insert(NodePos + 1, NodeUp)
                End If
            Next X
        Next Index
        TreeView1.EndUpdate()

        Cursor.Current = Cursors.Default

        SaveIt = True 'Erzwingt US-Abfrage beim Beenden und Öffnen nach der Sortierung
        ' ToolbarUpdate runs after SaveIt is set so the toolbar reflects the unsaved state.
        ToolbarUpdate()

    End Sub

    ''' <summary>
    ''' Shows a description of the sort button in the status bar while the mouse is over it.
    ''' </summary>
    Private Sub ToolStripButtonSort_MouseEnter(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) _
                                               Handles ToolStripButtonSort.MouseEnter
        ToolStripStatusLabel1.Text = "Alle Kapitel und Dokumente des Zweiges sortieren"
    End Sub
#End Region

#Region "Textbox Suchen"
    Private Sub TextBoxSuchen_GotFocus(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) _
                                       Handles TextBoxSuchen.GotFocus
        If EditorActive Then RTextUpdate()
        ' The search button is enabled only while the box holds text, so a search never starts
        ' with an empty term.
        If Len(TextBoxSuchen.Text) = 0 Then
            ButtonSuchen.Enabled = False
        Else
            ButtonSuchen.Enabled = True
        End If
    End Sub

    Private Sub TextBoxSuchen_KeyDown(ByVal sender As System.Object, _
                                      ByVal e As System.Windows.Forms.KeyEventArgs) _
                                      Handles TextBoxSuchen.KeyDown
        If EditorActive Then RTextUpdate()
        ' Enter starts the search through the button handler, but only with text present. This
        ' matches the button's enabled rule above.
        If e.KeyCode = Keys.Enter And Len(TextBoxSuchen.Text) > 0 Then
            ButtonSuchen_Click(sender, New EventArgs)
        End If
    End Sub

    Private Sub TextBoxSuchen_TextChanged(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles TextBoxSuchen.TextChanged
        If EditorActive Then RTextUpdate()
        ' Same enable rule as on focus, re-evaluated after every edit of the search text.
        If Len(TextBoxSuchen.Text) = 0 Then
            ButtonSuchen.Enabled = False
        Else
            ButtonSuchen.Enabled = True
        End If
    End Sub
#End Region

#Region "Menü Datei: Offnen, Speichern, Passwort, Exportieren, Importieren"
    ''' <summary>
    ''' The File menu items for open and save call the toolbar handlers, so both entry points behave
    ''' the same.
    ''' </summary>
    Private Sub OeffnenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) _
                                               Handles OeffnenToolStripMenuItem.Click
        ToolStripButtonOpen_Click(sender, e)
    End Sub

    Private Sub SpeichernToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                 ByVal e As System.EventArgs) _
                                                 Handles SpeichernToolStripMenuItem.Click
        ToolStripButtonSave_Click(sender, e)
    End Sub

    Private Sub PasswortToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) _
                                                Handles PasswortToolStripMenuItem.Click
        Dim AltPwt As String

        ' The flag is cleared before the modal dialog, which can set it. The old password is kept
        ' so that an unchanged value can be detected afterwards.
        VPwtAbbruch = False
        AltPwt = VPwt
        frmVPwt.ShowDialog()
        ' The document is marked as changed only when the dialog was not cancelled and VPwt now
        ' differs from the value before it.
        If VPwtAbbruch Or AltPwt = VPwt Then Exit Sub
        SaveIt = True
        ToolbarUpdate()
    End Sub

    Private Sub ImportierenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                   ByVal e As System.EventArgs) _
                                                   Handles ImportierenToolStripMenuItem.Click
        ' With errors resumed, the file load below reports failure only through Err.Number, which
        ' is tested after loading.
        On Error Resume Next
        Dim r As Short
        Dim Zahl, Sig As String
        ' A confirmation is asked only when the editor holds something other than LeereSeite,
        ' because the import replaces the whole content of the current entry.
        If Not AxDHTMLEdit1.DocumentHTML = LeereSeite Then
            r = MsgBox("Der Inhalt des Kapitels oder Dokumentes wird überschrieben." & _
                       vbCr & vbCr & "Wollen Sie fortfahren?", _
                       MsgBoxStyle.YesNo + MsgBoxStyle.Information)

            If r = MsgBoxResult.No Then Exit Sub
        End If

        ' LoadDocument with an empty path and the prompt flag set lets the user pick the file to
        ' load into the editor.
        AxDHTMLEdit1.LoadDocument("", True)
        ' The control loads asynchronously, so this loop waits while Busy is true. DoEvents lets
        ' it finish; reading DocumentHTML before that could see the old page.
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While

        ' Err.Number is still 0 only when the load raised no error. Otherwise the editor is reset
        ' to LeereSeite in the Else branch.
        If Err.Number = 0 Then
            Sig = AxDHTMLEdit1.DocumentHTML
            ' A file counts as HTML when its lower-cased text contains "<html>" or "<body". Only
            ' when both are missing is it rejected and replaced by LeereSeite, which still passes
            ' through the placeholder replacement below.
            If InStr(LCase(Sig), "<html>") = 0 And InStr(LCase(Sig), "<body") = 0 Then
                MsgBox("Die importierte Datei enthält keine <html> und <body>-Instruktionen" & _
                       vbCr & "und kann daher nicht importiert werden.")
                Sig = LeereSeite
            End If
            ' Placeholders in the imported text are filled in: the selected node's title, the
            ' current date and time in the given formats, and the author.
            Sig = Replace(Sig, "[Titel]", TreeView1.SelectedNode.Text)
            Sig = Replace(Sig, "[Datum]", Format(Now, "dddd, d. MMM yyyy"))
            Sig = Replace(Sig, "[Zeit]", Format(Now, "HH:mm:ss"))
            Sig = Replace(Sig, "[Autor]", Autor)
            ' The basefont tag is built from Standardschrift. Its first character is used as the
            ' size and its last character, passed through Val, indexes FontNames. For a value "31"
            ' this gives size="3" and face=FontNames(1).
            Zahl = Strings.Left(Standardschrift, 1)
            Zahl = "<basefont size=""" & Zahl & """ face=""" & _
                   FontNames(Val(Strings.Right(Standardschrift, 1))) & """>"
            Sig = Replace(Sig, "[Standardschrift]", Zahl)
            ' [PgmPfad] becomes the program's folder, so imported pages can refer to files next to
            ' the application.
            Sig = Replace(Sig, "[PgmPfad]", My.Application.Info.DirectoryPath)
            AxDHTMLEdit1.DocumentHTML = Sig 'Lädt Importtext in Editor
            While AxDHTMLEdit1.Busy
                Application.DoEvents()
            End While

            ' PicLinkCheck runs only on a successful import, after the editor has finished taking
            ' the new HTML.
            PicLinkCheck()

        Else
            AxDHTMLEdit1.DocumentHTML = LeereSeite
            While AxDHTMLEdit1.Busy
                Application.DoEvents()
            End While
        End If

        ' The editor's final HTML is written back into the current entry's slot, so both branches
        ' leave RText in step with what is shown.
        RText(RTextPtr) = AxDHTMLEdit1.DocumentHTML
        SaveIt = True
        ToolbarUpdate()

    End Sub

    Private Sub ExportierenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                   ByVal e As System.EventArgs) _
                                                   Handles ExportierenToolStripMenuItem.Click
        ' Export needs a saved file, recognised by a non-empty Dateiname, and a selected node;
        ' either missing stops before the export dialog opens.
        If Len(Dateiname) = 0 Then
            MsgBox("Vor dem Export muss die aktuelle Datei gespeichert werden.", _
                   MsgBoxStyle.Information, Title:="Hinweis")
            Exit Sub
        End If
        If TreeView1.SelectedNode Is Nothing Then
            MsgBox("Bitte selektieren Sie zuerst ein Kapitel oder Dokument.", _
                   MsgBoxStyle.Information, Title:="Hinweis")
            Exit Sub
        End If
        frmExportieren.ShowDialog()
    End Sub
#End Region

#Region "Menü Drucken: Eigenschaften, Drucken, SeiteEinrichten"
    Private Sub EigenschaftenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                     ByVal e As System.EventArgs) _
                                                     Handles EigenschaftenToolStripMenuItem.Click
        Dim x As TreeNode
        Dim DokCount, KapCount As Short
        Dim StrTemp As String
        ' DocUndKapZählen is called once for each top-level node with the two counters, which
        ' start at zero, and the totals are then reported.
        For Each x In TreeView1.Nodes
            DocUndKapZählen(x, KapCount, DokCount)
        Next x
        ' The introduction is always reported as exactly one, independent of the tree. The counts
        ' use thousands grouping, for example 1234 shows as "1,234" or "1.234" by culture.
        StrTemp = "Die BookME-Datei enthält folgende Elemente:" & vbCr & vbCr & _
                  Format(1, "###0") & " Einleitung" & vbCr & _
                  Format(KapCount, "#,##0") & " Kapitel" & vbCr & _
                  Format(DokCount, "#,##0") & " Dokument(e)" & vbCr
        ' The size is read from the file on disk, so it is that of the last save and leaves out
        ' unsaved changes. It appears only when a file name exists.
        If Len(Dateiname) > 0 Then
            StrTemp = StrTemp & vbCr & "Dateigröße: " & Format(FileLen(Dateiname), "##,###,###,##0") & " Bytes"
        End If

        MsgBox(StrTemp, MsgBoxStyle.Information, Title:="Eigenschaften")
        ' After the message box, focus goes back to whichever pane was in use, judged by
        ' EditorActive.
        If EditorActive Then
            AxDHTMLEdit1.Focus()
        Else
            TreeView1.Focus()
        End If
    End Sub

    Private Sub SeiteEinrichtenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                       ByVal e As System.EventArgs) _
                                                       Handles SeiteEinrichtenToolStripMenuItem.Click
        On Error Resume Next
        ' The dialog gets a new PrintDocument each time it is opened; the chosen page settings end
        ' up on that object.
        With PageSetupDialog1
            .ShowNetwork = True
            .ShowHelp = False
            .Document = New PrintDocument
            .ShowDialog()
        End With

        ' Errors from the dialog are skipped, so focus is still restored to the editor or the
        ' tree.
        If EditorActive Then AxDHTMLEdit1.Focus() Else TreeView1.Focus()
    End Sub

    Private Sub DruckenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) _
                                               Handles DruckenToolStripMenuItem.Click
        ToolStripButtonPrint_Click(sender, e)
    End Sub
#End Region

#Region "Menü Bearbeiten: Rückgängig, Wiederholen, Kopieren, Einfügen. Bearbeiten"
    ''' <summary>
    ''' The Edit menu items forward to the toolbar handlers, so undo, redo and clipboard actions
    ''' behave the same from both places.
    ''' </summary>
    Private Sub RückgängigToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                  ByVal e As System.EventArgs) _
                                                  Handles RückgängigToolStripMenuItem.Click
        ToolStripButtonUndo_Click(sender, e)
    End Sub

    Private Sub WiederholenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                   ByVal e As System.EventArgs) _
                                                   Handles WiederholenToolStripMenuItem.Click
        ToolStripButtonRedo_Click(sender, e)
    End Sub

    Private Sub AusschneidenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                    ByVal e As System.EventArgs) _
                                                    Handles AusschneidenToolStripMenuItem.Click
        ToolStripButtonCut_Click(sender, e)
    End Sub

    Private Sub KopierenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) _
                                                Handles KopierenToolStripMenuItem.Click
        ToolStripButtonCopy_Click(sender, e)
    End Sub

    Private Sub InternenHyperlinkKopierenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                                 ByVal e As System.EventArgs) _
                                                                 Handles InternenHyperlinkKopierenToolStripMenuItem.Click
        ToolStripButtonIntLinkCopy_Click(sender, e)
    End Sub

    Private Sub EinfügenToolStripMenuItem1_Click(ByVal sender As System.Object, _
                                                 ByVal e As System.EventArgs) _
                                                 Handles EinfügenToolStripMenuItem1.Click
        ToolStripButtonPaste_Click(sender, e)
    End Sub

    Private Sub NurTextEinfügenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                       ByVal e As System.EventArgs) _
                                                       Handles NurTextEinfügenToolStripMenuItem.Click
        ' GetText yields only the plain text format of the clipboard, and an empty string when no
        ' text is present. DECMD_PASTE takes no text and would paste the clipboard with its
        ' formatting, so the text goes in at the selection as text.
        TextBox1.Text = My.Computer.Clipboard.GetText
        ' The plain text is converted by TextAlsHtml and put in at the current selection range,
        ' replacing any selected content. The loop then waits until the control is no longer busy.
        AxDHTMLEdit1.DOM.selection.createRange().pasteHTML(TextAlsHtml(TextBox1.Text))
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub

    Private Sub AllesMarkierenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                      ByVal e As System.EventArgs) _
                                                      Handles AllesMarkierenToolStripMenuItem.Click
        ' Select-all works on the whole editor document, not on the tree.
        AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_SELECTALL)
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub

    Private Sub SuchenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) _
                                              Handles SuchenToolStripMenuItem.Click
        ToolStripButtonFind_Click(sender, e)
    End Sub

    Private Sub SuchenUndErsetzenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                         ByVal e As System.EventArgs) _
                                                         Handles SuchenUndErsetzenToolStripMenuItem.Click
        frmSuchenErsetzen.ShowDialog()
    End Sub

    Private Sub KapitelOderDokumentUmbenennenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                                     ByVal e As System.EventArgs) _
                                                                     Handles KapitelOderDokumentUmbenennenToolStripMenuItem.Click
        ' Renaming needs a selection. Label editing is switched on here, so the tree accepts the
        ' edit started below.
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        TreeView1.LabelEdit = True
        ' BeginEdit is called only when the node is not already being edited, so a second menu
        ' click does not restart the edit.
        If Not TreeView1.SelectedNode.IsEditing Then
            TreeView1.SelectedNode.BeginEdit()
            ' The results list is emptied and its label reset when an edit starts.
            ListView1.Items.Clear()
            Label2.Text = "Keine Einträge gefunden"
        End If
    End Sub

    Private Sub SchriftformatierungEntfernenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                                    ByVal e As System.EventArgs) _
                                                                    Handles SchriftformatierungEntfernenToolStripMenuItem.Click
        Dim Status As DHTMLEDLib.DHTMLEDITCMDF
        With AxDHTMLEdit1
            ' The command runs only when QueryStatus returns exactly DECMDF_ENABLED. Any other
            ' state, including latched, returns without change.
            Status = .QueryStatus(DHTMLEDLib.DHTMLEDITCMDID.DECMD_REMOVEFORMAT)
            If Not Status = DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED Then Exit Sub
            .ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_REMOVEFORMAT)
            While AxDHTMLEdit1.Busy
                Application.DoEvents()
            End While
        End With
    End Sub

    Private Sub HyperlinkEntfernenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                          ByVal e As System.EventArgs) _
                                                          Handles HyperlinkEntfernenToolStripMenuItem.Click
        Dim Status As DHTMLEDLib.DHTMLEDITCMDF
        With AxDHTMLEdit1
            ' Same rule as removing formatting: unlinking runs only when the status is exactly
            ' DECMDF_ENABLED.
            Status = .QueryStatus(DHTMLEDLib.DHTMLEDITCMDID.DECMD_UNLINK)
            If Not Status = DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED Then Exit Sub
            .ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_UNLINK)
            While AxDHTMLEdit1.Busy
                Application.DoEvents()
            End While
        End With
    End Sub
#End Region

#Region "Menü Einfügen: Bild, Hyperlink, interner Hyperlink..."
    ''' <summary>
    ''' The Insert menu items for picture, hyperlinks, chapter and document forward to the toolbar
    ''' handlers.
    ''' </summary>
    Private Sub BildToolStripMenuItem_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) _
                                            Handles BildToolStripMenuItem.Click
        ToolStripButtonPic_Click(sender, e)
    End Sub

    Private Sub HyperlinkToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                 ByVal e As System.EventArgs) _
                                                 Handles HyperlinkToolStripMenuItem.Click
        ToolStripButtonHyperlink_Click(sender, e)
    End Sub

    Private Sub InternerHyperlinkToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                         ByVal e As System.EventArgs) _
                                                         Handles InternerHyperlinkToolStripMenuItem.Click
        ToolStripButtonInternalLink_Click(sender, e)
    End Sub

    Private Sub ZeileEinfügenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                     ByVal e As System.EventArgs) _
                                                     Handles ZeileEinfügenToolStripMenuItem.Click
        ' The row, column and cell commands work on the table at the cursor and wait for the
        ' control afterwards.
        AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_INSERTROW)
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub

    Private Sub SpalteEinfügenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                      ByVal e As System.EventArgs) _
                                                      Handles SpalteEinfügenToolStripMenuItem.Click
        AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_INSERTCOL)
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub

    Private Sub ZelleEinfügenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                     ByVal e As System.EventArgs) _
                                                     Handles ZelleEinfügenToolStripMenuItem.Click
        AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_INSERTCELL)
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub

    Private Sub HorizontaleLinieToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                        ByVal e As System.EventArgs) _
                                                        Handles HorizontaleLinieToolStripMenuItem.Click
        ' The rule is pasted as HTML at the current selection range and replaces any selected
        ' content. Unlike the other inserts, it is not followed by a Busy wait.
        Dim obj As Object = AxDHTMLEdit1.DOM.selection.createRange()
        obj.pasteHTML("<hr noshade size=1>")
    End Sub

    Private Sub KapitelToolStripMenuItem_Click(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) _
                                               Handles KapitelToolStripMenuItem.Click
        ToolStripButtonNewCap_Click(sender, e)
    End Sub

    Private Sub DokumentToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) _
                                                Handles DokumentToolStripMenuItem.Click
        ToolStripButtonNewDoc_Click(sender, e)
    End Sub
#End Region

#Region "Menü Ansicht: Tabellenränder, Dokumentendetails, (Outline) Erweitern, Reduzieren"
    Private Sub TabellenränderToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                      ByVal e As System.EventArgs) _
                                                      Handles TabellenränderToolStripMenuItem.Click
        ' Each view toggle reads the control's current state, inverts it, and copies it to the
        ' menu check mark, so the menu always shows the control's real state.
        Dim x As Boolean = AxDHTMLEdit1.ShowBorders
        x = Not x
        AxDHTMLEdit1.ShowBorders = x
        TabellenränderToolStripMenuItem.Checked = x
    End Sub

    Private Sub DokumentendetailsToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                         ByVal e As System.EventArgs) _
                                                         Handles DokumentendetailsToolStripMenuItem.Click
        ' Same toggle pattern for the details display.
        Dim x As Boolean = AxDHTMLEdit1.ShowDetails
        x = Not x
        AxDHTMLEdit1.ShowDetails = x
        DokumentendetailsToolStripMenuItem.Checked = x
    End Sub

    ''' <summary>
    ''' The expand, collapse and pane-layout menu items forward to the matching toolbar buttons.
    ''' </summary>
    Private Sub AllesErweiternToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                      ByVal e As System.EventArgs) _
                                                      Handles AllesErweiternToolStripMenuItem.Click
        ToolStripButtonErweitern_Click(sender, e)
    End Sub

    Private Sub AllesReduzierenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                       ByVal e As System.EventArgs) _
                                                       Handles AllesReduzierenToolStripMenuItem.Click
        ToolStripButtonReduzieren_Click(sender, e)
    End Sub

    Private Sub InhaltsverzeichnisUndTextfensterToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                                        ByVal e As System.EventArgs) _
                                                                        Handles InhaltsverzeichnisUndTextfensterToolStripMenuItem.Click
        ToolStripButtonTwo_Click(sender, e)
    End Sub

    Private Sub NurTextfensterToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                      ByVal e As System.EventArgs) _
                                                      Handles NurTextfensterToolStripMenuItem.Click
        ToolStripButtonOne_Click(sender, e)
    End Sub
#End Region

#Region "Menü Extras: Sortieren, Optionen"
    ''' <summary>
    ''' Sorting from the Extras menu uses the same handler as the toolbar button, including its
    ''' choice of which branch to sort.
    ''' </summary>
    Private Sub KapitelSortierenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                        ByVal e As System.EventArgs) _
                                                        Handles KapitelSortierenToolStripMenuItem.Click
        ToolStripButtonSort_Click(sender, e)
    End Sub

    Private Sub OptionenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) _
                                                Handles OptionenToolStripMenuItem.Click
        frmOptionen.ShowDialog()
    End Sub
#End Region

#Region "? Inhalt, Tipp, BookMEimWeb, Info"
    Private Sub InhaltToolStripMenuItem_Click(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) _
                                              Handles InhaltToolStripMenuItem.Click
        ToolStripButtonHelp_Click(sender, e)
    End Sub

    Private Sub TippDesTagesToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                    ByVal e As System.EventArgs) _
                                                    Handles TippDesTagesToolStripMenuItem.Click
        frmTip.ShowDialog()
    End Sub

    Private Sub BookMEImWebToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                   ByVal e As System.EventArgs) _
                                                   Handles BookMEImWebToolStripMenuItem.Click
        ' The web menu item reuses the click handler of PictureBox1.
        PictureBox1_Click(sender, e)
    End Sub

    Private Sub InfoToolStripMenuItem_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) _
                                            Handles InfoToolStripMenuItem.Click
        frmAboutBox.ShowDialog()
    End Sub
#End Region

#Region "Toolbar"
    Private Sub ToolStripButtonFind_Click(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles ToolStripButtonFind.Click
        ' Find starts the control's own search; no Busy wait follows it.
        AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_FINDTEXT)
    End Sub

    Private Sub ToolStripButtonCut_Click(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) _
                                         Handles ToolStripButtonCut.Click
        ' Cut acts only in the editor; when the tree has focus the button does nothing.
        If EditorActive Then
            AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_CUT)
            While AxDHTMLEdit1.Busy
                Application.DoEvents()
            End While
        End If


    End Sub

    Private Sub ToolStripButtonCopy_Click(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles ToolStripButtonCopy.Click
        ' In the editor, copy goes through the control. In a visible tree with a selection, the
        ' node and the current entry's content are remembered for a tree paste instead.
        If EditorActive Then
            AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_COPY)
            While AxDHTMLEdit1.Busy
                Application.DoEvents()
            End While
        ElseIf TreeView1.Visible And Not TreeView1.SelectedNode Is Nothing Then
            NodeKopie = TreeView1.SelectedNode
            NodeRText = RText(RTextPtr)
        End If
    End Sub

    Private Sub ToolStripButtonPaste_Click(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) _
                                           Handles ToolStripButtonPaste.Click
        ' With errors resumed, a failure during paste, for example when no node has been copied
        ' yet, skips that step instead of stopping the handler.
        On Error Resume Next
        Dim Index As Integer
        Dim NewNode As New TreeNode
        If EditorActive Then
            ' An image on the clipboard goes through PicInsert and skips the control's own paste.
            If My.Computer.Clipboard.ContainsImage = True Then
                PicInsert()
                Exit Sub
            End If
            ' Everything else is pasted by the control with its formatting. PicLinkCheck then runs
            ' on the result once the control is idle.
            AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_PASTE)
            While AxDHTMLEdit1.Busy
                Application.DoEvents()
            End While

            PicLinkCheck()

        ElseIf TreeView1.Visible And Not TreeView1.SelectedNode Is Nothing Then
            ' While a label is being edited, paste commits that edit (EndEdit with False keeps the
            ' new text) and adds no entry.
            If TreeView1.SelectedNode.IsEditing Then
                TreeView1.SelectedNode.EndEdit(False)
                Exit Sub
            End If
            ' As in the menus, there is something to paste only once an entry has been copied.
            If Len(NodeRText) = 0 Then Exit Sub
            With NewNode
                ' The copy takes its title and image from the remembered node. Its selected image
                ' is the normal image plus 3, the offset also used for the tree's other selected
                ' icons.
                .Text = NodeKopie.Text
                .ImageIndex = NodeKopie.ImageIndex
                .SelectedImageIndex = .ImageIndex + 3
                ' nextKey gives the new node its Name, which holds the RText slot number. The
                ' value "Stop" means no free key is left, and the message states the 9,999-entry
                ' limit.
                .Name = nextKey(NewNode)
                If .Name = "Stop" Then
                    MsgBox("Die maximale Anzahl von 9.999 Einträgen kann nicht überschritten werden.", _
                           MsgBoxStyle.Information, Title:="Kapitel einfügen")
                    Exit Sub
                End If
                ' Characters two to five of the Name are the slot number: a Name whose characters
                ' two to five are "0012" stores the copied content in RText(12).
                RText(Val(Mid(.Name, 2, 4))) = NodeRText
                ' Selected image 3 or 4 makes the selection a container, so the copy is appended
                ' as its last child. Image 5 puts it among the selection's siblings instead.
                If TreeView1.SelectedNode.SelectedImageIndex = 3 Or TreeView1.SelectedNode.SelectedImageIndex = 4 Then
                    TreeView1.SelectedNode.Nodes.Add(NewNode)
                ElseIf TreeView1.SelectedNode.SelectedImageIndex = 5 Then
                    ' The copy is inserted at the selected node's index, so it lands just before
                    ' the selection.
                    Index = TreeView1.SelectedNode.Index 'Position Selectierter Node 
                    TreeView1.SelectedNode.Parent.Nodes.Insert(Index, NewNode)
                    ' After the insert, index Index holds the new node, so the selection moves to
                    ' the copy.
                    TreeView1.SelectedNode = TreeView1.SelectedNode.Parent.Nodes.Item(Index)
                End If
            End With
            ' The selected node is expanded so a newly added child is visible at once.
            If Not TreeView1.SelectedNode.IsExpanded Then TreeView1.SelectedNode.Expand()
            SaveIt = True
            ToolbarUpdate()
        End If

    End Sub

    Private Sub ToolStripButtonUndo_Click(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles ToolStripButtonUndo.Click
        ' Undo and redo use the control's own history and wait for it to finish.
        AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_UNDO)
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub

    Private Sub ToolStripButtonRedo_Click(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles ToolStripButtonRedo.Click
        AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_REDO)
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub

    Private Sub ToolStripButtonTwo_Click(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) _
                                         Handles ToolStripButtonTwo.Click
        ' Showing the tree pane: this button and the "text only" menu item become usable, and the
        ' two-pane ones are disabled, so only the action that changes the layout is offered.
        SplitContainer1.Panel1Collapsed = False
        Me.Refresh()
        ToolStripButtonOne.Enabled = True
        ToolStripButtonTwo.Enabled = False
        NurTextfensterToolStripMenuItem.Enabled = True
        InhaltsverzeichnisUndTextfensterToolStripMenuItem.Enabled = False
    End Sub

    Private Sub ToolStripButtonOne_Click(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) _
                                         Handles ToolStripButtonOne.Click
        ' Hiding the tree pane with the opposite enabling, which keeps the buttons and menu items
        ' the reverse of ToolStripButtonTwo_Click.
        SplitContainer1.Panel1Collapsed = True
        Me.Refresh()
        ToolStripButtonOne.Enabled = False
        ToolStripButtonTwo.Enabled = True
        NurTextfensterToolStripMenuItem.Enabled = False
        InhaltsverzeichnisUndTextfensterToolStripMenuItem.Enabled = True
    End Sub

    Private Sub ToolStripButtonHelp_Click(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles ToolStripButtonHelp.Click
        Try
            ' The help file is expected in the program folder. Any exception from opening it is
            ' reported as the file being absent.
            SystemOeffnen(My.Application.Info.DirectoryPath & "\" & "BookME.chm")
        Catch ex As Exception
            MsgBox("Die Hilfe-Datei 'BookME.chm' befindet sich nicht im Programmordner.", _
                   MsgBoxStyle.Information, Title:="Hinweis")
        End Try
    End Sub

    Private Sub ToolStripButtonBold_Click(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles ToolStripButtonBold.Click
        ' The bold, italic, underline, alignment, indent and list buttons each run one control
        ' command on the selection and then wait until the control is idle.
        AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_BOLD)
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub

    Private Sub ToolStripButtonItalic_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) _
                                            Handles ToolStripButtonItalic.Click
        AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_ITALIC)
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub

    Private Sub ToolStripButtonUnderline_Click(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) _
                                               Handles ToolStripButtonUnderline.Click
        AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_UNDERLINE)
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub

    Private Sub ToolStripButtonLeft_Click(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles ToolStripButtonLeft.Click
        AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_JUSTIFYLEFT)
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub

    Private Sub ToolStripButtonMiddle_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) _
                                            Handles ToolStripButtonMiddle.Click
        AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_JUSTIFYCENTER)
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub

    Private Sub ToolStripButtonRight_Click(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) _
                                           Handles ToolStripButtonRight.Click
        AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_JUSTIFYRIGHT)
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub

    Private Sub ToolStripButtonIndent_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) _
                                            Handles ToolStripButtonIndent.Click
        AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_INDENT)
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub

    Private Sub ToolStripButtonUndent_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) _
                                            Handles ToolStripButtonUndent.Click
        AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_OUTDENT)
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub

    Private Sub ToolStripButtonNumber_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) _
                                            Handles ToolStripButtonNumber.Click
        AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_ORDERLIST)
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub

    Private Sub ToolStripButtonPoint_Click(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) _
                                           Handles ToolStripButtonPoint.Click
        AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_UNORDERLIST)
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub

    Private Sub ToolStripButtonHyperlink_Click(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) _
                                               Handles ToolStripButtonHyperlink.Click
        Dim Status As DHTMLEDLib.DHTMLEDITCMDF
        ' A hyperlink needs a selection; a selection type of "None" means nothing is marked.
        If AxDHTMLEdit1.DOM.selection.type = "None" Then
            MsgBox("Sie müssen zuerst einen Text oder ein Bild markieren.", _
                   MsgBoxStyle.Information, Title:="Hinweis")
            Exit Sub
        End If
        Status = AxDHTMLEdit1.QueryStatus(DHTMLEDLib.DHTMLEDITCMDID.DECMD_HYPERLINK)
        ' Only DECMDF_DISABLED blocks the dialog here. Any other status lets frmHyperlink open,
        ' which is a looser rule than the ExecCommand checks in the Edit menu.
        If Status = DHTMLEDLib.DHTMLEDITCMDF.DECMDF_DISABLED Then
            MsgBox("An dieser Stelle kann kein Hyperlink eingefügt werden.", _
                   MsgBoxStyle.Information, Title:="Hinweis")
            Exit Sub
        End If
        frmHyperlink.ShowDialog()
    End Sub

    Private Sub ToolStripButtonPic_Click(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) _
                                         Handles ToolStripButtonPic.Click
        ' The picture command uses the control's own insert, and the method waits until the
        ' control is no longer busy.
        AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_IMAGE)
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub
#End Region

End Class
