' Handles the main window's toolbars and its tree of chapters and documents: status-bar hints,
' moving entries up, down or by drag and drop, back and forward through a list of stored node
' names, switching between tree and search panel, opening, saving and printing books, and
' inserting internal links and font colours into the HTML editor. Most handlers first call
' RTextUpdate while EditorActive is set, so the editor's HTML is stored in RText(RTextPtr) before
' the tree or selection changes. After a change, SaveIt is set and ToolbarUpdate refreshes the
' buttons. Dragging runs ItemDrag, DragEnter, DragOver, then DragDrop or DragLeave, and these
' share dropNode and DragAndDrop.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Number of the link target used by the internal-link button; 0 means no target is set and the
    ''' button does nothing. It is printed with four digits inside the href.
    ''' </summary>
    Private LinkNumber As Short
    ''' <summary>
    ''' Link text inserted by the internal-link button when nothing is selected in the editor.
    ''' </summary>
    Private LinkText As String
    ''' <summary>
    ''' Node names for back and forward navigation, in slots 0 to 19; an empty slot is skipped
    ''' without changing the selection.
    ''' </summary>
    Private TreeMarks(19) As String
    ''' <summary>
    ''' Highest slot that back and forward reach before wrapping around.
    ''' </summary>
    Private TreeCtr As Short
    ''' <summary>
    ''' Current slot in TreeMarks; back and forward move it by one and wrap between 0 and TreeCtr.
    ''' </summary>
    Private TreeSelect As Short
    ''' <summary>
    ''' Holds True or False converted to Short, so True is stored as -1 and False as 0; DragLeave
    ''' only acts when it is nonzero.
    ''' </summary>
    Private DragAndDrop As Short
    ''' <summary>
    ''' Entry being dragged, taken from the drag data; DragLeave selects it again after DragOver has
    ''' moved the selection to the entry under the mouse.
    ''' </summary>
    Private dropNode As TreeNode

    ''' <summary>
    ''' Moves the selected entry up by one place. With an earlier sibling it swaps with it, e.g.
    ''' A(0), B(1), C(2) with C selected gives ToNode B, C is removed and inserted at index 1,
    ''' giving A, C, B. As the first child it leaves its parent and goes just before that parent,
    ''' one level higher.
    ''' </summary>
    Private Sub ToolStripButtonUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonUp.Click
        Dim FromNode As New TreeNode
        Dim ToNode As New TreeNode
        Dim MyIndex As Short

        On Error Resume Next

        ' Flushes the editor first, because RTextUpdate writes the title of the node that is still
        ' selected into the stored text.
        If EditorActive Then
            RTextUpdate()
        End If
        If TreeView1.SelectedNode.SelectedImageIndex = 3 Then
            ' Dokumente haben alle die gleiche Einrückung
            Exit Sub
        End If
        ' The first child of a document has no earlier sibling to swap with and may not leave the
        ' document.
        If IsNothing(TreeView1.SelectedNode.PrevNode) And TreeView1.SelectedNode.Parent.SelectedImageIndex = 3 Then
            ' Ein Dokument, das als erstes kommt kann nicht mehr nach oben geschoben werden
            Exit Sub
        End If
        FromNode = TreeView1.SelectedNode
        If IsNothing(TreeView1.SelectedNode.PrevNode) Then
            ToNode = TreeView1.SelectedNode.Parent
        Else
            ToNode = TreeView1.SelectedNode.PrevNode
        End If
        ' Removing first keeps a later sibling's index unchanged, so ToNode.Index is still the
        ' slot FromNode should take.
        TreeView1.SelectedNode.Remove()
        MyIndex = ToNode.Index
        ToNode.Parent.Nodes.Insert(MyIndex, FromNode)
        ToNode.Parent.Expand()
        ' The removed and reinserted node has to be selected again to stay the current entry.
        TreeView1.SelectedNode = FromNode
        TreeView1.SelectedNode.EnsureVisible()
        SaveIt = True
        ToolbarUpdate()
    End Sub

    ''' <summary>
    ''' Moves the selected entry down by one place. As the last child it goes just after its parent,
    ''' before the parent's next sibling. Otherwise it swaps with its next sibling.
    ''' </summary>
    Private Sub ToolStripButtonDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonDown.Click
        Dim FromNode As New TreeNode
        Dim ToNode As New TreeNode
        Dim MyIndex As Short

        On Error Resume Next

        If EditorActive Then
            RTextUpdate()
        End If
        If TreeView1.SelectedNode.SelectedImageIndex = 3 Then
            ' Dokumente haben alle die gleiche Einrückung
            Exit Sub
        End If
        ' Last child of a parent that is itself last: there is no place further down.
        If IsNothing(TreeView1.SelectedNode.NextNode) And IsNothing(TreeView1.SelectedNode.Parent.NextNode) Then
            ' Nach unten kann nichts mehr verschoben werden.
            Exit Sub
        End If
        If IsNothing(TreeView1.SelectedNode.NextNode) Then
            ' Example: P(0) holding ..., X, followed by Q(1). X is inserted at Q's index 1, giving
            ' P, X, Q at that level.
            FromNode = TreeView1.SelectedNode
            ToNode = TreeView1.SelectedNode.Parent.NextNode
            TreeView1.SelectedNode.Remove()
            MyIndex = ToNode.Index
            ToNode.Parent.Nodes.Insert(MyIndex, FromNode)
            ToNode.Parent.Expand()
            TreeView1.SelectedNode = FromNode
        Else
            ' Swap case: the next sibling N is moved in front of the selected node S, e.g. A, S, N
            ' becomes A, N, S.
            FromNode = TreeView1.SelectedNode.NextNode
            ToNode = TreeView1.SelectedNode
            ' N is selected first because the next line removes whatever is selected.
            TreeView1.SelectedNode = FromNode
            TreeView1.SelectedNode.Remove()
            MyIndex = ToNode.Index
            ToNode.Parent.Nodes.Insert(MyIndex, FromNode)
            ToNode.Parent.Expand()
            ' Selecting S again keeps the entry the user moved as the selection.
            TreeView1.SelectedNode = ToNode
        End If
        SaveIt = True
        ToolbarUpdate()
    End Sub

    ''' <summary>
    ''' Puts the default hint back into the status bar once a menu closes; the MouseEnter handlers
    ''' below each write their own hint there.
    ''' </summary>
    Private Sub frmMain_MenuComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MenuComplete
        ToolStripStatusLabel1.Text = "Drücken Sie F1 um Hilfe zu erhalten"
    End Sub

    ''' <summary>
    ''' Steps back through TreeMarks and selects the node whose Name matches the slot. Below 0 it
    ''' wraps to TreeCtr, e.g. TreeSelect 0 with TreeCtr 5 goes to 5.
    ''' </summary>
    Private Sub ToolStripButtonBack_Click(sender As Object, e As EventArgs) Handles ToolStripButtonBack.Click
        On Error Resume Next
        If EditorActive Then
            RTextUpdate()
        End If
        TreeSelect = TreeSelect - 1
        If TreeSelect < 0 Then
            TreeSelect = TreeCtr
        End If
        If Len(TreeMarks(TreeSelect)) > 0 Then
            Dim searchedNodes As TreeNode()
            ' Nodes.Find with True also searches all nested children; only the first match is
            ' used.
            searchedNodes = TreeView1.Nodes.Find(TreeMarks(TreeSelect), True)
            If UBound(searchedNodes) > -1 Then
                TreeView1.SelectedNode = searchedNodes(0)
            End If
            ' Lets the handlers that react to the new selection run before this handler returns.
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub ToolStripButtonBack_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButtonBack.MouseEnter
        ToolStripStatusLabel1.Text = "Zurück im Verlauf"
    End Sub

    ''' <summary>
    ''' Mirror of the back button: steps forward through TreeMarks and wraps from past TreeCtr to 0,
    ''' e.g. TreeCtr 5 and TreeSelect 5 gives 0.
    ''' </summary>
    Private Sub ToolStripButtonForward_Click(sender As Object, e As EventArgs) Handles ToolStripButtonForward.Click
        On Error Resume Next
        If EditorActive Then
            RTextUpdate()
        End If
        TreeSelect = TreeSelect + 1
        If TreeSelect > TreeCtr Then
            TreeSelect = 0
        End If
        If Len(TreeMarks(TreeSelect)) > 0 Then
            Dim searchedNodes As TreeNode()
            searchedNodes = TreeView1.Nodes.Find(TreeMarks(TreeSelect), True)
            If UBound(searchedNodes) > -1 Then
                TreeView1.SelectedNode = searchedNodes(0)
            End If
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub ToolStripButtonForward_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonForward.MouseEnter
        ToolStripStatusLabel1.Text = "Vorwärts im Verlauf"
    End Sub

    Private Sub ToolStripButtonBold_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonBold.MouseEnter
        ToolStripStatusLabel1.Text = "Text fett darstellen"
    End Sub

    Private Sub ToolStripButtonCopy_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonCopy.MouseEnter
        ToolStripStatusLabel1.Text = "Markiertes Objekt in die Zwischenablage kopieren"
    End Sub

    Private Sub ToolStripButtonCut_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonCut.MouseEnter
        ToolStripStatusLabel1.Text = "Markiertes Objekt löschen und in die Zwischenablage kopieren"
    End Sub

    Private Sub ToolStripButtonDown_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonDown.MouseEnter
        ToolStripStatusLabel1.Text = "Kapitel oder Dokument nach unten verschieben"
    End Sub

    Private Sub ToolStripButtonUp_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonUp.MouseEnter
        ToolStripStatusLabel1.Text = "Kapitel oder Dokument nach oben verschieben"
    End Sub

    Private Sub ToolStripButtonFind_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonFind.MouseEnter
        ToolStripStatusLabel1.Text = "Im Textfenster suchen"
    End Sub

    ''' <summary>
    ''' Switches between the tree and the search panel. The button's own Text is the state: "Suchen"
    ''' means the tree is showing, so the click opens the search panel, and "Inhalt" means the
    ''' reverse. Item 0 of ToolStrip2 is never disabled because both loops start at 1.
    ''' </summary>
    Private Sub ToolStripButtonFlipFlop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonFlipFlop.Click
        Dim ii As Short

        On Error Resume Next

        If EditorActive Then
            RTextUpdate()
        End If
        If ToolStripButtonFlipFlop.Text = "Suchen" Then
            ListView1.Visible = True
            ' Sizes the result column to the left pane, e.g. a splitter distance of 230 gives a
            ' column 200 wide.
            ListView1.Columns(0).Width = SplitContainer1.SplitterDistance - 30
            Label2.Visible = True
            TextBoxSuchen.Visible = True
            ButtonSuchen.Visible = True
            CheckBox1Suchen.Visible = True
            CheckBox2Suchen.Visible = True
            TreeView1.Visible = False
            ToolStripButtonFlipFlop.Text = "Inhalt"
            ToolStripButtonFlipFlop.Image = ImageList1.Images(4)
            ToolStripButtonFlipFlop.ToolTipText = "Inhaltsverzeichnis anzeigen"
            For ii = 1 To ToolStrip2.Items.Count - 1
                ToolStrip2.Items(ii).Enabled = False
            Next
            ' Fills the box with the last search text and selects its characters so that typing
            ' replaces it.
            TextBoxSuchen.Text = Suchtext
            TextBoxSuchen.SelectionLength = Len(Suchtext)
            TextBoxSuchen.Focus()
            If ListView1.Items.Count > 0 Then
                ' With results left from an earlier search, replays a click on the list so the
                ' chosen result is shown again.
                ListView1_Click(sender, e)
                ToolStripButtonIntLinkCopy.Enabled = True
            Else
                ToolStripButtonIntLinkCopy.Enabled = False
            End If
        Else
            ListView1.Visible = False
            Label2.Visible = False
            TextBoxSuchen.Visible = False
            ButtonSuchen.Visible = False
            CheckBox1Suchen.Visible = False
            CheckBox2Suchen.Visible = False
            For ii = 1 To ToolStrip2.Items.Count - 1
                ToolStrip2.Items(ii).Enabled = True
            Next
            TreeView1.Visible = True
            ToolStripButtonFlipFlop.Text = "Suchen"
            ToolStripButtonFlipFlop.Image = ImageList1.Images(6)
            ToolStripButtonFlipFlop.ToolTipText = "Alles durchsuchen"
            ' Scrolls the tree back to the entry that is still selected after the search panel was
            ' showing.
            TreeView1.SelectedNode.EnsureVisible()
        End If
    End Sub

    Private Sub ToolStripButtonFlipFlop_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonFlipFlop.MouseEnter
        ' Reads the same Text state as the click handler, so the hint describes what the next
        ' click does.
        If ToolStripButtonFlipFlop.Text = "Suchen" Then
            ToolStripStatusLabel1.Text = "Alle Kapitel und Dokumente durchsuchen"
        Else
            ToolStripStatusLabel1.Text = "Inhaltsverzeichnis anzeigen"
        End If
    End Sub

    Private Sub ToolStripButtonHelp_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonHelp.MouseEnter
        ToolStripStatusLabel1.Text = "Hilfe anzeigen"
    End Sub

    Private Sub ToolStripButtonHyperlink_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonHyperlink.MouseEnter
        ToolStripStatusLabel1.Text = "Markiertes Objekt als Hyperlink formatieren bzw. Hyperlink einfügen"
    End Sub

    Private Sub ToolStripButtonIndent_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonIndent.MouseEnter
        ToolStripStatusLabel1.Text = "Markiertes Objekt nach rechts einrücken"
    End Sub

    ''' <summary>
    ''' Inserts an internal link at the editor's cursor or over its selection. SelObj is a
    ''' late-bound text range from the editor's DOM, and pasteHTML replaces the range with the built
    ''' anchor.
    ''' </summary>
    Private Sub ToolStripButtonInternalLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonInternalLink.Click
        Dim SelObj As Object
        Dim SelText As String

        ' No link target set.
        If LinkNumber = 0 Then
            Exit Sub
        End If

        SelObj = AxDHTMLEdit1.DOM.selection.createRange()
        ' Example: LinkNumber 42 gives the href "bookme:{{0042}}". Without a selection, LinkText
        ' becomes the link text. With a selection, only its plain text is kept and any formatting
        ' inside it is replaced. Either text is put in as text, so "<" and "&" stay as they are.
        If Len(SelObj.Text) = 0 Then
            SelText = "<A href=" & Chr(34) & "bookme:{{" & Format(LinkNumber, "0000") & "}}" & """" & ">" & TextAlsHtml(LinkText) & "</A>"
        Else
            SelText = "<A href=" & Chr(34) & "bookme:{{" & Format(LinkNumber, "0000") & "}}" & "" & """" & ">" & TextAlsHtml(SelObj.Text) & "</A>"
        End If
        SelObj.pasteHTML(SelText)
        ' Waits until the editor has finished the paste before anything else reads or changes its
        ' content.
        While AxDHTMLEdit1.Busy
            System.Windows.Forms.Application.DoEvents()
        End While
    End Sub

    Private Sub ToolStripButtonInternalLink_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonInternalLink.MouseEnter
        ToolStripStatusLabel1.Text = "Markiertes Objekt als internen Hyerlink formatieren bzw. internen Hyperlink einfügen"
    End Sub

    Private Sub ToolStripButtonItalic_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonItalic.MouseEnter
        ToolStripStatusLabel1.Text = "Text kursiv darstellen"
    End Sub

    Private Sub ToolStripButtonLeft_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonLeft.MouseEnter
        ToolStripStatusLabel1.Text = "Markiertes Objekt linksbündig ausrichten"
    End Sub

    Private Sub ToolStripButtonMiddle_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonMiddle.MouseEnter
        ToolStripStatusLabel1.Text = "Markiertes Objekt zentrieren"
    End Sub

    Private Sub ToolStripButtonNew_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonNew.MouseEnter
        ToolStripStatusLabel1.Text = "Neue Datei erstellen"
    End Sub

    Private Sub ToolStripButtonNewCap_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonNewCap.MouseEnter
        ToolStripStatusLabel1.Text = "Neues Kapitel anlegen"
    End Sub

    Private Sub ToolStripButtonNewDoc_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonNewDoc.MouseEnter
        ToolStripStatusLabel1.Text = "Neues Dokument anlegen"
    End Sub

    Private Sub ToolStripButtonNumber_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonNumber.MouseEnter
        ToolStripStatusLabel1.Text = "Markierten Text nummerieren"
    End Sub

    ''' <summary>
    ''' Opens a book file into the tree. Unsaved changes may be saved first, a copy of the chosen
    ''' file is written next to it, and the file is loaded. Any error inside is passed on and ends
    ''' in a message box.
    ''' </summary>
    Private Sub ToolStripButtonOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonOpen.Click
        Dim result As Short
        Dim i As Short

        ' Stores the editor text before asking about unsaved changes, since RTextUpdate itself
        ' sets SaveIt.
        If EditorActive Then
            RTextUpdate()
        End If
        Try
            If SaveIt Then
                ' No carries on and opens the new file without saving.
                result = MsgBox("Die Datei wurde geändert." & vbCr & vbCr & "Aktuelle Änderungen speichern?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel)
                If result = vbYes Then
                    ' Saving goes through the Save button's handler, so an unnamed book gets the
                    ' Save As dialog.
                    ToolStripButtonSave_Click(sender, New System.EventArgs())
                ElseIf result = vbCancel Then
                    Exit Sub
                End If
            End If
            With OpenFileDialog1
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = "bme"
                .DereferenceLinks = True
                .Filter = "BookME-Dateien (*.bme)|*.bme|Alle Dateien (*.*)|*.*"
                .Multiselect = False
                .RestoreDirectory = True
                .ShowHelp = False
                .ShowReadOnly = False
                .ReadOnlyChecked = False
                .Title = "Öffnen"
                .FileName = ""
                .ValidateNames = True
                If .ShowDialog() = DialogResult.OK Then
                    ' Forward slashes become backslashes so that InStrRev below finds the folder
                    ' part.
                    .FileName = Replace(.FileName, "/", "\")
                    ' Name and password of the book shown now, kept if the password prompt is cancelled.
                    Dim Buch As String = Dateiname, Passwort As String = VPwt
                    ' Cleared before loading so that the check after LadeDatei only reflects a
                    ' prompt cancelled during this load.
                    VPwtAbbruch = False
                    Try
                        If Dir(.FileName) <> "" Then
                            ' Vor dem Überschreiben erst eine Kopie anlegen
                            ' Bei verändertem Text sollte diese die alte Version enthalten
                            i = InStrRev(.FileName, "\")
                            If i > 0 Then
                                If Len(Mid(.FileName, i + 1)) + 10 <= 200 Then
                                    Dateiname = Strings.Left(.FileName, i) & "Kopie von " & Mid(.FileName, i + 1)
                                    My.Computer.FileSystem.CopyFile(.FileName, Dateiname, True)
                                End If
                            End If
                        End If
                        ' VPwt is reset to a fixed 20-character value before the file is loaded.
                        VPwt = New String(Chr(11), 20)
                        ' Dateiname takes the opened path here and replaces the copy path set a
                        ' few lines earlier.
                        Dateiname = .FileName
                        LadeDatei(.FileName, TreeView1)
                        If VPwtAbbruch Then Dateiname = Buch : VPwt = Passwort
                        ' Search results of the old book no longer apply, so the list is cleared
                        ' and the label reset.
                        ListView1.Items.Clear()
                        Label2.Text = "Keine Einträge gefunden"
                        ' The new content is not in edit mode, so later calls to RTextUpdate do
                        ' nothing until editing starts again.
                        EditorActive = False
                        ToolbarUpdate()
                        ' If the two-pane layout button is available, clicking it brings back the
                        ' view with the contents tree and the text window.
                        If ToolStripButtonTwo.Enabled Then
                            ToolStripButtonTwo_Click(sender, e)
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Catch ex As Exception
                        ' Passes the error to the outer Catch, which shows its message; the steps
                        ' after the failing one are skipped.
                        Throw ex
                    End Try
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    Private Sub ToolStripButtonOpen_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonOpen.MouseEnter
        ToolStripStatusLabel1.Text = "Datei öffnen"
    End Sub

    Private Sub ToolStripButtonPaste_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonPaste.MouseEnter
        ToolStripStatusLabel1.Text = "Objekt aus Zwischenablage einfügen"
    End Sub

    Private Sub ToolStripButtonPic_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonPic.MouseEnter
        ToolStripStatusLabel1.Text = "Dialogbox zum Einfügen eines Bildes anzeigen"
    End Sub

    Private Sub ToolStripButtonPoint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonPoint.MouseEnter
        ToolStripStatusLabel1.Text = "Markierten Text auflisten"
    End Sub

    ''' <summary>
    ''' Prints the editor content with the selected entry's text as document title, then gives focus
    ''' back to the editor or the tree, whichever was in use.
    ''' </summary>
    Private Sub ToolStripButtonPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonPrint.Click
        On Error Resume Next
        ' The title is set first and DoEvents lets the editor take it before printing starts.
        AxDHTMLEdit1.DOM.title = TreeView1.SelectedNode.Text
        System.Windows.Forms.Application.DoEvents()
        AxDHTMLEdit1.PrintDocument(True)
        System.Windows.Forms.Application.DoEvents()
        If EditorActive Then
            AxDHTMLEdit1.Focus()
        Else
            TreeView1.Focus()
        End If
    End Sub

    Private Sub ToolStripButtonPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonPrint.MouseEnter
        ToolStripStatusLabel1.Text = "Inhalt des Textfensters drucken"
    End Sub

    Private Sub ToolStripButtonRedo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonRedo.MouseEnter
        ToolStripStatusLabel1.Text = "Letzte Aktion wiederholen"
    End Sub

    Private Sub ToolStripButtonRight_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonRight.MouseEnter
        ToolStripStatusLabel1.Text = "Markiertes Objekt rechtsbündig ausrichten"
    End Sub

    ''' <summary>
    ''' Stores the editor's HTML, then saves under the current name, or asks for a name through the
    ''' Save As handler when Dateiname is empty.
    ''' </summary>
    Private Sub ToolStripButtonSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonSave.Click
        On Error Resume Next
        If EditorActive Then
            RTextUpdate()
        End If
        If Dateiname = "" Then
            SpeichernUnterToolStripMenuItem_Click(sender, e)
        Else
            DateiSpeichern(Dateiname)
        End If
        ToolbarUpdate()
    End Sub

    Private Sub ToolStripButtonSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonSave.MouseEnter
        ToolStripStatusLabel1.Text = "BookME-Datei speichern"
    End Sub

    Private Sub ToolStripButtonTable_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonTable.MouseEnter
        ToolStripStatusLabel1.Text = "An aktueller Cursorposition eine Tabelle einfügen"
    End Sub

    Private Sub ToolStripButtonUndent_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonUndent.MouseEnter
        ToolStripStatusLabel1.Text = "Markiertes Objekt nach links einrücken"
    End Sub

    Private Sub ToolStripButtonUnderline_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonUnderline.MouseEnter
        ToolStripStatusLabel1.Text = "Text unterstrichen darstellen"
    End Sub

    Private Sub ToolStripButtonUndo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonUndo.MouseEnter
        ToolStripStatusLabel1.Text = "Letzte Aktion rückgängig machen"
    End Sub

    Private Sub ToolStripButtonOne_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonOne.MouseEnter
        ToolStripStatusLabel1.Text = "Nur das Textfenster anzeigen"
    End Sub

    Private Sub ToolStripButtonTwo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonTwo.MouseEnter
        ToolStripStatusLabel1.Text = "Das Inhaltsverzeichnis und das Textfenster anzeigen"
    End Sub

    Private Sub ToolStrip1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStrip1.MouseEnter
        ToolStripStatusLabel1.Text = "Drücken Sie F1 um Hilfe zu erhalten"
    End Sub

    Private Sub ToolStrip2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStrip2.MouseEnter
        ToolStripStatusLabel1.Text = "Drücken Sie F1 um Hilfe zu erhalten"
    End Sub

    Private Sub ToolStrip3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStrip3.MouseEnter
        ToolStripStatusLabel1.Text = "Drücken Sie F1 um Hilfe zu erhalten"
    End Sub

    ''' <summary>
    ''' A double-click may change the entry, so pending editor text is stored first.
    ''' </summary>
    Private Sub TreeView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.DoubleClick
        If EditorActive Then
            RTextUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Completes a Ctrl-drag within the tree. A drop on empty space appends the entry at the top
    ''' level. A drop onto an entry with image index 3 or 4 makes it that entry's last child. A drop
    ''' onto index 5 puts it just before that entry at the same level.
    ''' </summary>
    Private Sub TreeView1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragDrop
        Dim targetNode As TreeNode
        Dim Ziel As TreeNode

        On Error Resume Next
        ' Das aktuell ausgewählte Objekt
        If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
            Exit Sub
        End If
        dropNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
        ' Das Zielobjekt
        targetNode = TreeView1.GetNodeAt(TreeView1.PointToClient(New Point(e.X, e.Y)))
        ' Onto itself, into its own branch or onto an entry that takes no drop, the entry stays
        ' where it is, as when the drag leaves the tree.
        Ziel = targetNode
        ' Climbs from the target to the root; Ziel ends as dropNode only if the target is the
        ' dragged entry or lies inside its branch, and as Nothing otherwise.
        Do Until Ziel Is Nothing Or Ziel Is dropNode
            Ziel = Ziel.Parent
        Loop
        If Not Ziel Is Nothing Or (Not targetNode Is Nothing AndAlso (targetNode.SelectedImageIndex < 3 Or targetNode.SelectedImageIndex > 5)) Then
            TreeView1_DragLeave(sender, e)
            Exit Sub
        End If
        ' Das alte Objekt aus seiner bisherigen Position nehmen:
        dropNode.Remove()
        ' Das ausgewählte Objekt wird dem Zielobjekt hinzugefügt:
        If targetNode Is Nothing Then
            TreeView1.Nodes.Add(dropNode)
        Else
            ' Wenn es sich um ein Dokument oder Unterkapitel handelt, dann als neues 
            ' Unterkapitel hinzufügen.
            If targetNode.SelectedImageIndex = 3 Or targetNode.SelectedImageIndex = 4 Then
                targetNode.Nodes.Add(dropNode)
            ElseIf targetNode.SelectedImageIndex = 5 Then
                ' Wenn es sich um ein Kapitel handelt, dann in gleicher Ebene vor das Kapitel setzen
                ' An entry at the top level has no parent: the tree's own list takes the new one.
                Call If(targetNode.Parent Is Nothing, TreeView1.Nodes, targetNode.Parent.Nodes).Insert(targetNode.Index, dropNode)
            End If
        End If
        dropNode.EnsureVisible()
        TreeView1.SelectedNode = dropNode
        ' Cleared so that a DragLeave arriving after the drop does not move the selection again.
        DragAndDrop = 0
        SaveIt = True
        ToolbarUpdate()
    End Sub

    ''' <summary>
    ''' Allows a move only for tree entries while exactly the left button and Ctrl are held; any
    ''' other combination leaves the effect unset.
    ''' </summary>
    Private Sub TreeView1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragEnter

        On Error Resume Next

        ' Only the left mouse button plus Ctrl and nothing else moves. If Shift or Alt is also
        ' held, the drag is ignored. Mono's KeyState is always 0, so both are read directly.
        If Control.MouseButtons <> MouseButtons.Left Or Control.ModifierKeys <> Keys.Control Then
            ' CTRL-Taste wurde bei der Bewegung des Objektes nicht gedrückt
            Exit Sub
        End If
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
            e.Effect = DragDropEffects.Move
            ' True and False are stored as -1 and 0 in this Short field.
            DragAndDrop = True
        Else
            e.Effect = DragDropEffects.None
            DragAndDrop = False
        End If
    End Sub

    ''' <summary>
    ''' Ends a drag that did not drop: the dragged entry is selected and scrolled into view again,
    ''' since DragOver moved the selection to whatever was under the mouse.
    ''' </summary>
    Private Sub TreeView1_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.DragLeave
        On Error Resume Next
        ' Mausbewegung beendet (oder außerhalb der TreeView)

        If DragAndDrop = 0 Then
            ' Null ist False und gleichzeitig True. Darum eine Sonderbehandlung, wenn kein DragAndDrop stattgefunden hat
            Exit Sub
        End If
        TreeView1.SelectedNode = dropNode
        TreeView1.SelectedNode.EnsureVisible()
        DragAndDrop = False
    End Sub

    ''' <summary>
    ''' Gives feedback while dragging: the entry under the mouse is selected, and a move is allowed
    ''' unless that entry is the dragged one or lies inside its branch.
    ''' </summary>
    Private Sub TreeView1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragOver
        Dim targetPoint As Point
        Dim targetNode As TreeNode
        Dim myTreeview As TreeView

        On Error Resume Next
        If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
            'Kein Objekt in der Zwischenablage enthalten
            Exit Sub
        End If

        If Control.MouseButtons <> MouseButtons.Left Or Control.ModifierKeys <> Keys.Control Then
            ' CTRL-Taste wurde bei der Bewegung des Objektes nicht gedrückt
            Exit Sub
        End If

        ' Zielobjekt ermitteln:
        myTreeview = CType(sender, TreeView)
        targetPoint = myTreeview.PointToClient(New Point(e.X, e.Y))
        targetNode = TreeView1.GetNodeAt(targetPoint)

        ' Nothing to do while the mouse is still over the entry already selected.
        If TreeView1.SelectedNode Is targetNode Then
            ' Das Zielobjekt ist mit dem ausgewählten Objekt identisch
            Exit Sub
        End If
        ' Zielobjekt ist nicht mit dem ausgewählten Objekt identisch, also ist der Bewegungsvorgang noch nicht
        ' abgeschlossen
        ' Over empty space the selection stays: Mono's TreeView fails without a selected node.
        If targetNode IsNot Nothing Then TreeView1.SelectedNode = targetNode
        dropNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

        ' Zielobjekt darf kein Unterobjekt des ausgewählten Objektes sein:
        ' Wenn das Zielobjekt ein Unterobjekt des ausgewählten Objektes ist, dann die Bewegung NICHT zulassen:
        While (targetNode IsNot Nothing)
            If targetNode Is dropNode Then
                e.Effect = DragDropEffects.None
                Exit Sub
            End If
            targetNode = targetNode.Parent
        End While
        e.Effect = DragDropEffects.Move
    End Sub

    ''' <summary>
    ''' Starts the drag with the node itself as data, which the other drag handlers read back under
    ''' the TreeNode format name.
    ''' </summary>
    Private Sub TreeView1_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles TreeView1.ItemDrag
        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' Ctrl+X is swallowed; F2 renames the entry through the menu handler; F5 opens hyperlink
    ''' editing by calling the editor's double-click handler.
    ''' </summary>
    Private Sub TreeView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView1.KeyDown
        If e.Control = True And e.KeyCode = Keys.X Then
            ' Keine Anpassung des RText nach dem Löschen
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.F2 Then
            ' Umbenennen oder neu benennen eines Kapitels oder Dokumentes
            KapitelOderDokumentUmbenennenToolStripMenuItem_Click(sender, e)
        ElseIf e.KeyCode = Keys.F5 Then
            ' Hyperlink bearbeiten
            AxDHTMLEdit1_ondblclick(AxDHTMLEdit1, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Selects the entry under the mouse for any button, after storing the editor text under the
    ''' old entry. A click on empty space leaves no selection.
    ''' </summary>
    Private Sub TreeView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseDown
        If EditorActive Then
            RTextUpdate()
        End If
        TreeView1.SelectedNode = TreeView1.GetNodeAt(e.X, e.Y)
        If TreeView1.SelectedNode Is Nothing Then
            ToolStripButtonUp.Enabled = False
            ToolStripButtonDown.Enabled = False
        ElseIf TreeView1.SelectedNode.Name = "K00011" Then
            ToolStripButtonUp.Enabled = False
            ToolStripButtonDown.Enabled = False
        Else
            ToolStripButtonUp.Enabled = True
            ToolStripButtonDown.Enabled = True
        End If
    End Sub

    Private Sub TreeView1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.MouseEnter
        ToolStripStatusLabel1.Text = "Verschieben eines Dokumentes: STRG- und linke Maustaste gedrückt halten, an die gewünschten Stelle ziehen und linke Maustaste loslassen."
    End Sub

    Private Sub ListView1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.MouseEnter
        ToolStripStatusLabel1.Text = "Liste aller gefundenen Kapitel und Dokumente"
    End Sub

    ''' <summary>
    ''' Lets the user pick from the basic colours and applies the colour to the editor selection;
    ''' ToHtml gives the HTML colour string the command takes.
    ''' </summary>
    Private Sub ToolStripButtonFontColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonFontColor.Click
        On Error Resume Next
        ColorDialog1.AllowFullOpen = False
        ColorDialog1.Color = ColorTranslator.FromHtml("0")
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_SETFORECOLOR, DHTMLEDLib.OLECMDEXECOPT.OLECMDEXECOPT_DONTPROMPTUSER, ColorTranslator.ToHtml(ColorDialog1.Color))
        End If
    End Sub

    Private Sub ToolStripButtonFontColor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonFontColor.MouseEnter
        ToolStripStatusLabel1.Text = "Textfarbe auswählen"
    End Sub

    ''' <summary>
    ''' Swallows key presses whose character code is 0; all other keys reach the font box.
    ''' </summary>
    Private Sub ToolStripComboBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripComboBox1.KeyPress
        If Asc(e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub ToolStripComboBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.MouseEnter
        ToolStripStatusLabel1.Text = "Schriftart auswählen"
    End Sub

    ''' <summary>
    ''' Same as for the font box: characters with code 0 are swallowed.
    ''' </summary>
    Private Sub ToolStripComboBox2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripComboBox2.KeyPress
        If Asc(e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub ToolStripComboBox2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.MouseEnter
        ToolStripStatusLabel1.Text = "Schriftgröße auswählen"
    End Sub

    Private Sub Label1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.MouseEnter
        ToolStripStatusLabel1.Text = "Drücken Sie F1 um Hilfe zu erhalten"
    End Sub

    Private Sub PictureBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseEnter
        ToolStripStatusLabel1.Text = "www.dravitia.com"
    End Sub

    ''' <summary>
    ''' Copies the editor's HTML back into the text slot RTextPtr and turns the editor into browse
    ''' mode, filling in placeholders on the way. It does nothing unless EditorActive is set, and it
    ''' runs before the tree selection changes because the selected entry's text becomes the title.
    ''' </summary>
    Private Sub RTextUpdate()
        ' RText vor dem LoadXML-Aufruf updaten
        ' RTextPtr zeigt auf den Inhalt vorhandenen Textes, dieser wird aktualisiert.

        On Error Resume Next
        If EditorActive Then
            ' Waits until the editor is idle so that DocumentHTML holds its finished content.
            While AxDHTMLEdit1.Busy
                System.Windows.Forms.Application.DoEvents()
            End While
            EditorActive = False
            ToolStripStatusLabel2.Text = "Browser aktiv"
            RText(RTextPtr) = AxDHTMLEdit1.DocumentHTML
            AxDHTMLEdit1.BrowseMode = True
            ' The placeholders are filled in only in the stored text, after the HTML has been
            ' read.
            RText(RTextPtr) = Replace(RText(RTextPtr), "[Titel]", TreeView1.SelectedNode.Text)
            ' Replaces only the first empty title tag, with case ignored (start 1, count 1).
            RText(RTextPtr) = Replace(RText(RTextPtr), "<title></title>", "<title>" & TreeView1.SelectedNode.Text & "</title>", 1, 1, Microsoft.VisualBasic.CompareMethod.Text)
            ' [Datum] becomes the full weekday, day, short month name and four-digit year, and
            ' [Zeit] a 24-hour time.
            RText(RTextPtr) = Replace(RText(RTextPtr), "[Datum]", Format(Now, "dddd, d. MMM yyyy"))
            RText(RTextPtr) = Replace(RText(RTextPtr), "[Zeit]", Format(Now, "HH:mm:ss"))
            RText(RTextPtr) = Replace(RText(RTextPtr), "[Autor]", Autor)
            ' A title that still reads "Kapitel" is also renamed to the entry's text, once and
            ' with case ignored.
            RText(RTextPtr) = Replace(RText(RTextPtr), "<title>Kapitel</title>", "<title>" & TreeView1.SelectedNode.Text & "</title>", 1, 1, Microsoft.VisualBasic.CompareMethod.Text)
            ' Marked as changed on every call, even when nothing was edited.
            SaveIt = True
            ToolbarUpdate()
        End If
    End Sub
End Class
