' Keeps the form's editing toolbar, font combos and menu items in step with the DHTML edit
' control, and loads a BookME file into TreeView1 and the RText array. Shared flags connect the
' handlers: EditorActive switches between viewing and editing, SaveIt controls the save commands,
' LinkNumber controls the internal-link button, and DHTMLEditInitialized stops the combo handlers
' from running editor commands while the combos are filled from code. The buttonNames and
' buttonCmds arrays from InitToolbarTable are parallel. DisplayChanged walks them to enable or
' check each button, then calls UpdateFontCombos. LadeDatei parses the whole file as one string
' and rebuilds the tree, parent before child.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.Win32
Imports System.IO.Directory
Imports System.ComponentModel

Imports mshtml
Imports System.Runtime.InteropServices

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Sets the enabled state of the toolbar and menu items from EditorActive, LinkNumber and
    ''' SaveIt. Because of On Error Resume Next, a failing item is skipped and the rest are still
    ''' set.
    ''' </summary>
    Private Sub ToolbarUpdate()
        On Error Resume Next
        Dim cnt As Short
        If EditorActive Then
            ' Stops at Count - 3, so the last two items of ToolStrip3 keep their state while
            ' editing; the disabling loop below covers every item.
            For cnt = 0 To ToolStrip3.Items.Count - 3
                ToolStrip3.Items(cnt).Enabled = True
            Next
            ' The loop has just enabled the internal-link button, so it is turned off again while
            ' LinkNumber is 0.
            If LinkNumber = 0 Then ToolStripButtonInternalLink.Enabled = False
            ToolStripButtonTable.Enabled = True
            ToolStripButtonUndo.Enabled = True
            ToolStripButtonRedo.Enabled = True
            RückgängigToolStripMenuItem.Enabled = True
            WiederholenToolStripMenuItem.Enabled = True
        Else
            For cnt = 0 To ToolStrip3.Items.Count - 1
                ToolStrip3.Items(cnt).Enabled = False
            Next
            ToolStripButtonUndo.Enabled = False
            ToolStripButtonRedo.Enabled = False
            RückgängigToolStripMenuItem.Enabled = False
            WiederholenToolStripMenuItem.Enabled = False
        End If

        ' Save stays off until SaveIt is set, so an unchanged document cannot be written again
        ' from the toolbar or menu.
        If SaveIt Then
            ToolStripButtonSave.Enabled = True
            SpeichernToolStripMenuItem.Enabled = True
        Else
            ToolStripButtonSave.Enabled = False
            SpeichernToolStripMenuItem.Enabled = False
        End If
        ' Lets the changed enabled states repaint before the caller continues.
        Application.DoEvents()

    End Sub


    ''' <summary>
    ''' Asks for a target path, writes the document there with DateiSpeichern, and makes that path
    ''' the current Dateiname and AutoDatei. Any exception from the dialog or the write is shown in
    ''' a message box titled with the form caption, and is not rethrown.
    ''' </summary>
    Private Sub SpeichernUnterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernUnterToolStripMenuItem.Click
        'Datei speichern unter
        If EditorActive Then RTextUpdate()

        Try
            With SaveFileDialog1
                .AddExtension = True
                .CheckPathExists = True
                .CreatePrompt = False
                .OverwritePrompt = True
                .ValidateNames = True
                .ShowHelp = False
                .DefaultExt = "bme"
                ' Both branches preset the file name. Only a document without a name yet opens the
                ' dialog in PfadDateien; otherwise the dialog starts from the folder in Dateiname.
                If Len(Dateiname) > 0 Then
                    .FileName = Dateiname
                Else
                    .InitialDirectory = PfadDateien
                    .FileName = Dateiname
                End If
                .Filter = "BookME-Dateien (*.bme)|*.bme|Alle Dateien (*.*)|*.*"
                .FilterIndex = 1
                .Title = "Speichern unter"

                Dim cnt As Short
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Forward slashes are turned into backslashes so the InStrRev search for "\"
                    ' below finds the last folder separator.
                    .FileName = Replace(.FileName, "/", "\")
                    Dateiname = .FileName
                    DateiSpeichern(.FileName)
                    AutoDatei = .FileName
                    ' The caption shows only the part after the last backslash; for example,
                    ' "C:\Bücher\Handbuch.bme" gives "BookME - [Handbuch.bme]".
                    cnt = InStrRev(Dateiname, "\")
                    If cnt = 0 Then
                        Text = "BookME - [" & Dateiname & "]"
                    Else
                        Text = "BookME - [" & Strings.Right(Dateiname, Len(Dateiname) - cnt) & "]"
                    End If
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the selection or caret in the editor changes. It asks the control for the status
    ''' of each of the 13 commands in buttonCmds and mirrors that status on the matching ToolStrip3
    ''' item found by buttonNames. Outside edit mode, it only resets the status bar hint.
    ''' </summary>
    Private Sub AxDHTMLEdit1_DisplayChanged(sender As Object, e As EventArgs) Handles AxDHTMLEdit1.DisplayChanged
        On Error Resume Next
        Dim id As DHTMLEDLib.DHTMLEDITCMDID
        Dim name As String
        Dim SelRange As Object

        If EditorActive = False Then
            ToolStripStatusLabel1.Text = "Drücken Sie F1 um Hilfe zu erhalten."
            Exit Sub
        End If

#Disable Warning BC42016 ' Implizite Konvertierung von "Object" in "DHTMLEDLib.DHTMLEDITCMDF".
        ' While the control is busy, nothing is queried, and the buttons keep their previous
        ' state.
        If AxDHTMLEdit1.Busy = False Then
            For i As Short = 0 To 12
                id = buttonCmds(i)
                name = buttonNames(i)
                ' A status above 2 counts as available; anything lower disables the button.
                Select Case AxDHTMLEdit1.QueryStatus(id)
                    Case Is > 2
                        ' Index 11 is the hyperlink command. A text selection may become a
                        ' hyperlink only if its HTML does not already contain the "bookme:{{"
                        ' marker, and a control selection such as an image may always become one.
                        If i = 11 Then
                            If AxDHTMLEdit1.DOM.selection.type = "Text" Then
                                SelRange = AxDHTMLEdit1.DOM.selection.createRange()
                                If InStr(SelRange.HTMLText, "bookme:{{") = 0 Then
                                    ToolStrip3.Items(name).Enabled = True
                                Else
                                    ToolStrip3.Items(name).Enabled = False
                                End If
                            Else
                                If AxDHTMLEdit1.DOM.selection.type = "Control" Then
                                    ToolStrip3.Items(name).Enabled = True
                                Else
                                    ToolStrip3.Items(name).Enabled = False
                                End If
                            End If
                        Else
                            ToolStrip3.Items(name).Enabled = True
                        End If

                    Case Else
                        ToolStrip3.Items(name).Enabled = False
                End Select

                ' The latched state shows the button as pressed.
                Select Case AxDHTMLEdit1.QueryStatus(id)
                    Case DHTMLEDLib.DHTMLEDITCMDF.DECMDF_LATCHED
                        CType(ToolStrip3.Items(name), ToolStripButton).Checked = True
                    Case Else
                        CType(ToolStrip3.Items(name), ToolStripButton).Checked = False
                End Select
            Next

            ' When an element such as an image is selected, neither a table nor an internal link
            ' can be inserted. Otherwise, the internal link is available only once LinkNumber is
            ' set.
            If AxDHTMLEdit1.DOM.selection.type = "Control" Then
                ToolStripButtonTable.Enabled = False
                ToolStripButtonInternalLink.Enabled = False
            Else
                ToolStripButtonTable.Enabled = True
                If LinkNumber = 0 Then
                    ToolStripButtonInternalLink.Enabled = False
                Else
                    ToolStripButtonInternalLink.Enabled = True
                End If
            End If

                ' Inside the Busy check, so the font combos are only refreshed when the button
                ' states were refreshed too.
                UpdateFontCombos()
            End If
#Enable Warning BC42016 ' Implizite Konvertierung von "Object" in "DHTMLEDLib.DHTMLEDITCMDF".
    End Sub

    Private Sub AxDHTMLEdit1_DocumentComplete(sender As Object, e As EventArgs) Handles AxDHTMLEdit1.DocumentComplete
        ' The combo handlers do nothing until this flag is set, so filling or resetting the combos
        ' before the first document cannot run editor commands; UpdateFontCombos clears it while
        ' it shows the font at the caret.
        DHTMLEditInitialized = True
    End Sub

    ''' <summary>
    ''' Applies the chosen font to the editor selection, but only after the first document is
    ''' complete and only when the control reports the command as available.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        On Error Resume Next
        Dim fontName As String
        If DHTMLEditInitialized Then

            If AxDHTMLEdit1.QueryStatus(DHTMLEDLib.DHTMLEDITCMDID.DECMD_SETFONTNAME) > 2 And _
            ToolStripComboBox1.SelectedIndex > -1 Then
                ' FontNames is read at the combo's SelectedIndex, so its order must match the
                ' order of the combo's items.
                fontName = FontNames(ToolStripComboBox1.SelectedIndex)
                AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_SETFONTNAME, DHTMLEDLib.OLECMDEXECOPT.OLECMDEXECOPT_DONTPROMPTUSER, fontName)
                ' Waits until the control has finished the command, so the next handler does not
                ' query it halfway through.
                Do While AxDHTMLEdit1.Busy = True
                    Application.DoEvents()
                Loop
            End If
        End If
    End Sub


    ''' <summary>
    ''' Shows the font name and size at the caret in the two combos, and enables or disables them
    ''' from the command status.
    ''' </summary>
    Private Sub UpdateFontCombos()
        On Error Resume Next
        Dim fontName As String
        Dim fontSize As Integer
        Dim i As Short
        ' The combos only show the font at the caret here: their handlers apply nothing meanwhile.
        Dim Initialisiert As Boolean = DHTMLEditInitialized
        DHTMLEditInitialized = False

        'Font-Name
        Select Case AxDHTMLEdit1.QueryStatus(DHTMLEDLib.DHTMLEDITCMDID.DECMD_GETFONTNAME)

            Case DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED, DHTMLEDLib.DHTMLEDITCMDF.DECMDF_LATCHED

                fontName = AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_GETFONTNAME)
                i = ToolStripComboBox1.FindString(fontName)
                If i >= 0 Then
                    ' Setting SelectedIndex raises SelectedIndexChanged when the index changes,
                    ' and that handler does nothing while DHTMLEditInitialized is off.
                    ToolStripComboBox1.SelectedIndex = i
                Else
                    ' A font name not found in the list shows item 4 instead of leaving the old
                    ' selection.
                    ToolStripComboBox1.SelectedIndex = 4
                End If

                ToolStripComboBox1.Enabled = True
            Case Else
                ToolStripComboBox1.SelectedIndex = 4
                ' With a mixed selection, the combo shows the default but stays enabled, so one
                ' font can still be applied to the whole selection.
                If AxDHTMLEdit1.QueryStatus(DHTMLEDLib.DHTMLEDITCMDID.DECMD_GETFONTNAME) = DHTMLEDLib.DHTMLEDITCMDF.DECMDF_NINCHED Then
                    ToolStripComboBox1.Enabled = True
                Else
                    ToolStripComboBox1.Enabled = False
                End If

        End Select

        'Font-Size
        Select Case AxDHTMLEdit1.QueryStatus(DHTMLEDLib.DHTMLEDITCMDID.DECMD_GETFONTSIZE)

            Case DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED, DHTMLEDLib.DHTMLEDITCMDF.DECMDF_LATCHED

                fontSize = AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_GETFONTSIZE)
                ' HTML font sizes 1 to 7 map to combo indices 0 to 6; for example, size 3 selects
                ' index 2. Any other value shows index 1. ToolStripComboBox2's handler adds 1
                ' back.
                If fontSize >= 1 And fontSize <= 7 Then
                    ToolStripComboBox2.SelectedIndex = fontSize - 1
                Else
                    ToolStripComboBox2.SelectedIndex = 1
                End If

                ToolStripComboBox2.Enabled = True
            Case Else
                ToolStripComboBox2.SelectedIndex = 1
                If AxDHTMLEdit1.QueryStatus(DHTMLEDLib.DHTMLEDITCMDID.DECMD_GETFONTSIZE) = DHTMLEDLib.DHTMLEDITCMDF.DECMDF_NINCHED Then
                    ToolStripComboBox2.Enabled = True
                Else
                    ToolStripComboBox2.Enabled = False
                End If
        End Select
        ' Restores the earlier value rather than setting True, so a call made before the first
        ' DocumentComplete keeps the handlers off.
        DHTMLEditInitialized = Initialisiert
    End Sub

    ''' <summary>
    ''' Reads the whole file, checks its header, asks for a password if one is stored, sets the
    ''' splitter, then builds TreeView1 and RText record by record. A bad header, an unknown parent
    ''' or any exception shows a message and starts a new document through ToolStripButtonNew_Click.
    ''' Cancelling the password dialog just leaves.
    ''' </summary>
    Private Sub LadeDatei(ByVal file_name As String, ByVal trv As TreeView)

        Dim txt As String
        Dim i As Integer
        Dim spr As String = New String(Chr(11), 2)
        Dim ErsterSatz As Boolean
        Dim x As Integer
        Dim f As Integer
        Dim laName As String
        Dim laBild As Short
        Dim laBildSel As Short
        Dim laLink As String
        Dim laTitel As String
        Dim LA As Integer
        Dim MA As Integer
        Dim le As Short
        Dim sp As Integer
        Dim pw As String
        Dim found_nodes() As TreeNode
        Dim new_node, strt_node As TreeNode
        Dim nodes As TreeNode()

        Try
            x = FreeFile()
            FileOpen(x, file_name, OpenMode.Input)
            ' LOF gives the file length, so the whole file is read into txt in one call.
            txt = InputString(x, LOF(x))
            FileClose(x)
            ShowThisOne = ""

            ' The first 8 characters must be one of the two accepted markers.
            If (Strings.Left(txt, 8) <> "BookME20" And Strings.Left(txt, 8) <> "BookME30") Then
                MsgBox("Die zu öffnende Datei ist keine gültige BookME-Datei. Bitte wählen Sie eine andere Datei aus.", MsgBoxStyle.Critical, "Hinweis")
                ToolStripButtonNew_Click(ToolStripButtonNew, New System.EventArgs)
                Exit Sub
            End If


            ' A double Chr(11) at positions 14 and 15 means a 20-character password field follows
            ' at 16. Records then start at 36 instead of 14.
            If Mid(txt, 14, 2) = spr Then
                pw = Mid(txt, 16, 20)
                ' A password field starting with Chr(11) counts as no password, so no dialog is
                ' shown.
                If Strings.Left(pw, 1) <> Chr(11) Then
                    Do
                        VPwtOkay = False
                        VPwtAbbruch = False
                        frmVPwt.ShowDialog()
                        ' Leaves without resetting the document or the cursor, so the previous
                        ' tree stays.
                        If VPwtAbbruch Then Exit Sub
                        If VPwt = pw Then
                            VPwtOkay = True
                        Else
                            MsgBox("Ungültiges Passwort. Bitte versuchen Sie es noch einmal!", MsgBoxStyle.OkOnly, "Hinweis")
                        End If
                    Loop Until VPwtOkay = True
                End If
                MA = 36
            Else
                MA = 14
            End If

            Cursor.Current = Cursors.WaitCursor
            ' Positions 9 to 13 hold the splitter width. A value wider than the form is divided by
            ' 14 and kept in PanelBreite; for example, 5600 on a form 1000 wide gives 400.
            i = Val(Mid(txt, 9, 5))
            If i > Width Then
                i = i / 14
                PanelBreite = i
            End If
            SplitContainer1.SplitterDistance = i

            TreeView1.Nodes.Clear()
            ErsterSatz = True
            ' From here on, i holds the highest RText index seen so far. RText is only grown,
            ' never shrunk.
            i = 0
            Do
                ' The "!=!" marker ends the records, and the 6 characters after it name the node
                ' to select when Lesezeichen is 1.
                If Mid(txt, MA, 3) = "!=!" Then
                    ShowThisOne = Mid(txt, MA + 3, 6)
                    Exit Do
                End If
                ' A record is the chapter title up to the tab, then a 6-character parent name, a
                ' 6-character node name, and the HTML text up to the next double Chr(11). A record
                ' without a tab gives Mid a negative length, which ends in the Catch branch.
                LA = InStr(MA, txt, vbTab)
                laTitel = Mid(txt, MA, LA - MA)
                laLink = Mid(txt, LA + 1, 6)
                laName = Mid(txt, LA + 7, 6)
                ' The image index comes from the sixth character of the name, minus 1, and the
                ' selected image is 3 higher. For example, the name "K00031" gives image 0 and
                ' selected image 3.
                laBild = Val(Mid(txt, LA + 12, 1)) - 1
                laBildSel = laBild + 3
                ' Characters 2 to 5 of the name give the RText slot; "K00031" gives Val("0003") =
                ' 3. Two records with the same digits overwrite the same slot.
                le = Val(Mid(laName, 2, 4))
                If le > i Then
                    i = le
                    ReDim Preserve RText(i)
                End If
                ' The HTML runs from just after the 6-character name up to the next double
                ' Chr(11).
                sp = InStr(LA + 1, txt, spr)
                RText(le) = Mid(txt, LA + 13, sp - (LA + 13))

                ' Only the first empty or "Kapitel" title in the HTML is replaced, ignoring case,
                ' so each page carries its chapter title.
                RText(le) = Replace(RText(le), "<title></title>", "<title>" & laTitel & "</title>",
                                    1, 1,
                                    CompareMethod.Text)

                RText(le) = Replace(RText(le), "<title>Kapitel</title>", "<title>" & laTitel & "</title>",
                                    1, 1,
                                    CompareMethod.Text)


                ' Skips the two separator characters to the start of the next record.
                MA = sp + 2
                If ErsterSatz = False Then
                    ' Parents are searched through the whole tree, so each parent record has to
                    ' come before its children; an unknown parent rejects the whole file. K00000
                    ' stands for the top level, where an entry dropped on empty space is saved.
                    found_nodes = TreeView1.Nodes.Find(laLink, True)
                    If UBound(found_nodes) > -1 Or laLink = "K00000" Then
                        new_node = New TreeNode
                        With new_node
                            .Text = laTitel
                            .ImageIndex = laBild
                            .SelectedImageIndex = laBildSel
                            .Name = laName
                        End With
                        If laLink = "K00000" Then TreeView1.Nodes.Add(new_node) Else found_nodes(0).Nodes.Add(new_node)
                    Else
                        Cursor.Current = Cursors.Default
                        MsgBox("Die zu öffnende BookME-Datei ist fehlerhaft !", MsgBoxStyle.OkOnly, "Hinweis")
                        ToolStripButtonNew_Click(ToolStripButtonNew, New System.EventArgs)
                        Exit Sub
                    End If
                Else
                    ' The first record always becomes a root node, whatever its parent field says,
                    ' and its title goes to Label1.
                    ErsterSatz = False
                    strt_node = New TreeNode
                    With strt_node
                        .Text = laTitel
                        .ImageIndex = laBild
                        .SelectedImageIndex = laBildSel
                        .Name = laName
                    End With
                    TreeView1.Nodes.Add(strt_node)
                    Label1.Text = laTitel
                    Application.DoEvents()
                End If
            Loop Until MA >= Len(txt)

            ' The stored node is selected only when Lesezeichen is 1 and the name exists in the
            ' tree. Otherwise the top node is selected, and in both cases it is expanded if it has
            ' children.
            If Lesezeichen = 1 And Len(ShowThisOne) > 0 Then
                nodes = TreeView1.Nodes.Find(ShowThisOne, True)
                If UBound(nodes) > -1 Then
                    TreeView1.SelectedNode = nodes(0)
                    TreeView1.SelectedNode.EnsureVisible()
                    If TreeView1.SelectedNode.GetNodeCount(False) > 0 Then
                        TreeView1.SelectedNode.Expand()
                    End If
                Else
                    TreeView1.SelectedNode = TreeView1.TopNode
                    If TreeView1.SelectedNode.GetNodeCount(False) > 0 Then
                        TreeView1.SelectedNode.Expand()
                    End If
                End If
            Else
                TreeView1.SelectedNode = TreeView1.TopNode
                If TreeView1.SelectedNode.GetNodeCount(False) > 0 Then
                    TreeView1.SelectedNode.Expand()
                End If
            End If

            ' TreeMarks is used as a ring: the counter wraps to 0 past its upper bound, and the
            ' loaded selection becomes the current mark.
            TreeCtr = TreeCtr + 1
            If TreeCtr > UBound(TreeMarks) Then TreeCtr = 0
            TreeMarks(TreeCtr) = TreeView1.SelectedNode.Name
            TreeSelect = TreeCtr
            TreeView1.Focus()

            SaveIt = False
            ToolbarUpdate()

            ' The caption and AutoDatei come from Dateiname, not from file_name, so they match the
            ' loaded file only when Dateiname already holds that path.
            f = InStrRev(Dateiname, "\")
            If f = 0 Then
                Text = "BookME - [" & Dateiname & "]"
            Else
                Text = "BookME - [" & Strings.Right(Dateiname, Len(Dateiname) - f) & "]"
            End If
            AutoDatei = Dateiname
            Cursor.Current = Cursors.Default

        Catch ex As Exception
            ' Any parse error, such as a Mid with a negative length or a missing separator, ends
            ' here and resets the document.
            Cursor.Current = Cursors.Default
            MsgBox("Die zu öffnende BookME-Datei ist fehlerhaft !", MsgBoxStyle.OkOnly, "Hinweis")
            ToolStripButtonNew_Click(ToolStripButtonNew, New System.EventArgs)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the two parallel tables read by AxDHTMLEdit1_DisplayChanged. Entry n of buttonNames is
    ''' the ToolStrip3 item for command n of buttonCmds, and that loop expects exactly indices 0 to
    ''' 12, with 11 as the hyperlink. It has to run before the first DisplayChanged in edit mode.
    ''' </summary>
    Private Sub InitToolbarTable()
        buttonNames(0) = "ToolStripButtonBold"
        buttonNames(1) = "ToolStripButtonItalic"
        buttonNames(2) = "ToolStripButtonUnderline"
        buttonNames(3) = "ToolStripButtonFontColor"
        buttonNames(4) = "ToolStripButtonLeft"
        buttonNames(5) = "ToolStripButtonMiddle"
        buttonNames(6) = "ToolStripButtonRight"
        buttonNames(7) = "ToolStripButtonIndent"
        buttonNames(8) = "ToolStripButtonUndent"
        buttonNames(9) = "ToolStripButtonNumber"
        buttonNames(10) = "ToolStripButtonPoint"
        buttonNames(11) = "ToolStripButtonHyperlink"
        buttonNames(12) = "ToolStripButtonPic"

        buttonCmds(0) = DHTMLEDLib.DHTMLEDITCMDID.DECMD_BOLD
        buttonCmds(1) = DHTMLEDLib.DHTMLEDITCMDID.DECMD_ITALIC
        buttonCmds(2) = DHTMLEDLib.DHTMLEDITCMDID.DECMD_UNDERLINE
        buttonCmds(3) = DHTMLEDLib.DHTMLEDITCMDID.DECMD_SETFORECOLOR
        buttonCmds(4) = DHTMLEDLib.DHTMLEDITCMDID.DECMD_JUSTIFYLEFT
        buttonCmds(5) = DHTMLEDLib.DHTMLEDITCMDID.DECMD_JUSTIFYCENTER
        buttonCmds(6) = DHTMLEDLib.DHTMLEDITCMDID.DECMD_JUSTIFYRIGHT
        buttonCmds(7) = DHTMLEDLib.DHTMLEDITCMDID.DECMD_INDENT
        buttonCmds(8) = DHTMLEDLib.DHTMLEDITCMDID.DECMD_OUTDENT
        buttonCmds(9) = DHTMLEDLib.DHTMLEDITCMDID.DECMD_ORDERLIST
        buttonCmds(10) = DHTMLEDLib.DHTMLEDITCMDID.DECMD_UNORDERLIST
        buttonCmds(11) = DHTMLEDLib.DHTMLEDITCMDID.DECMD_HYPERLINK
        buttonCmds(12) = DHTMLEDLib.DHTMLEDITCMDID.DECMD_IMAGE
    End Sub

    ''' <summary>
    ''' Clicks inside the editor pane.
    ''' </summary>
    Private Sub AxDHTMLEdit1_onclick(sender As Object, e As EventArgs) Handles AxDHTMLEdit1.onclick
        ' Cancels the default action of a click on an anchor element, so links in the page are not
        ' followed inside the editor.
        If AxDHTMLEdit1.DOM.parentWindow.event.srcElement.tagName = "A" Then AxDHTMLEdit1.DOM.parentWindow.event.returnValue = False
        ' In browse mode, keeps the tree node of the shown page scrolled into view.
        If AxDHTMLEdit1.BrowseMode Then TreeView1.SelectedNode.EnsureVisible()
    End Sub


    ''' <summary>
    ''' A double click switches the control from browse mode to editing, and the same path is used
    ''' by F5 when the editor is not yet active.
    ''' </summary>
    Private Sub AxDHTMLEdit1_ondblclick(sender As Object, e As EventArgs) Handles AxDHTMLEdit1.ondblclick

        Application.DoEvents()
        AxDHTMLEdit1.BrowseMode = False

        ' The switch to edit mode is not immediate, so EditorActive is only set after the control
        ' reports it is no longer busy.
        Do While AxDHTMLEdit1.Busy = True
            Application.DoEvents()
        Loop

        EditorActive = True
        ToolStripStatusLabel2.Text = "Editor aktiv"
        ToolStripButtonUndo.Enabled = True
        ToolStripButtonRedo.Enabled = True
        ToolStripButtonBackground.Enabled = True
        RückgängigToolStripMenuItem.Enabled = True
        WiederholenToolStripMenuItem.Enabled = True
    End Sub

    Private Sub ToolStripComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        On Error Resume Next
        Dim fontSize As Integer
        If DHTMLEditInitialized Then
            If AxDHTMLEdit1.QueryStatus(DHTMLEDLib.DHTMLEDITCMDID.DECMD_SETFONTSIZE) > 2 _
            Then
                fontSize = ToolStripComboBox2.SelectedIndex + 1
                AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_SETFONTSIZE, DHTMLEDLib.OLECMDEXECOPT.OLECMDEXECOPT_DONTPROMPTUSER, fontSize)
                Do While AxDHTMLEdit1.Busy = True
                    Application.DoEvents()
                Loop

            End If
        End If
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts inside the editor: F1 opens help, F5 switches to edit mode or runs
    ''' RTextUpdate, and Ctrl+S runs RTextUpdate. Delete on a selected image offers to remove its
    ''' local file.
    ''' </summary>
    Private Sub AxDHTMLEdit1_onkeydown(sender As Object, e As EventArgs) Handles AxDHTMLEdit1.onkeydown
        On Error Resume Next

        If AxDHTMLEdit1.DOM.parentWindow.event.keyCode = Keys.F1 Then
            ToolStripButtonHelp_Click(sender, New System.EventArgs())
        ElseIf AxDHTMLEdit1.DOM.parentWindow.event.keyCode = Keys.F5 Then
            ' When already editing, F5 acts like Ctrl+S: RTextUpdate runs and the current node
            ' stays visible.
            If EditorActive Then
                RTextUpdate()
                TreeView1.SelectedNode.EnsureVisible()
            Else
                AxDHTMLEdit1_ondblclick(AxDHTMLEdit1, New System.EventArgs)
            End If
        Else
            If EditorActive Then
                If AxDHTMLEdit1.DOM.parentWindow.event.ctrlKey Then
                    If AxDHTMLEdit1.DOM.parentWindow.event.keyCode = Keys.S Then
                        RTextUpdate()
                        TreeView1.SelectedNode.EnsureVisible()
                    End If
                Else
                    ' Only the Delete key with a control selection is handled; deleting text needs
                    ' nothing here.
                    If AxDHTMLEdit1.DOM.parentWindow.event.keyCode = Keys.Delete Then
                        Dim tr As Object
                        Dim dr As String
                        Dim pos0 As Short
                        Dim pos1 As Short
                        If AxDHTMLEdit1.DOM.selection.type = "Control" Then
                            tr = AxDHTMLEdit1.DOM.selection.createRange()

                            ' Only an image whose src is in double quotes is checked; a drive
                            ' letter at position 2, as in "C:", or a leading "\" marks a local
                            ' file, which may be deleted after asking.
                            If LCase(tr.commonParentElement.outerHTML) Like "<img *" Then
                                dr = tr.commonParentElement.outerHTML
                                ' The path is taken between the first two double quotes after
                                ' "src="; for example, <img src="C:\bilder\a.gif"> gives
                                ' C:\bilder\a.gif.
                                pos0 = InStr(LCase(dr), "src=")
                                If pos0 > 0 Then
                                    pos0 = pos0 + 4
                                    pos1 = InStr(pos0, dr, Chr(34))
                                    If pos1 > 0 Then
                                        pos1 = pos1 + 1
                                        pos0 = InStr(pos1, dr, Chr(34))
                                        If pos0 > 0 Then
                                            dr = Mid(dr, pos1, pos0 - pos1)
                                            If Mid(dr, 2, 1) = ":" Or Strings.Left(dr, 1) = "\" Then
                                                ' Answering No deletes the file with Kill, while Yes
                                                ' keeps it on disk. The key itself is not cancelled,
                                                ' so the editor still removes the element.
                                                If MsgBox("Soll das Bild '" & dr & "'" & vbCr & "zur weiteren Verwendung gespeichert bleiben?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                                    Kill(dr)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Remembers the current page as the target for a later internal link: LinkNumber takes
    ''' RTextPtr and LinkText takes the visible title. A nonzero LinkNumber is what enables
    ''' ToolStripButtonInternalLink in ToolbarUpdate and DisplayChanged.
    ''' </summary>
    Private Sub ToolStripButtonIntLinkCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonIntLinkCopy.Click
        On Error Resume Next
        ' The caption of ToolStripButtonFlipFlop decides the source: "Suchen" takes the title from
        ' the tree selection, and any other caption takes it from the first selected list item.
        ' Nothing happens when the source has no selection.
        If ToolStripButtonFlipFlop.Text = "Suchen" Then
            If TreeView1.SelectedNode Is Nothing Then Exit Sub
            If EditorActive = True Then RTextUpdate()
            LinkNumber = RTextPtr
            LinkText = TreeView1.SelectedNode.Text
        Else
            If ListView1.SelectedItems.Count = 0 Then Exit Sub
            If EditorActive = True Then RTextUpdate()
            LinkNumber = RTextPtr
            LinkText = ListView1.SelectedItems(0).Text
        End If
    End Sub

    ''' <summary>
    ''' Status bar hint for the copy button.
    ''' </summary>
    Private Sub ToolStripButtonIntLinkCopy_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonIntLinkCopy.MouseEnter
        ToolStripStatusLabel1.Text = "Internen Hyperlink für späteres Einfügen im Textfenster kopieren"
    End Sub

End Class
