' Keeps the menus and the editor's context menu in step with the current mode, handles the picture
' work of the editor, and carries a few small option, background and autosave handlers. The global
' flag EditorActive switches every menu handler between editing and tree mode; the editor's
' QueryStatus results and TreeView1's selection refine that choice. Most menu items only forward
' their sender and e to the matching toolbar or menu handler. Pictures reach the folder PfadBilder
' in two ways: PicInsert saves a clipboard image there, and PicLinkCheck has PicDownload fetch
' each image the document loads from the web, then points the img tag at the stored file. TextBox1
' and PictureBox3 serve as shared scratch holders for text and images along these paths.
Imports System.Data.OleDb
Imports System.Data.DataRow
Imports System.IO.Directory
Imports System.IO
Imports System.Net
Imports System.Security.Permissions

Imports DHTMLEDLib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Kontextmenü TextEditor
    Private Sub AxDHTMLEdit1_ShowContextMenu(ByVal sender As Object, ByVal e As AxDHTMLEDLib._DHTMLEditEvents_ShowContextMenuEvent) Handles AxDHTMLEdit1.ShowContextMenu
        ' Holds the flags from each QueryStatus call; values at or above DECMDF_ENABLED count as
        ' available throughout this method.
        Dim Status As DHTMLEDLib.DHTMLEDITCMDF

        ' Any failing call below, for example a clipboard or DOM access, is skipped and the method
        ' goes on, so the menu is still built from the states set so far.
        On Error Resume Next
        ' In edit mode the first item reads "Speichern" and its click runs RTextUpdate; in read
        ' mode it reads "Editieren" and its click runs the double-click handler, so one item
        ' toggles the mode.
        If EditorActive Then
            EditierenToolStripMenuItem.Text = "Speichern"
            Status = AxDHTMLEdit1.QueryStatus(DHTMLEDITCMDID.DECMD_CUT)
            If Status >= DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED Then
                Ausschneiden2ToolStripMenuItem1.Enabled = True
            Else
                Ausschneiden2ToolStripMenuItem1.Enabled = False
            End If
            Status = AxDHTMLEdit1.QueryStatus(DHTMLEDITCMDID.DECMD_COPY)
            If Status >= DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED Then
                Kopieren2ToolStripMenuItem1.Enabled = True
            Else
                Kopieren2ToolStripMenuItem1.Enabled = False
            End If
            Status = AxDHTMLEdit1.QueryStatus(DHTMLEDITCMDID.DECMD_PASTE)
            If Status >= DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED Then
                Einfügen2ToolStripMenuItem1.Enabled = True

                ' The clipboard text goes into TextBox1 only to measure it, which overwrites
                ' whatever TextBox1 held; "paste text only" is offered just when that text is not
                ' empty.
                TextBox1.Text = My.Computer.Clipboard.GetText()
                If Len(TextBox1.Text) = 0 Then
                    NurTextEinfügen2ToolStripMenuItem1.Enabled = False
                Else
                    NurTextEinfügen2ToolStripMenuItem1.Enabled = True
                End If

                ' A LinkNumber of zero disables inserting an internal hyperlink, whatever the
                ' selection is.
                If LinkNumber = 0 Then
                    InternenHyperlinkEinfügen2ToolStripMenuItem1.Enabled = False
                Else
                    ' When the editor reports Unlink as available, inserting an internal link is
                    ' disabled; it is offered only when Unlink is not available.
                    Status = AxDHTMLEdit1.QueryStatus(DHTMLEDITCMDID.DECMD_UNLINK)
                    If Status >= DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED Then
                        InternenHyperlinkEinfügen2ToolStripMenuItem1.Enabled = False
                    Else
                        InternenHyperlinkEinfügen2ToolStripMenuItem1.Enabled = True
                    End If
                End If
            Else
                ' When the editor does not offer Paste, the item is still enabled if the clipboard
                ' holds an image, while the text-only and internal-link items stay off.
                If My.Computer.Clipboard.ContainsImage() Then
                    Einfügen2ToolStripMenuItem1.Enabled = True
                Else
                    Einfügen2ToolStripMenuItem1.Enabled = False
                End If
                NurTextEinfügen2ToolStripMenuItem1.Enabled = False
                InternenHyperlinkEinfügen2ToolStripMenuItem1.Enabled = False
            End If
            Status = AxDHTMLEdit1.QueryStatus(DHTMLEDITCMDID.DECMD_SELECTALL)
            If Status >= DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED Then
                AllesMarkieren2ToolStripMenuItem1.Enabled = True
            Else
                AllesMarkieren2ToolStripMenuItem1.Enabled = False
            End If
            ' The formatting group is made visible here; the read-mode branch hides the same
            ' items.
            ToolStripSeparator36.Visible = True
            Schrift2ToolStripMenuItem1.Visible = True
            Hyperlink2ToolStripMenuItem1.Visible = True
            Bild2ToolStripMenuItem1.Visible = True
            HGFToolStripMenuItem1.Visible = True

            Status = AxDHTMLEdit1.QueryStatus(DHTMLEDITCMDID.DECMD_FONT)
            If Status >= DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED Then
                Schrift2ToolStripMenuItem1.Enabled = True
            Else
                Schrift2ToolStripMenuItem1.Enabled = False
            End If
            Status = AxDHTMLEdit1.QueryStatus(DHTMLEDITCMDID.DECMD_UNLINK)
            If Status >= DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED Then

                ' The DOM selection type decides the link and picture items: "Text" for a text
                ' range, "Control" for a selected element such as a picture, anything else
                ' disables both.
                If AxDHTMLEdit1.DOM.selection.type = "Text" Then
                    'Kein Element selektiert
                    Dim SelRange As Object
                    SelRange = AxDHTMLEdit1.DOM.selection.createRange()

                    ' InStr returns 0 when the selected HTML lacks the marker "bookme:{{"; only
                    ' then is the hyperlink item enabled, and the picture item stays off for text
                    ' selections.
                    If InStr(SelRange.HTMLText, "bookme:{{") = 0 Then
                        Hyperlink2ToolStripMenuItem1.Enabled = True
                    Else
                        Hyperlink2ToolStripMenuItem1.Enabled = False
                    End If
                    Bild2ToolStripMenuItem1.Enabled = False
                ElseIf AxDHTMLEdit1.DOM.selection.type = "Control" Then
                    'Bild selektiert
                    Hyperlink2ToolStripMenuItem1.Enabled = True
                    Bild2ToolStripMenuItem1.Enabled = True
                Else
                    Hyperlink2ToolStripMenuItem1.Enabled = False
                    Bild2ToolStripMenuItem1.Enabled = False
                End If
            Else
                ' Without Unlink the items simply copy the enabled state of the matching toolbar
                ' buttons, so both places agree.
                If ToolStripButtonPic.Enabled = True Then
                    Bild2ToolStripMenuItem1.Enabled = True
                Else
                    Bild2ToolStripMenuItem1.Enabled = False
                End If
                If ToolStripButtonHyperlink.Enabled = True Then
                    Hyperlink2ToolStripMenuItem1.Enabled = True
                Else
                    Hyperlink2ToolStripMenuItem1.Enabled = False
                End If
            End If
            ' Availability of Insert Row serves as the test whether the caret is inside a table;
            ' the whole table group, separators included, is shown or hidden as one block.
            Status = AxDHTMLEdit1.QueryStatus(DHTMLEDITCMDID.DECMD_INSERTROW)
            If Status >= DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED Then
                ToolStripSeparator37.Visible = True
                ZeileEinfügen2ToolStripMenuItem1.Visible = True
                SpalteEinfügen2ToolStripMenuItem1.Visible = True
                ZelleEinfügen2ToolStripMenuItem1.Visible = True
                ToolStripSeparator38.Visible = True
                ZeileLöschen2ToolStripMenuItem1.Visible = True
                SpalteLöschen2ToolStripMenuItem1.Visible = True
                ZelleLöschen2ToolStripMenuItem1.Visible = True
                ToolStripSeparator39.Visible = True
                ZellenVerbinden2ToolStripMenuItem1.Visible = True
                ZellenAufteilen2ToolStripMenuItem1.Visible = True
            Else
                ToolStripSeparator37.Visible = False
                ZeileEinfügen2ToolStripMenuItem1.Visible = False
                SpalteEinfügen2ToolStripMenuItem1.Visible = False
                ZelleEinfügen2ToolStripMenuItem1.Visible = False
                ToolStripSeparator38.Visible = False
                ZeileLöschen2ToolStripMenuItem1.Visible = False
                SpalteLöschen2ToolStripMenuItem1.Visible = False
                ZelleLöschen2ToolStripMenuItem1.Visible = False
                ToolStripSeparator39.Visible = False
                ZellenVerbinden2ToolStripMenuItem1.Visible = False
                ZellenAufteilen2ToolStripMenuItem1.Visible = False
            End If
        Else
            ' In read mode only Copy and Select All can be enabled, and every formatting and table
            ' item is hidden.
            EditierenToolStripMenuItem.Text = "Editieren"
            Ausschneiden2ToolStripMenuItem1.Enabled = False
            Status = AxDHTMLEdit1.QueryStatus(DHTMLEDITCMDID.DECMD_COPY)
            If Status >= DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED Then
                Kopieren2ToolStripMenuItem1.Enabled = True
            Else
                Kopieren2ToolStripMenuItem1.Enabled = False
            End If
            Einfügen2ToolStripMenuItem1.Enabled = False
            NurTextEinfügen2ToolStripMenuItem1.Enabled = False
            InternenHyperlinkEinfügen2ToolStripMenuItem1.Enabled = False
            Status = AxDHTMLEdit1.QueryStatus(DHTMLEDITCMDID.DECMD_SELECTALL)
            If Status >= DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED Then
                AllesMarkieren2ToolStripMenuItem1.Enabled = True
            Else
                AllesMarkieren2ToolStripMenuItem1.Enabled = False
            End If
            ToolStripSeparator36.Visible = False
            Schrift2ToolStripMenuItem1.Visible = False
            Hyperlink2ToolStripMenuItem1.Visible = False
            Bild2ToolStripMenuItem1.Visible = False
            HGFToolStripMenuItem1.Visible = False
            ToolStripSeparator37.Visible = False 'Betrifft alle Tabellenoperationen
            ZeileEinfügen2ToolStripMenuItem1.Visible = False
            SpalteEinfügen2ToolStripMenuItem1.Visible = False
            ZelleEinfügen2ToolStripMenuItem1.Visible = False
            ToolStripSeparator38.Visible = False
            ZeileLöschen2ToolStripMenuItem1.Visible = False
            SpalteLöschen2ToolStripMenuItem1.Visible = False
            ZelleLöschen2ToolStripMenuItem1.Visible = False
            ToolStripSeparator39.Visible = False
            ZellenVerbinden2ToolStripMenuItem1.Visible = False
            ZellenAufteilen2ToolStripMenuItem1.Visible = False
        End If
        ' The horizontal position comes from the event, the vertical one from the editor DOM's
        ' current event; if reading that fails, On Error Resume Next skips this statement and no
        ' menu appears.
        ContextMenuStrip1.Show(AxDHTMLEdit1, e.xPos, AxDHTMLEdit1.DOM.parentWindow.[event].y)
    End Sub
    'MenüBar CM
    Private Sub BearbeitenToolStripMenuItem_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles BearbeitenToolStripMenuItem.MouseEnter, BearbeitenToolStripMenuItem.DropDownOpening
        ' These states are recomputed each time the mouse enters the menu or it opens, so they
        ' follow the current editor and tree state.
        If EditorActive Then
            ' In edit mode the tree operations are off; KapitelOderDokumentLöschen is not set in
            ' this branch, so it keeps the state from the last tree-mode pass.
            AusschneidenToolStripMenuItem.Enabled = True
            KopierenToolStripMenuItem.Enabled = True
            NurTextEinfügenToolStripMenuItem.Enabled = True
            SuchenUndErsetzenToolStripMenuItem.Enabled = True
            SchriftformatierungEntfernenToolStripMenuItem.Enabled = True
            HyperlinkEntfernenToolStripMenuItem.Enabled = True
            InternenHyperlinkKopierenToolStripMenuItem.Enabled = False
            KapitelOderDokumentUmbenennenToolStripMenuItem.Enabled = False
            ' Or evaluates both clipboard tests; paste is enabled when either an image or text is
            ' on the clipboard.
            If My.Computer.Clipboard.ContainsImage() Or My.Computer.Clipboard.ContainsText() Then
                EinfügenToolStripMenuItem1.Enabled = True
            Else
                EinfügenToolStripMenuItem1.Enabled = False
            End If
        Else
            AusschneidenToolStripMenuItem.Enabled = False
            NurTextEinfügenToolStripMenuItem.Enabled = False
            ' Tree commands need a visible tree with a selected node; And evaluates both sides but
            ' neither dereferences the node.
            If TreeView1.Visible = True And TreeView1.SelectedNode IsNot Nothing Then
                ' The node named "K00011" can be neither deleted nor copied; every other node can.
                If TreeView1.SelectedNode.Name = "K00011" Then
                    KapitelOderDokumentLöschenToolStripMenuItem.Enabled = False
                    KopierenToolStripMenuItem.Enabled = False
                Else
                    KapitelOderDokumentLöschenToolStripMenuItem.Enabled = True
                    KopierenToolStripMenuItem.Enabled = True
                End If
                ' Paste in tree mode depends only on NodeRText being non-empty, not on the system
                ' clipboard.
                If Len(NodeRText) > 0 Then
                    EinfügenToolStripMenuItem1.Enabled = True
                Else
                    EinfügenToolStripMenuItem1.Enabled = False
                End If
                KapitelOderDokumentUmbenennenToolStripMenuItem.Enabled = True
                InternenHyperlinkKopierenToolStripMenuItem.Enabled = True
            Else
                KopierenToolStripMenuItem.Enabled = False
                EinfügenToolStripMenuItem1.Enabled = False
                InternenHyperlinkKopierenToolStripMenuItem.Enabled = False
                KapitelOderDokumentLöschenToolStripMenuItem.Enabled = False
                KapitelOderDokumentUmbenennenToolStripMenuItem.Enabled = False
            End If
            ' Search, removing formatting and removing hyperlinks are editor-only and stay off in
            ' tree mode.
            SuchenUndErsetzenToolStripMenuItem.Enabled = False
            SchriftformatierungEntfernenToolStripMenuItem.Enabled = False
            HyperlinkEntfernenToolStripMenuItem.Enabled = False
        End If
    End Sub
    'MenüBar CM
    Private Sub EinfügenToolStripMenuItem_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles EinfügenToolStripMenuItem.MouseEnter, EinfügenToolStripMenuItem.DropDownOpening
        ' The items that insert content into the text are enabled only in edit mode, and internal
        ' links additionally need a non-zero LinkNumber.
        If EditorActive Then
            BildToolStripMenuItem.Enabled = True
            HyperlinkToolStripMenuItem.Enabled = True
            If LinkNumber = 0 Then
                InternerHyperlinkToolStripMenuItem.Enabled = False
            Else
                InternerHyperlinkToolStripMenuItem.Enabled = True
            End If
            TabelleToolStripMenuItem.Enabled = True
            HorizontaleLinieToolStripMenuItem.Enabled = True


            ' Insert Row availability is the table test again; in read mode these three items are
            ' left as they were.
            If AxDHTMLEdit1.QueryStatus(DHTMLEDITCMDID.DECMD_INSERTROW) >= DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED Then 'Test auf Tabelle
                ZeileEinfügenToolStripMenuItem.Enabled = True
                SpalteEinfügenToolStripMenuItem.Enabled = True
                ZelleEinfügenToolStripMenuItem.Enabled = True
            Else
                ZeileEinfügenToolStripMenuItem.Enabled = False
                SpalteEinfügenToolStripMenuItem.Enabled = False
                ZelleEinfügenToolStripMenuItem.Enabled = False
            End If
        Else
            BildToolStripMenuItem.Enabled = False
            HyperlinkToolStripMenuItem.Enabled = False
            InternerHyperlinkToolStripMenuItem.Enabled = False
            TabelleToolStripMenuItem.Enabled = False
            HorizontaleLinieToolStripMenuItem.Enabled = False
        End If
        ' Adding a chapter or document depends only on the tree, in either mode.
        If TreeView1.Visible = True And TreeView1.SelectedNode IsNot Nothing Then
            KapitelToolStripMenuItem.Enabled = True
            DokumentToolStripMenuItem.Enabled = True
        Else
            KapitelToolStripMenuItem.Enabled = False
            DokumentToolStripMenuItem.Enabled = False
        End If
    End Sub
    'MenüBar CM
    Private Sub DateiToolStripMenuItem_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateiToolStripMenuItem.MouseEnter, DateiToolStripMenuItem.DropDownOpening
        ' Import is offered only while editing and export only outside the editor, so the two are
        ' never enabled together.
        If EditorActive Then
            ImportierenToolStripMenuItem.Enabled = True
            ExportierenToolStripMenuItem.Enabled = False
        Else
            ImportierenToolStripMenuItem.Enabled = False
            ExportierenToolStripMenuItem.Enabled = True
        End If
    End Sub
    'MenüBar CM
    Private Sub AnsichtToolStripMenuItem_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnsichtToolStripMenuItem.MouseEnter, AnsichtToolStripMenuItem.DropDownOpening
        ' Removing formatting and hyperlinks gets the same state here as in the Bearbeiten
        ' handler; sorting and expanding apply only to a visible tree outside the editor.
        If EditorActive Then
            SchriftformatierungEntfernenToolStripMenuItem.Enabled = True
            HyperlinkEntfernenToolStripMenuItem.Enabled = True
            AllesErweiternToolStripMenuItem.Enabled = False
            AllesReduzierenToolStripMenuItem.Enabled = False
            KapitelSortierenToolStripMenuItem.Enabled = False
            TabellenränderToolStripMenuItem.Enabled = True
            DokumentendetailsToolStripMenuItem.Enabled = True
        Else
            SchriftformatierungEntfernenToolStripMenuItem.Enabled = False
            HyperlinkEntfernenToolStripMenuItem.Enabled = False
            TabellenränderToolStripMenuItem.Enabled = False
            DokumentendetailsToolStripMenuItem.Enabled = False
            If TreeView1.Visible Then
                AllesErweiternToolStripMenuItem.Enabled = True
                AllesReduzierenToolStripMenuItem.Enabled = True
                KapitelSortierenToolStripMenuItem.Enabled = True
            Else
                AllesErweiternToolStripMenuItem.Enabled = False
                AllesReduzierenToolStripMenuItem.Enabled = False
                KapitelSortierenToolStripMenuItem.Enabled = False
            End If
        End If
    End Sub
    'ContextMenu
    Private Sub NeuesKapitel1ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NeuesKapitel1ToolStripMenuItem1.Click
        ' The tree context-menu items reuse the toolbar and menu-bar handlers, passing the same
        ' sender and e.
        ToolStripButtonNewCap_Click(sender, e)
    End Sub
    'ContextMenu
    Private Sub NeuesDokument1ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NeuesDokument1ToolStripMenuItem1.Click
        ToolStripButtonNewDoc_Click(sender, e)
    End Sub
    'ContextMenu
    Private Sub Kopieren1ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Kopieren1ToolStripMenuItem1.Click
        ToolStripButtonCopy_Click(sender, e)
    End Sub
    'ContextMenu
    Private Sub Einfügen1ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Einfügen1ToolStripMenuItem1.Click
        ToolStripButtonPaste_Click(sender, e)
    End Sub
    'ContextMenu
    Private Sub Umbenennen1ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Umbenennen1ToolStripMenuItem1.Click
        KapitelOderDokumentUmbenennenToolStripMenuItem_Click(sender, e)
    End Sub
    'ContextMenu
    Private Sub InternenHyperlinkKopieren1ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InternenHyperlinkKopieren1ToolStripMenuItem1.Click
        ToolStripButtonIntLinkCopy_Click(sender, e)
    End Sub
    'ContextMenu
    Private Sub Löschen1ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Löschen1ToolStripMenuItem1.Click
        KapitelOderDokumentLöschenToolStripMenuItem_Click(sender, e)
    End Sub
    'ContextMenu
    Private Sub EditierenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditierenToolStripMenuItem.Click
        ' Saves through RTextUpdate while editing; otherwise starts editing through the editor's
        ' double-click handler.
        If EditorActive Then
            RTextUpdate()
        Else
            AxDHTMLEdit1_ondblclick(sender, e)
        End If
    End Sub
    'CM-Texteditor
    Private Sub Ausschneiden2ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ausschneiden2ToolStripMenuItem1.Click
        ' The editor context-menu items forward to the same handlers as the toolbar, so both paths
        ' behave alike.
        ToolStripButtonCut_Click(sender, e)
    End Sub
    'CM-Texteditor
    Private Sub Kopieren2ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Kopieren2ToolStripMenuItem1.Click
        ToolStripButtonCopy_Click(sender, e)
    End Sub
    'CM-Texteditor
    Private Sub Einfügen2ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Einfügen2ToolStripMenuItem1.Click
        ToolStripButtonPaste_Click(sender, e)
    End Sub
    'CM-Texteditor
    Private Sub NurTextEinfügen2ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NurTextEinfügen2ToolStripMenuItem1.Click
        NurTextEinfügenToolStripMenuItem_Click(sender, e)
    End Sub
    'CM-Texteditor
    Private Sub InternenHyperlinkEinfügen2ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InternenHyperlinkEinfügen2ToolStripMenuItem1.Click
        ToolStripButtonInternalLink_Click(sender, e)
    End Sub
    'CM-Texteditor
    Private Sub AllesMarkieren2ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AllesMarkieren2ToolStripMenuItem1.Click
        AllesMarkierenToolStripMenuItem_Click(sender, e)
    End Sub
    'CM-Texteditor
    Private Sub Schrift2ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Schrift2ToolStripMenuItem1.Click
        ' Runs the editor's font command, then pumps messages until the control is no longer Busy
        ' before returning.
        AxDHTMLEdit1.ExecCommand(DHTMLEDITCMDID.DECMD_FONT)
        While AxDHTMLEdit1.Busy
            Application.DoEvents()
        End While
    End Sub
    'CM-Texteditor
    Private Sub Hyperlink2ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Hyperlink2ToolStripMenuItem1.Click

        ToolStripButtonHyperlink_Click(sender, e)
    End Sub
    'CM-Texteditor
    Private Sub Bild2ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bild2ToolStripMenuItem1.Click
        ToolStripButtonPic_Click(sender, e)
    End Sub
    Private Sub SpalteEinfügen2ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpalteEinfügen2ToolStripMenuItem1.Click
        ' Forwards to the menu-bar handler for inserting a column.
        SpalteEinfügenToolStripMenuItem_Click(sender, e)
    End Sub
    'Programmroutinen
    'CM-Texteditor
    Private Sub PicInsert()
        Dim BildName As String
        Dim BildPfad As String
        Dim BildHtml As String

        ' Drops the trailing separator of PfadBilder to get the folder itself, so a folder path
        ' ending in "\Bilder\" becomes one ending in "\Bilder".
        BildPfad = Strings.Left(PfadBilder, Len(PfadBilder) - 1)

        Try
            'Bild in Verzeichnis speichern
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Dir with the directory attribute returns "" when the folder is missing; the user is
            ' told before MkDir creates it.
            If Dir(BildPfad, FileAttribute.Directory) = "" Then
                MsgBox("Folgendes Verzeichnis wird für das Speichern von Bildern angelegt:" + _
                       vbCrLf + vbCrLf + BildPfad, MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal, "Hinweis")
                MkDir(BildPfad)
            End If
            ' The name is "B", eight date digits, six time digits and ".jpg", so names follow the
            ' clock to the second.
            BildName = "B" + Format(Now, "yyyyMMdd") + Format(Now, "HHmmss") + ".jpg"
            BildPfad = BildPfad + "\" + BildName
            ' PictureBox3 holds the clipboard image only while it is saved; with no image on the
            ' clipboard GetImage yields Nothing and Save throws, which leads to the Catch block.
            PictureBox3.Image = My.Computer.Clipboard.GetImage()
            ' The picture is always written as JPEG, with the separators turned to "/" for the
            ' save call.
            PictureBox3.Image.Save(Replace(BildPfad, "\", "/"), Drawing.Imaging.ImageFormat.Jpeg)
            PictureBox3.Image = Nothing
            ' The tag points at the local file path in double quotes, with border 0.
            BildHtml = "<img src=" + Chr(34) + BildPfad + Chr(34) + " border=" + Chr(34) + "0" + Chr(34) + " >"
            Dim SelRange As Object
            SelRange = AxDHTMLEdit1.DOM.selection.createRange()
            ' pasteHTML puts the tag in place of the current selection, or at the caret when
            ' nothing is selected.
            SelRange.pasteHTML(BildHtml)
            ' Waits until the editor has taken in the pasted HTML before the cursor is reset.
            Do While AxDHTMLEdit1.Busy
                Application.DoEvents()
            Loop
            Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            ' The user sees the error, then the file at BildPfad is deleted; any error from that
            ' cleanup is ignored by the inner Try.
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Try
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Hinweis")
                If Len(BildPfad) > 0 Then
                    Kill(BildPfad)
                End If
            Catch exNew As Exception
            End Try
        End Try
    End Sub
    'Datei
    Private Sub PicLinkCheck()
        Dim s2 As String
        Dim URLAlert As Boolean
        Dim FehlerCount As Short
        Dim LinkCount As Short
        Dim i3 As Integer

        Try
            Dim FehlerCh As String
            Dim i1 As Integer
            Dim i2 As Integer
            Dim i4 As Integer
            Dim s3 As String
            Dim TextB4 As String

            ' URLAlert makes sure the base address dialog appears at most once per run, at the
            ' first relative source.
            URLAlert = True
            FehlerCh = ""
            ' TextBox1 becomes the working buffer for the document HTML; its former text is kept
            ' in TextB4 and put back after the scan.
            TextB4 = TextBox1.Text
            TextBox1.Text = AxDHTMLEdit1.DocumentHTML
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' i2 is the position from which the next "<img " search starts.
            i2 = 1
            Do
                ' The searches for the tag and "src=" run on a lower-case copy, while positions
                ' are used on the original text, which has the same length.
                i1 = InStr(i2, LCase(TextBox1.Text), "<img ")
                If i1 > 0 Then
                    i2 = InStr(i1, LCase(TextBox1.Text), "src=")
                    If i2 > 0 Then
                        ' Only double-quoted sources are handled; if no quote follows, i1 becomes
                        ' 0 and the loop ends.
                        i1 = InStr(i2, TextBox1.Text, Chr(34))
                        If i1 > 0 Then
                            ' i1 moves past the opening quote; an empty source ("") is skipped,
                            ' and i4 keeps the number of characters before the address.
                            i1 = i1 + 1
                            If Mid(TextBox1.Text, i1, 1) <> Chr(34) Then
                                i4 = i1 - 1
                                ' Worked case for text starting <img src="a.gif">: the opening
                                ' quote is at 10, so i1 = 11 and i4 = 10; the closing quote is at
                                ' 16, so s3 = "a.gif" and i3 = 16.
                                i2 = InStr(i1, TextBox1.Text, Chr(34)) 'Ende der Adresse
                                If i2 > 0 Then
                                    i3 = i2
                                    s3 = Mid(TextBox1.Text, i1, i2 - i1) 'dateidownload
                                    ' A second character ":" marks a drive path such as "C:\...",
                                    ' a leading "\" a rooted one. Such sources are already local
                                    ' and stay as they are.
                                    If Mid(s3, 2, 1) <> ":" And Strings.Left(s3, 1) <> "\" Then 'Kein Laufwerk
                                        If LCase(Strings.Left(s3, 5)) <> "http:" And LCase(Strings.Left(s3, 6)) <> "https:" Then 'Adresse vervollständigen
                                            If URLAlert Then
                                                URLAlert = False
                                                Cursor.Current = System.Windows.Forms.Cursors.Default
                                                frmWebAdresse.ShowDialog()
                                                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                                                ' An empty answer from the dialog stops the whole
                                                ' scan; links already replaced are still written
                                                ' back below.
                                                If WebAdresse.Length = 0 Then Exit Do
                                            End If
                                            s3 = WebAdresse + "/" + s3
                                            If Not s3.ToLower.StartsWith("http://") And Not s3.ToLower.StartsWith("https://") Then s3 = "http://" + s3
                                        End If
                                        ' PicDownload returns either the stored file name or
                                        ' "!Fehler!" followed by the error text.
                                        s2 = PicDownload(s3)
                                        If Strings.Left(s2, 8) = "!Fehler!" Then
                                            ' Failures are counted but only the last error text is
                                            ' kept; the source stays unchanged and the search goes
                                            ' on from its closing quote.
                                            FehlerCount = FehlerCount + 1
                                            FehlerCh = Mid(s2, 9)
                                        Else
                                            ' PfadBilder ends with the separator, so the stored name
                                            ' is appended directly.
                                            s3 = "file://" + PfadBilder + s2
                                            ' Everything up to and including the opening quote is
                                            ' kept, the new address is inserted, and the rest
                                            ' resumes at the old closing quote; in the case above
                                            ' that is Left(text, 10) + s3 + Mid(text, 16).
                                            TextBox1.Text = Strings.Left(TextBox1.Text, i4) + s3 + Mid(TextBox1.Text, i3)
                                            ' The next search starts at the new closing quote.
                                            i2 = i4 + Len(s3) + 1
                                            LinkCount = LinkCount + 1
                                        End If
                                    End If
                                Else
                                    Exit Do
                                End If
                            End If
                        End If
                    End If
                End If
            Loop While i1 <> 0
            ' The editor receives the rewritten HTML only if at least one source was replaced,
            ' then the code waits until it has loaded.
            If LinkCount > 0 Then
                AxDHTMLEdit1.DocumentHTML = TextBox1.Text
                Do While AxDHTMLEdit1.Busy
                    Application.DoEvents()
                Loop
            End If
            TextBox1.Text = TextB4
            Cursor.Current = System.Windows.Forms.Cursors.Default
            If FehlerCount > 0 Then
                If Len(FehlerCh) > 0 Then
                    ' Str puts a leading space before a positive number, which Trim removes, so
                    ' three failures read "3 Bild(er) ...".
                    FehlerCh = Trim(Str(FehlerCount)) + " Bild(er) konnte(n) nicht lokal gespeichert werden!" + vbCrLf + vbCrLf + "Fehler: " + FehlerCh
                Else
                    FehlerCh = Trim(Str(FehlerCount)) + " Bild(er) konnte(n) nicht lokal gespeichert werden!"
                End If
                MsgBox(FehlerCh, MsgBoxStyle.Information, "Hinweis")
            End If
        Catch ex As Exception
            ' Any unexpected error ends the scan with a general message in place of the per-image
            ' report.
            Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox("Beim Herunterladen und neu verlinken der Bilder ist ein Fehler aufgetreten.", MsgBoxStyle.Information, "Hinweis")
        End Try
    End Sub
    'Programmroutinen
    Public Function PicDownload(ByVal LinkAddress As String) As String
        Dim BildName As String
        Dim BildPfad As String
        Dim Teile() As String
        Dim Bilddaten As System.IO.MemoryStream
        Dim downloadClient As WebClient
        Dim Adresse As String
        Dim Nummer As Integer

        ' The address is trimmed for the download, while the file name below is taken from the
        ' untrimmed LinkAddress.
        Adresse = Trim(LinkAddress)
        Try
            ' Same folder rule as in PicInsert: PfadBilder without its last character is the
            ' folder, created after a notice if missing.
            BildPfad = Strings.Left(PfadBilder, Len(PfadBilder) - 1)
            If Dir(BildPfad, FileAttribute.Directory) = "" Then
                MsgBox("Folgendes Verzeichnis wird für das Speichern von Bildern angelegt:" + _
                vbCrLf + vbCrLf + BildPfad, MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal, "Hinweis")
                MkDir(BildPfad)
            End If
            ' The name is the part after the last "/" or "\", so the file stays in the picture folder.
            Teile = Split(Replace(LinkAddress, "\", "/"), "/")
            ' An address ending in "/" or "\" leaves an empty last part and returns at once.
            If Len(Teile(UBound(Teile))) > 0 Then
                BildName = Teile(UBound(Teile))
            Else
                ' An address without a file name counts as a failure, with no message of its own.
                BildName = "!Fehler!"
                Return BildName
            End If
            ' A name that a picture in the folder already has gets a number in front, so none is
            ' overwritten.
            Nummer = 0
            ' With a.gif and 1_a.gif already present, the loop ends at 2_a.gif; each candidate
            ' builds on the original last part, not on the previous candidate.
            Do While File.Exists(BildPfad & "\" & BildName)
                Nummer = Nummer + 1
                BildName = Nummer & "_" & Teile(UBound(Teile))
            Loop

            If Not Adresse.ToLower.StartsWith("http://") And Not Adresse.ToLower.StartsWith("https://") Then Adresse = "http://" + Adresse
            downloadClient = New WebClient()
            ' DownloadData loads the whole response into memory; data that is not an image makes
            ' Image.FromStream throw, and the Catch block reports it.
            Bilddaten = New System.IO.MemoryStream(downloadClient.DownloadData(Adresse))
            PictureBox3.Image = Image.FromStream(Bilddaten)
            'Bild in Verzeichnis speichern
            If Strings.Right(BildName, 4) = ".png" Then
                PictureBox3.Image.Save(Replace(BildPfad + "\" + BildName, "\", "/"), Drawing.Imaging.ImageFormat.Png)
            ElseIf Strings.Right(BildName, 4) = ".gif" Then
                PictureBox3.Image.Save(Replace(BildPfad + "\" + BildName, "\", "/"), Drawing.Imaging.ImageFormat.Gif)
            Else
                PictureBox3.Image.Save(Replace(BildPfad + "\" + BildName, "\", "/"), Drawing.Imaging.ImageFormat.Jpeg)
            End If
            ' Releases the image from the picture box once it is saved, then the stream and the client.
            PictureBox3.Image = Nothing
            Bilddaten.Dispose()
            downloadClient.Dispose()
        Catch ex As Exception
            ' On any error the result starts with "!Fehler!", which PicLinkCheck checks through
            ' the first eight characters, and carries the message after it.
            BildName = "!Fehler!" + ex.Message
        End Try
        ' On success only the file name is returned, without folder; PicLinkCheck joins it to
        ' PfadBilder itself.
        Return BildName
    End Function
    Private Sub CheckBox1Suchen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox1Suchen.Click
        ' When the editor is active, RTextUpdate runs before the option changes.
        If EditorActive Then RTextUpdate()
        If CheckBox1Suchen.Checked = True Then
            ' AuswahlGS1 follows the check state of CheckBox1Suchen after each click.
            AuswahlGS1 = True
        Else
            AuswahlGS1 = False
        End If
    End Sub
    Private Sub CheckBox2Suchen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox2Suchen.Click
        If EditorActive Then RTextUpdate()
        ' AuswahlGS2 mirrors the check state (case-sensitive search).
        If CheckBox2Suchen.Checked = True Then
            AuswahlGS2 = True
        Else
            AuswahlGS2 = False
        End If
    End Sub
    'CM-Texteditor
    Private Sub HGFToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HGFToolStripMenuItem1.Click
        ' On Error Resume Next lets a failing dialog or editor call end the handler quietly.
        On Error Resume Next
        ColorDialog1.AllowFullOpen = False
        ColorDialog1.Color = ColorTranslator.FromHtml("0")
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            ' ColorTranslator.ToHtml gives a color name for named colors and #RRGGBB for others;
            ' the editor applies it as the selection's background color without a prompt.
            AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_SETBACKCOLOR, DHTMLEDLib.OLECMDEXECOPT.OLECMDEXECOPT_DONTPROMPTUSER, ColorTranslator.ToHtml(ColorDialog1.Color))
        End If
    End Sub
    Private Sub ToolStripButtonBackground_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButtonBackground.Click
        ' Hintergrundbild der Seite; PathChange liest es beim Export als "file://" plus Pfad.
        With OpenFileDialog1
            .CheckFileExists = True
            .Filter = "Bilder (*.gif;*.jpg;*.jpeg;*.png;*.bmp)|*.gif;*.jpg;*.jpeg;*.png;*.bmp|Alle Dateien (*.*)|*.*"
            ' The dialog opens in the picture folder.
            .InitialDirectory = PfadBilder
            .FileName = ""
            .Title = "Hintergrundbild"
            If .ShowDialog() = DialogResult.OK Then
                AxDHTMLEdit1.DOM.body.background = "file://" & Replace(.FileName, "/", "\")
            End If
        End With
    End Sub
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        ' Automatisch speichern wie "Speichern", nur ein Buch mit Dateinamen und Änderungen.
        If Len(Dateiname) > 0 And (SaveIt Or AxDHTMLEdit1.IsDirty) Then
            ToolStripButtonSave_Click(sender, e)
        End If
    End Sub
End Class
