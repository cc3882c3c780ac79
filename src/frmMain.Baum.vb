Imports DHTMLEDLib

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Holds a node name; the delete handler empties it whenever a chapter or document is removed.
	''' </summary>
	Dim TreeViewNodeKopie As String

	''' <summary>
	''' Opens the table dialog modally; the context menu entry for a new table reuses this handler.
	''' </summary>
	Private Sub ToolStripButtonTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonTable.Click
		frmTabelleEinfügen.ShowDialog()
	End Sub

	''' <summary>
	''' Records a navigation history in TreeMarks, which is used as a ring. TreeCtr points at the
	''' newest mark and TreeSelect follows it. Nodes with an empty name are ignored. Clicking the
	''' node that is already the newest mark adds nothing. With UBound(TreeMarks) = 9 and TreeCtr =
	''' 9, the next click writes slot 0 and overwrites the oldest entry.
	''' </summary>
	Private Sub TreeView1_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
		If Len(e.Node.Name) > 0 Then
			If TreeMarks(TreeCtr) = e.Node.Name Then Exit Sub
			TreeCtr = TreeCtr + 1
			If TreeCtr > UBound(TreeMarks) Then TreeCtr = 0
			TreeMarks(TreeCtr) = e.Node.Name
			TreeSelect = TreeCtr
		End If
	End Sub

	''' <summary>
	''' Resets the book to a single root node and one blank text. Node names are "K", then the
	''' four-digit RText index, then a type digit. K00011 is index 1 with digit 1, the root.
	''' </summary>
	Sub InitTree()
		Dim TreeNode1 As New TreeNode
		Dim i As Int16

		' Clearing between BeginUpdate and EndUpdate removes all old nodes without repainting each
		' removal.
		TreeView1.BeginUpdate()
		TreeView1.Nodes.Clear()
		TreeView1.EndUpdate()

		With TreeNode1
			.Text = "Einleitung"
			.Name = "K00011"
			.ImageIndex = 0
			' Selected images sit three places after the normal image, as in the rest of the tree
			' code, so image 0 uses 3.
			.SelectedImageIndex = .ImageIndex + 3
		End With
		TreeView1.Nodes.Add(TreeNode1)
		' Discards every stored text. Index 0 stays unused because nextKey searches free slots
		' from 1.
		ReDim RText(1)
		RText(1) = LeereSeite
		' No unsaved changes and no open editor, so ToolbarUpdate disables saving and the edit
		' buttons.
		SaveIt = False
		EditorActive = False
		ToolbarUpdate()
		' Empties the whole history, then makes the root its only entry at slot 0.
		For i = 0 To UBound(TreeMarks)
			TreeMarks(i) = ""
		Next i
		TreeCtr = 0
		TreeSelect = 0
		TreeMarks(0) = "K00011"
	End Sub

	''' <summary>
	''' Finds an RText slot for a new node, fills it from the chapter or document template, and
	''' returns the node name built from the slot. A slot holding exactly two Chr(11) is free, which
	''' is how the delete code marks texts. The first free slot from 1 is reused; otherwise the
	''' array grows by one.
	''' </summary>
	Public Function nextKey(ByVal newnode As TreeNode) As String
		Dim Vorlage As String
		Dim LeererText As String
		Dim i As Int16
		Dim Neuadr As Int16
		Dim Dateikanal As Integer
		Dim nn As String

		Neuadr = 0
		LeererText = StrDup(2, Chr(11))
		For i = 1 To UBound(RText)
			If RText(i) = LeererText Then
				Neuadr = i
				Exit For
			End If
		Next i
		' No free slot, so the array grows. Example: UBound 5 gives slot 6 and, for a chapter, the
		' name "K00062".
		If Neuadr = 0 Then
			' The name has only four digits, so at most 9999 texts fit. "Stop" is returned instead
			' of a name, and callers have to check for it.
			If UBound(RText) + 1 > 9999 Then
				nextKey = "Stop"
				Exit Function
			Else
				Neuadr = UBound(RText) + 1
				ReDim Preserve RText(Neuadr)
			End If
		End If
		' Image 1 marks a chapter, with type digit 2; any other image makes a document, with digit
		' 3.
		If newnode.ImageIndex = 1 Then
			nn = "K" & Format(Neuadr, "0000") & "2"
			' Without a selected template the slot gets a blank page.
			If Kapitelvorlage = "Keine ausgewählt" Then
				RText(Neuadr) = LeereSeite
				nextKey = nn
				Exit Function
			Else
				' Dir returns "" for a missing file; the user is told, and the node still gets a
				' blank page and its name.
				If Dir(PfadVorlagen & Kapitelvorlage) = "" Then
					MsgBox("Die Formatvorlage '" & Kapitelvorlage & "' wurde verschoben oder gelöscht." & vbCrLf & vbCrLf & "Passen Sie die Einstellung in den Optionen an.", MsgBoxStyle.Information, "Hinweis")
					RText(Neuadr) = LeereSeite
					nextKey = nn
					Exit Function
				End If
			End If
			' Reads the whole template file into one string.
			Dateikanal = FreeFile()
			FileOpen(Dateikanal, PfadVorlagen & Kapitelvorlage, OpenMode.Input)
			Vorlage = InputString(Dateikanal, LOF(Dateikanal))
			FileClose(Dateikanal)
			Vorlage = Replace(Vorlage, "[Titel]", "[Neues Kapitel]")
		Else
			nn = "K" & Format(Neuadr, "0000") & "3"
			If Dokumentenvorlage = "Keine ausgewählt" Then
				RText(Neuadr) = LeereSeite
				nextKey = nn
				Exit Function
			Else
				If Dir(PfadVorlagen & Dokumentenvorlage) = "" Then
					MsgBox("Die Formatvorlage '" & Dokumentenvorlage & "' wurde verschoben oder gelöscht." & vbCrLf & vbCrLf & "Passen Sie die Einstellung in den Optionen an.", MsgBoxStyle.Information, "Hinweis")
					RText(Neuadr) = LeereSeite
					nextKey = nn
					Exit Function
				End If
			End If
			Dateikanal = FreeFile()
			FileOpen(Dateikanal, PfadVorlagen & Dokumentenvorlage, OpenMode.Input)
			Vorlage = InputString(Dateikanal, LOF(Dateikanal))
			FileClose(Dateikanal)
			Vorlage = Replace(Vorlage, "[Titel]", "[Neues Dokument]")
		End If

		' The remaining placeholders are filled for both chapters and documents. The date uses
		' long weekday and short month names in the current culture.
		Vorlage = Replace(Vorlage, "[Datum]", Format(Now, "dddd, d. MMM yyyy"))
		Vorlage = Replace(Vorlage, "[Zeit]", Format(Now, "HH:mm:ss"))
		Vorlage = Replace(Vorlage, "[Autor]", Autor)
		' Standardschrift holds the base font size in its first character and an index into
		' FontNames in its last. Example: "3…2" gives size 3 and FontNames(2). Only one digit is
		' read for each.
		Dim StandardVorlage As String = "<basefont size=""" & Microsoft.VisualBasic.Left(Standardschrift, 1) & """ face=""" & FontNames(Val(Microsoft.VisualBasic.Right(Standardschrift, 1))) & """>"
		Vorlage = Replace(Vorlage, "[Standardschrift]", StandardVorlage)
		' Lets templates refer to files in the program's own folder.
		Vorlage = Replace(Vorlage, "[PgmPfad]", My.Application.Info.DirectoryPath)

		' The filled template is stored only after every replacement, so the slot never holds a
		' half-filled text.
		RText(Neuadr) = Vorlage
		nextKey = nn

	End Function

	''' <summary>
	''' Opens the website; any failure to start it shows a notice instead of an error.
	''' </summary>
	Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
		Try
			SystemOeffnen("http://www.softwarehaus.example")
		Catch ex As Exception
			MsgBox("Der Browser für den Internet-Zugriff konnte nicht gestartet werden.", MsgBoxStyle.Information, "Hinweis")
		End Try
	End Sub

	''' <summary>
	''' Handles hyperlinks in browse mode. First it cancels the default action on anchors so the
	''' editor does not navigate. Internal links carry "bookme:{{" followed by a four-digit RText
	''' index. Such a link selects the matching tree node, shows its text and adds it to the
	''' TreeMarks history. Other links are passed to SystemOeffnen.
	''' </summary>
	Private Sub AxDHTMLEdit1_onmouseup(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxDHTMLEdit1.onmouseup
		If AxDHTMLEdit1.DOM.parentWindow.event.srcElement.tagName = "A" Then AxDHTMLEdit1.DOM.parentWindow.event.returnValue = False

		Dim HTMLSource As String
		Dim HrefStart As Integer
		Dim Url As String

		Try
			If AxDHTMLEdit1.BrowseMode Then
				If AxDHTMLEdit1.DOM.parentWindow.event.srcElement.tagName <> "A" Then Exit Sub
				AxDHTMLEdit1.DOM.parentWindow.event.returnValue = False
				If InStr(AxDHTMLEdit1.DOM.parentWindow.event.srcElement.outerHTML, "bookme:{{") > 0 Then
					HTMLSource = AxDHTMLEdit1.DOM.parentWindow.event.srcElement.outerHTML
					HrefStart = InStr(HTMLSource, "bookme:{{")
					' Takes the four characters after the nine-character marker. Example: href
					' "bookme:{{0012}}" gives "0012", which matches K00122 or K00123.
					Url = Mid(HTMLSource, HrefStart + 9, 4)
					Dim nn As String = ""
					Cursor.Current = Cursors.WaitCursor
					' Each root is searched in turn, stopping at the first hit; nn stays "" when
					' no node uses that index.
					For Each cNode As TreeNode In TreeView1.Nodes
						AlleNodesDurchsuchen(cNode, Url, nn)
						If Len(nn) > 0 Then Exit For
					Next
					Cursor.Current = Cursors.Default
					If nn = "" Then
						MsgBox("Der interne Hyperlink enthält keine gültige Adresse." & vbCr & vbCr & "Eventuell wurde das betreffende Kapitel oder Dokument gelöscht.")
						Exit Sub
					End If
					Dim FoundNodes() As TreeNode
					' Find searches the whole tree for the exact name; taking the first match
					' suffices.
					FoundNodes = TreeView1.Nodes.Find(nn, True)
					If UBound(FoundNodes) > -1 Then
						TreeView1.SelectedNode = FoundNodes(0)
						TreeView1.SelectedNode.EnsureVisible()
						' Val("0012") is 12, so the texts are addressed by the same index that the
						' name holds.
						RTextPtr = Val(Url)
						AxDHTMLEdit1.DocumentHTML = RText(RTextPtr)
						' Pumps messages until the control has loaded the new HTML, so Refresh
						' shows the finished page.
						Do While AxDHTMLEdit1.Busy
							Application.DoEvents()
						Loop
						AxDHTMLEdit1.Refresh()
						' Same ring step as a tree click, but without the check for a repeated
						' node.
						TreeCtr = TreeCtr + 1
						If TreeCtr > UBound(TreeMarks) Then TreeCtr = 0
						TreeMarks(TreeCtr) = TreeView1.SelectedNode.Name
						TreeSelect = TreeCtr
					End If
				Else
					' An external address is taken as the text between the first and second double
					' quote in the anchor's HTML.
					HTMLSource = AxDHTMLEdit1.DOM.parentWindow.event.srcElement.outerHTML
					Dim i As Integer
					For i = 1 To Len(HTMLSource)
						If Mid(HTMLSource, i, 1) = """" Then Exit For
					Next
					HrefStart = i + 1
					If HrefStart = 2 Then
						MsgBox("Der Hyperlink enthält keine gültige Adresse.")
						Exit Sub
					End If
					For i = HrefStart To Len(HTMLSource)
						If Mid(HTMLSource, i, 1) = """" Then Exit For
					Next
					Url = Mid(HTMLSource, HrefStart, i - HrefStart)
					If Len(Url) > 7 Then
						If LCase(Microsoft.VisualBasic.Left(Url, 7)) = "file://" Then Url = """" & Mid(Url, 8) & """"
						SystemOeffnen(Url)
					End If
				End If
			End If
		Catch ex As Exception
			MsgBox("Der Hyperlink enthält keine gültige Adresse.")
		End Try
	End Sub

	''' <summary>
	''' Depth-first search for the first node whose characters 2 to 5 equal u. The result comes back
	''' through nn, which has to be empty on entry. The children of a matching node are not
	''' searched.
	''' </summary>
	Sub AlleNodesDurchsuchen(ByRef n As TreeNode, ByRef u As String, ByRef nn As String)
		If Mid(n.Name, 2, 4) = u Then
			nn = n.Name
		Else
			For Each fNode As TreeNode In n.Nodes
				AlleNodesDurchsuchen(fNode, u, nn)
				If Len(nn) > 0 Then Exit For
			Next
		End If
	End Sub

	''' <summary>
	''' Adds the chapters (type digit 2) and documents (digit 3) in n and every descendant to k and
	''' d. Callers set both counters beforehand.
	''' </summary>
	Sub DocUndKapZählen(ByRef n As TreeNode, ByRef k As Int16, ByRef d As Int16)
		If Microsoft.VisualBasic.Right(n.Name, 1) = "2" Then
			k = k + 1
		ElseIf Microsoft.VisualBasic.Right(n.Name, 1) = "3" Then
			d = d + 1
		End If
		For Each fNode As TreeNode In n.Nodes
			DocUndKapZählen(fNode, k, d)
		Next
	End Sub

	''' <summary>
	''' Runs a full search. The results fill ListView1 in tree order, the first result is selected,
	''' and copying an internal link is enabled only when something was found.
	''' </summary>
	Private Sub ButtonSuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSuchen.Click
		If EditorActive Then RTextUpdate()
		Suchtext = TextBoxSuchen.Text
		ListView1.Items.Clear()
		Cursor.Current = Cursors.WaitCursor
		For Each n As TreeNode In TreeView1.Nodes
			SucheText(n)
		Next
		Cursor.Current = Cursors.Default
		If ListView1.Items.Count = 0 Then
			Label2.Text = "Kein Eintrag gefunden"
			ToolStripButtonIntLinkCopy.Enabled = False
			MsgBox("Der Suchvorgang ist abgeschlossen.", MsgBoxStyle.Information, "Hinweis")
		Else
			Select Case ListView1.Items.Count
				Case 1 : Label2.Text = "1 Eintrag gefunden"
				' Str puts a leading space before a positive number, so five hits read " 5
				' Einträge gefunden".
				Case Is > 1 : Label2.Text = Str(ListView1.Items.Count) & " Einträge gefunden"
			End Select
			ListView1.Items(0).Selected = True
			ToolStripButtonIntLinkCopy.Enabled = True
		End If
	End Sub


	''' <summary>
	''' A node matches when its title holds Suchtext; otherwise its text without HTML tags is
	''' checked. AuswahlGS2 makes the comparison binary, which is case-sensitive. AuswahlGS1 passes
	''' the first hit's position and length to Checkit, whose result decides. Only the first
	''' occurrence is checked, and a title hit means the body is not searched.
	''' </summary>
	Private Sub SucheText(ByVal n As TreeNode)
		Dim Gefunden As Boolean = False
		Dim n1 As Integer
		Dim Vergleich As CompareMethod
		Dim Bild As Int16
		Dim Text As String

		If AuswahlGS2 Then
			Vergleich = CompareMethod.Binary
		Else
			Vergleich = CompareMethod.Text
		End If
		Text = n.Text
		n1 = InStr(1, Text, Suchtext, Vergleich)
		If n1 > 0 Then
			If AuswahlGS1 Then
				Gefunden = Checkit(Text, n1, Len(Suchtext))
			Else
				Gefunden = True
			End If
		Else
			' The non-greedy pattern with Singleline also removes tags that span lines. Example:
			' "<b>Wort</b>" becomes "Wort". Only &nbsp; is turned back into a space; other
			' entities stay as written.
			Text = System.Text.RegularExpressions.Regex.Replace(RText(Val(Mid(n.Name, 2, 4))), "<.*?>", String.Empty, System.Text.RegularExpressions.RegexOptions.Singleline)
			Text = Replace(Text, "&nbsp;", " ")
			n1 = InStr(1, Text, Suchtext, Vergleich)
			If n1 > 0 Then
				If AuswahlGS1 Then
					Gefunden = Checkit(Text, n1, Len(Suchtext))
				Else
					Gefunden = True
				End If
			End If
		End If

		If Gefunden Then
			' The type digit minus one gives the list image: root 0, chapter 1, document 2. The
			' item Name keeps the node name for later lookups.
			Bild = Val(Microsoft.VisualBasic.Right(n.Name, 1)) - 1
			Dim ListItem As New ListViewItem(n.Text, Bild)
			ListItem.Name = n.Name
			ListView1.Items.AddRange(New ListViewItem() {ListItem})
		End If

		For Each fNode As TreeNode In n.Nodes
			SucheText(fNode)
		Next
	End Sub

	''' <summary>
	''' Deletes the selected chapter or document after asking. Its texts are marked free with two
	''' Chr(11), which nextKey reuses. A chapter with descendants frees every text below it through
	''' InitRText. Any name not ending in 2 is handled as a document. Afterwards the search results
	''' are cleared and the book is marked as changed.
	''' </summary>
	Private Sub KapitelOderDokumentLöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KapitelOderDokumentLöschenToolStripMenuItem.Click
		If TreeView1.SelectedNode Is Nothing Then Exit Sub
		If TreeView1.SelectedNode.IsEditing Then Exit Sub

		Dim Antwort As Int16
		Dim AnzahlNodes As Int16
		Dim NeuNr As Int16

		Try
			If Microsoft.VisualBasic.Right(TreeView1.SelectedNode.Name, 1) = "2" Then
				' GetNodeCount(True) counts all descendants, not only direct children, and this
				' count chooses the wording of the question.
				AnzahlNodes = TreeView1.SelectedNode.GetNodeCount(True)
				If AnzahlNodes > 0 Then
					Antwort = MsgBox("Das Kapitel und alle darin enthaltenen Dokumente werden gelöscht." & vbCr & vbCr & "Wollen Sie fortfahren?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
				Else
					Antwort = MsgBox("Wollen Sie das Kapitel wirklich löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
				End If
				If Antwort = MsgBoxResult.No Then Exit Sub
				If AnzahlNodes = 0 Then
					' Characters 2 to 5 are the RText index; K00122 gives 12.
					NeuNr = Val(Mid(TreeView1.SelectedNode.Name, 2, 4))
					RText(NeuNr) = StrDup(2, Chr(11))
					TreeView1.SelectedNode.Remove()
				Else
					InitRText(TreeView1.SelectedNode)
					TreeView1.SelectedNode.Remove()
				End If

			Else
				Antwort = MsgBox("Wollen Sie das Dokument wirklich löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
				If Antwort = MsgBoxResult.No Then Exit Sub
				NeuNr = Val(Mid(TreeView1.SelectedNode.Name, 2, 4))
				RText(NeuNr) = StrDup(2, Chr(11))
				TreeView1.SelectedNode.Remove()
			End If
			ListView1.Items.Clear()
			Label2.Text = "Keine Einträge gefunden"
			TreeViewNodeKopie = ""
			SaveIt = True
			ToolbarUpdate()
			TreeView1.Focus()
		Catch ex As Exception
			MsgBox("Beim Löschen ist ein Fehler aufgetreten.", MsgBoxStyle.Information, "Hinweis")
		End Try

	End Sub

	''' <summary>
	''' Marks the text of n and of every descendant as free.
	''' </summary>
	Sub InitRText(ByRef n As TreeNode)
		RText(Val(Mid(n.Name, 2, 4))) = StrDup(2, Chr(11))
		For Each fNode As TreeNode In n.Nodes
			InitRText(fNode)
		Next
	End Sub


	Private Sub ToolStripButtonErweitern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonErweitern.Click
		' Errors are skipped; with no nodes, Nodes(0) throws and the remaining steps still run.
		On Error Resume Next
		If TreeView1.Nodes(0).GetNodeCount(True) = 1 Then Exit Sub
		' Suppresses repainting while the expansion recurses through every branch.
		TreeView1.BeginUpdate()
		For Each n As TreeNode In TreeView1.Nodes
			TreeErweitern(n)
		Next
		TreeView1.EndUpdate()
		If TreeView1.SelectedNode IsNot Nothing Then TreeView1.SelectedNode.EnsureVisible()
	End Sub

	Private Sub ToolStripButtonReduzieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonReduzieren.Click
		On Error Resume Next
		If TreeView1.Nodes(0).GetNodeCount(True) = 1 Then Exit Sub
		' Selecting the root first keeps the selection on a node that stays visible once every
		' branch is collapsed. DoEvents lets the selection change be processed before the
		' collapse.
		TreeView1.SelectedNode = TreeView1.Nodes(0)
		Application.DoEvents()
		TreeView1.BeginUpdate()
		For Each n As TreeNode In TreeView1.Nodes
			TreeReduzieren(n)
		Next
		TreeView1.EndUpdate()
	End Sub

	Sub TreeErweitern(ByRef n As TreeNode)
		n.Expand()
		For Each fNode As TreeNode In n.Nodes
			TreeErweitern(fNode)
		Next
	End Sub

	Sub TreeReduzieren(ByRef n As TreeNode)
		n.Collapse()
		For Each fNode As TreeNode In n.Nodes
			TreeReduzieren(fNode)
		Next
	End Sub

	''' <summary>
	''' Context menu entries reuse the matching menu or toolbar handler so that both paths behave
	''' alike.
	''' </summary>
	Private Sub NeueTabelleToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeueTabelleToolStripMenuItem1.Click
		ToolStripButtonTable_Click(sender, e)
	End Sub

	Private Sub ZeileEinfügen2ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZeileEinfügen2ToolStripMenuItem1.Click
		ZeileEinfügenToolStripMenuItem_Click(sender, e)
	End Sub

	Private Sub ZeileLöschen2ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZeileLöschen2ToolStripMenuItem1.Click
		' Each table command waits, pumping messages, until the control is no longer busy, so
		' later code sees the changed table.
		AxDHTMLEdit1.ExecCommand(DHTMLEDITCMDID.DECMD_DELETEROWS)
		Do While AxDHTMLEdit1.Busy
			Application.DoEvents()
		Loop
	End Sub

	Private Sub ZelleEinfügen2ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZelleEinfügen2ToolStripMenuItem1.Click
		ZelleEinfügenToolStripMenuItem_Click(sender, e)
	End Sub

	Private Sub SpalteLöschen2ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpalteLöschen2ToolStripMenuItem1.Click
		AxDHTMLEdit1.ExecCommand(DHTMLEDITCMDID.DECMD_DELETECOLS)
		Do While AxDHTMLEdit1.Busy
			Application.DoEvents()
		Loop
	End Sub

	Private Sub ZelleLöschen2ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZelleLöschen2ToolStripMenuItem1.Click
		AxDHTMLEdit1.ExecCommand(DHTMLEDITCMDID.DECMD_DELETECELLS)
		Do While AxDHTMLEdit1.Busy
			Application.DoEvents()
		Loop
	End Sub

	Private Sub ZellenAufteilen2ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZellenAufteilen2ToolStripMenuItem1.Click
		AxDHTMLEdit1.ExecCommand(DHTMLEDITCMDID.DECMD_SPLITCELL)
		Do While AxDHTMLEdit1.Busy
			Application.DoEvents()
		Loop
	End Sub

	Private Sub ZellenVerbinden2ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZellenVerbinden2ToolStripMenuItem1.Click
		AxDHTMLEdit1.ExecCommand(DHTMLEDITCMDID.DECMD_MERGECELLS)
		Do While AxDHTMLEdit1.Busy
			Application.DoEvents()
		Loop
	End Sub

	''' <summary>
	''' With no selection every tree command is off. Pasting needs a copied text in NodeRText. The
	''' root K00011 can never be deleted or copied.
	''' </summary>
	Private Sub ContextMenuStrip2_Opened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuStrip2.Opened
		If TreeView1.SelectedNode Is Nothing Then
			NeuesKapitel1ToolStripMenuItem1.Enabled = False
			NeuesDokument1ToolStripMenuItem1.Enabled = False
			Löschen1ToolStripMenuItem1.Enabled = False
			Kopieren1ToolStripMenuItem1.Enabled = False
			Einfügen1ToolStripMenuItem1.Enabled = False
			Umbenennen1ToolStripMenuItem1.Enabled = False
			InternenHyperlinkKopieren1ToolStripMenuItem1.Enabled = False
		Else
			NeuesKapitel1ToolStripMenuItem1.Enabled = True
			NeuesDokument1ToolStripMenuItem1.Enabled = True
			Umbenennen1ToolStripMenuItem1.Enabled = True
			InternenHyperlinkKopieren1ToolStripMenuItem1.Enabled = True
			If Len(NodeRText) > 0 Then
				Einfügen1ToolStripMenuItem1.Enabled = True
			Else
				Einfügen1ToolStripMenuItem1.Enabled = False
			End If

			If TreeView1.SelectedNode.Name = "K00011" Then
				Löschen1ToolStripMenuItem1.Enabled = False
				Kopieren1ToolStripMenuItem1.Enabled = False
			Else
				Löschen1ToolStripMenuItem1.Enabled = True
				Kopieren1ToolStripMenuItem1.Enabled = True
			End If
		End If
	End Sub

End Class
