' Implements the main window's startup, shutdown, tree navigation and the commands that start a
' new book or add entries to it. Loading sets shared state such as forbidden characters, flags and
' font lists, then takes settings from the cfg file via ReadIni or from GetSetting defaults
' followed by WriteIni. It then starts an empty book through ToolStripButtonNew_Click and may open
' a file named on the command line or the last opened file. Each tree node's Name carries a number
' that indexes the RText array of HTML pages, and the editor always shows RText(RTextPtr). SaveIt
' marks unsaved changes, is checked before a new book or closing, and edits finish with
' ToolbarUpdate.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its interval is set at load from the Minuten setting in minutes, and a value of 0 leaves it
    ''' disabled.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

#Region "Programmstart"
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Prompts when either the editor or the book structure has changed; Yes saves through the
        ' toolbar save handler, Cancel keeps the window open, and No closes without saving.
        If AxDHTMLEdit1.IsDirty Or SaveIt Then
            Select Case MsgBox("Die Datei wurde geändert." & vbCr & vbCr & "Aktuelle Änderungen speichern?", MsgBoxStyle.YesNoCancel)
                Case MsgBoxResult.Yes
                    ToolStripButtonSave_Click(sender, New System.EventArgs)
                Case MsgBoxResult.Cancel
                    e.Cancel = True
            End Select
        End If
        ' Settings are written after the prompt in every branch.
        WriteIni()
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim X As Double
        Dim SW As String
        Dim DateiNummer As Integer
        Dim i As Int16
        Dim Wert() As String

        ' Both flags start False before any editor or tree event can run.
        DHTMLEditInitialized = False
        EditorActive = False

        TreeView1.ImageList = ImageList1
        ' Chr(187) is the » sign, so FullPath (shown in Label1 on selection) reads like "A » B".
        TreeView1.PathSeparator = " " & Chr(187) & " "

        InitLeereSeite()

        'Satzzeichen für Einleitungstext in der Gliederung
        Satzzeichen = "()/\'[].,;:!? " & vbVerticalTab & vbCr & vbLf

        WebAdresse = "www.dravitia.example"

        'Verbotene Steuerzeichen
        For i = 0 To 8
            ' Collects ASCII control characters 0 to 8, form feed (12) and 14 to 31; tab, line
            ' feed, vertical tab and carriage return (9, 10, 11, 13) are deliberately left out.
            VerboteneZeichen = VerboteneZeichen & Chr(i)
        Next
        VerboteneZeichen = VerboteneZeichen & vbFormFeed
        For i = 14 To 31
            VerboteneZeichen = VerboteneZeichen & Chr(i)
        Next

        LinkNumber = 0
        TreeSelect = 0
        SaveIt = False

        'Liste der Schrifttypen und Schriftgrößen erstellen
        For i = 0 To 5
            ' The combo boxes must already hold at least six font names and seven sizes, since
            ' Load has no error handler.
            FontNames(i) = ToolStripComboBox1.Items(i)
        Next i
        For i = 0 To 6
            FontSizes(i) = ToolStripComboBox2.Items(i)
        Next i

        'Dialog "Suchen" vorbereiten
        TextBoxSuchen.Visible = False
        ' The search controls start hidden at fixed vertical offsets (35, 65, 86); the button sits
        ' at the text box's right edge, overlapping it by one pixel.
        TextBoxSuchen.SetBounds(TextBoxSuchen.Location.X, 35, TextBoxSuchen.Width, TextBoxSuchen.Height)
        CheckBox1Suchen.Visible = False
        CheckBox1Suchen.SetBounds(CheckBox1Suchen.Location.X, 65, CheckBox1Suchen.Width, CheckBox1Suchen.Height)
        CheckBox2Suchen.Visible = False
        CheckBox2Suchen.SetBounds(CheckBox2Suchen.Location.X, 86, CheckBox2Suchen.Width, CheckBox2Suchen.Height)
        ButtonSuchen.Visible = False
        ButtonSuchen.SetBounds(TextBoxSuchen.Location.X + TextBoxSuchen.Width - 1, 35, ButtonSuchen.Width, ButtonSuchen.Height)
        ListView1.Visible = False
        ' The result list fills the split container less 145 pixels, and Label2 is placed 7 pixels
        ' below it.
        ListView1.SetBounds(ListView1.Location.X, 120, ListView1.Width, SplitContainer1.Height - 145)
        Label2.Visible = False
        Label2.SetBounds(Label2.Location.X, ListView1.Location.Y + ListView1.Height + 7, Label2.Width, Label2.Height)

        'Fenstergröße Baumdarstellung und Editor
        TreeView1.Height = SplitContainer1.Panel1.Height - ToolStrip2.Height - 3
        AxDHTMLEdit1.Height = SplitContainer1.Panel2.Height - ToolStrip3.Height - 3

        ' These commands start disabled while no entry has been worked on.
        ToolStripButtonSave.Enabled = False
        ToolStripButtonTwo.Enabled = False
        InhaltsverzeichnisUndTextfensterToolStripMenuItem.Enabled = False
        ToolStripButtonUndo.Enabled = False
        ToolStripButtonRedo.Enabled = False
        ToolStripButtonUp.Enabled = False
        ToolStripButtonDown.Enabled = False
        RückgängigToolStripMenuItem.Enabled = False
        WiederholenToolStripMenuItem.Enabled = False

        'Drag and Drop vorbereiten
        DragAndDrop = 0

        'Initialisieren der Toolbarliste für die Undo- und Redo-Funktion
        InitToolbarTable()

        'Definitionen aus Einstellungsdatei lesen
        If My.Computer.FileSystem.FileExists(System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) & "\BookME\BookME4.cfg") Then
            ReadIni()
        Else
            ' A stored width wider than the screen resets the window to 100,100 with the screen
            ' size less 200; e.g. screen 1920 and stored 2400 gives width 1720.
            i = GetSetting(My.Application.Info.AssemblyName, "Settings", "MainWidth", System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - 200)
            If i > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width Then
                Me.Left = 100
                Me.Top = 100
                Me.Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - 200
                Me.Height = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - 200
            Else
                Me.Left = GetSetting(My.Application.Info.AssemblyName, "Settings", "MainLeft", 100)
                Me.Top = GetSetting(My.Application.Info.AssemblyName, "Settings", "MainTop", 100)
                Me.Width = GetSetting(My.Application.Info.AssemblyName, "Settings", "MainWidth", System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - 200)
                Me.Height = GetSetting(My.Application.Info.AssemblyName, "Settings", "MainHeight", System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - 200)
            End If
            Kapitelvorlage = GetSetting(My.Application.Info.AssemblyName, "Options", "Kapitelvorlage", "Dokumentenvorlage 3.htm")
            ' Only the file name after the last backslash is kept, e.g. "C:\X\Vorlage.htm" becomes
            ' "Vorlage.htm"; a name without backslash stays whole.
            Wert = Split(Kapitelvorlage, "\")
            Kapitelvorlage = Wert(UBound(Wert))
            Dokumentenvorlage = GetSetting(My.Application.Info.AssemblyName, "Options", "Dokumentenvorlage", "Dokumentenvorlage 3.htm")
            Wert = Split(Dokumentenvorlage, "\")
            Dokumentenvorlage = Wert(UBound(Wert))
            Autor = GetSetting(My.Application.Info.AssemblyName, "Options", "Autor", System.Environment.UserName)
            Minuten = GetSetting(My.Application.Info.AssemblyName, "Options", "Minuten", "0")
            ' The two characters are read separately later: the first is the basefont size, the
            ' last an index into FontNames.
            Standardschrift = GetSetting(My.Application.Info.AssemblyName, "Options", "Schrift", "24")
            ' These flags are later tested against both 1 and -1, so a stored True (-1) counts as
            ' on as well.
            PgmUpdate = GetSetting(My.Application.Info.AssemblyName, "Options", "PgmUpdate", 1)
            Lesezeichen = GetSetting(My.Application.Info.AssemblyName, "Options", "Lesezeichen", 1)
            ShowAtStartup = GetSetting(My.Application.Info.AssemblyName, "Options", "Show Tips at Startup", 1)
            AutoLaden = GetSetting(My.Application.Info.AssemblyName, "Options", "AutoLaden", 1)
            AutoDatei = GetSetting(My.Application.Info.AssemblyName, "Options", "AutoDatei", "")

            ' Templates and images get forward slashes turned into backslashes; the documents path
            ' does not.
            PfadVorlagen = Replace(System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal), "/", "\") & "\BookME\Formatvorlagen\"
            PfadDateien = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) & "\BookME\"
            PfadBilder = Replace(System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal), "/", "\") & "\BookME\Bilder\"

            ' Called once the defaults are gathered, as on closing.
            WriteIni()
        End If

        ' Showing and repainting first lets the window appear behind the tip dialog and message
        ' boxes that follow.
        Me.Show()
        Me.Refresh()

        AxDHTMLEdit1.NewDocument()
        AxDHTMLEdit1.BrowseMode = True

        ' Starts an empty book exactly like the New button; SaveIt is still False here, so no save
        ' prompt appears.
        ToolStripButtonNew_Click(ToolStripButtonNew, New System.EventArgs)

        If PgmUpdate = 1 Or PgmUpdate = -1 Then
            VersionPruefen()
        End If

        If ShowAtStartup = 1 Or ShowAtStartup = -1 Then
            frmTip.ShowDialog()
        End If

        ' Val turns the stored text into minutes, e.g. "5" gives an interval of 300000 ms.
        X = Val(Minuten)
        If X = 0 Then
            Timer1.Enabled = False
        Else
            Timer1.Interval = X * 60000
            Timer1.Enabled = True
        End If

        ' An empty Command() means no file was passed on the command line.
        If Command() = "" Then
            ' Only a positive AutoLaden together with a stored file name loads the last file.
            If AutoLaden > 0 And Len(AutoDatei) > 0 Then
                ' Dir returns an empty string for a missing file; the user is told, a fresh book
                ' is started and the rest of Load is skipped.
                If Dir(AutoDatei) = "" Then
                    MsgBox("Die zuletzt geöffnete Datei '" & AutoDatei & "' wurde umbenannt, verschoben oder gelöscht.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Hinweis")
                    ToolStripButtonNew_Click(sender, e)
                    System.Windows.Forms.Application.DoEvents()
                    Me.TreeView1.Focus()
                    Exit Sub
                End If
                ' Before loading, a backup named "Kopie von <name>" is written next to the file,
                ' overwriting an older one; e.g. C:\B\Buch.bme gives C:\B\Kopie von Buch.bme. A
                ' name longer than 190 characters or a path without backslash gets no copy.
                i = InStrRev(AutoDatei, "\")
                If i > 0 Then
                    If Len(Mid(AutoDatei, i + 1)) + 10 <= 200 Then
                        Dateiname = Strings.Left(AutoDatei, i) & "Kopie von " & Mid(AutoDatei, i + 1)
                        My.Computer.FileSystem.CopyFile(AutoDatei, Dateiname, True)
                    End If
                End If
                Dateiname = AutoDatei
                ' The current VPwt is kept so it can be put back after LadeDatei.
                Dim Passwort As String = VPwt
                LadeDatei(AutoDatei, TreeView1)
                ' A cancelled password prompt leaves the new, unnamed book with its password.
                If VPwtAbbruch Then Dateiname = "" : VPwt = Passwort
                Me.Refresh()
            Else
                ' "Keine ausgewählt" means no template was chosen, so the blank page is used.
                If Kapitelvorlage = "Keine ausgewählt" Then
                    RText(RTextPtr) = LeereSeite
                Else
                    If Dir(PfadVorlagen & Kapitelvorlage) = "" Then
                        MsgBox("Die Formatvorlage '" & Kapitelvorlage & "' wurde verschoben oder gelöscht." & vbCrLf & vbCrLf & "Passen Sie die Einstellung in den Optionen an.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Hinweis")
                        RText(RTextPtr) = LeereSeite
                        ' A missing template ends Load early, before the page is passed to the
                        ' editor and before the tree gets focus.
                        Exit Sub
                    End If

                    ' The whole template is read into one string through a free file handle.
                    DateiNummer = FreeFile()
                    FileOpen(DateiNummer, PfadVorlagen & Kapitelvorlage, OpenMode.Input)
                    SW = InputString(DateiNummer, LOF(DateiNummer))
                    FileClose(DateiNummer)
                    ' Only the first "Kapitel: " is removed (start 1, count 1); the bracketed
                    ' placeholders are replaced everywhere.
                    SW = Replace(SW, "Kapitel: ", "", 1, 1)
                    SW = Replace(SW, "[Titel]", "Einleitung")
                    SW = Replace(SW, "[Datum]", Format(Now, "dddd, d. MMM yyyy"))
                    SW = Replace(SW, "[Zeit]", Format(Now, "HH:mm:ss"))
                    SW = Replace(SW, "[Autor]", Autor)
                    ' For Standardschrift "24" this yields basefont size 2 with the face from
                    ' FontNames(4).
                    SW = Replace(SW, "[Standardschrift]", "<basefont size=""" & Strings.Left(Standardschrift, 1) & """ face=""" & FontNames(Val(Strings.Right(Standardschrift, 1))) & """>")
                    SW = Replace(SW, "[PgmPfad]", My.Application.Info.DirectoryPath)
                    RText(RTextPtr) = SW
                End If
                AxDHTMLEdit1.DocumentHTML = RText(RTextPtr)
            End If
        Else
            ' Forward slashes become backslashes, and a leading quote removes the first and last
            ' character, e.g. "C:\B\Buch.bme" in quotes becomes C:\B\Buch.bme.
            Dateiname = Replace(Command(), "/", "\")
            If Strings.Left(Dateiname, 1) = """" Then
                Dateiname = Strings.Right(Dateiname, Len(Dateiname) - 1)
                Dateiname = Strings.Left(Dateiname, Len(Dateiname) - 1)
            End If
            ' A path that does not exist is ignored and the empty book stays open.
            If Dir(Dateiname) <> "" Then
                Dim Passwort As String = VPwt
                LadeDatei(Dateiname, TreeView1)
                If VPwtAbbruch Then Dateiname = "" : VPwt = Passwort
                Me.Refresh()
            End If
        End If

        TreeView1.Focus()

    End Sub

#End Region

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        If EditorActive Then
            ' Stores the editor text in RText before Close, so the Closing prompt and a possible
            ' save cover the latest edits.
            RTextUpdate()
        End If
        Me.Close()
    End Sub

    Private Sub NeuToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NeuToolStripMenuItem.Click
        ToolStripButtonNew_Click(sender, e)
    End Sub

#Region "Baumdarstellung in der linken Fensterhälfte"

    '=================================================================================================
    '=== TreeView1                                  Baumdarstellung in der linken Fensterhälfte     ===
    '=== AfterLabelEdit
    '=================================================================================================
    Private Sub TreeView1_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeView1.AfterLabelEdit
        'Bearbeitung eines Eintrags in der Baumstruktur beendet
        Dim Satz As String

        ' Any failing statement is skipped and the handler continues.
        On Error Resume Next
        ' A Nothing label means the edit was cancelled, so only label editing is switched off.
        If e.Label Is Nothing Then
            TreeView1.LabelEdit = False
        Else
            Satz = ""
            'Umbenennen des Eintrags (RInhalt) im Kopftext des Textes
            If Len(e.Label) = 0 Then
                ' An empty name is rejected and the node keeps its text, which is then used below
                ' in its place.
                e.CancelEdit = True
            Else
                Satz = e.Label
                TreeView1.SelectedNode.EndEdit(False)
            End If

            TreeView1.LabelEdit = False

            If Len(Satz) = 0 Then
                Satz = e.Node.Text
            End If

            ' Only the first placeholder in the page is replaced, so the heading of a new entry
            ' takes the name, e.g. "[Neues Kapitel]" becomes "Vorwort"; once replaced, later
            ' renames leave the page text unchanged.
            RText(RTextPtr) = Replace(RText(RTextPtr), "[Neues Dokument]", Satz, 1, 1)
            RText(RTextPtr) = Replace(RText(RTextPtr), "[Neues Kapitel]", Satz, 1, 1)

            ' The page is reloaded and messages are pumped until the control is no longer Busy, so
            ' the refresh shows the finished document.
            AxDHTMLEdit1.DocumentHTML = RText(RTextPtr)
            Do While AxDHTMLEdit1.Busy
                System.Windows.Forms.Application.DoEvents()
            Loop
            AxDHTMLEdit1.Refresh()

            'Suchergebnisse löschen, da unbrauchbar
            If ListView1.Items.Count > 0 Then
                ListView1.Items.Clear()
                Label2.Text = "Keine Einträge gefunden"
            End If

            SaveIt = True
            ToolbarUpdate()
        End If
    End Sub

    '=================================================================================================
    '=== TreeView1                                  Baumdarstellung in der linken Fensterhälfte     ===
    '=== AfterSelect
    '=================================================================================================
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        'Verzweigung in der Baumstruktur angeklickt
        'wenn Textcursor steht, wird dort entsprechend weitergearbeitet

        On Error Resume Next

        ' While a drag moves nodes (DragAndDrop = -1), selection changes must not swap pages.
        If DragAndDrop = -1 Then
            Exit Sub
        End If

        ' Nodes without a Name have no page; only the path label is updated for them.
        If Len(e.Node.Name) > 0 Then
            ' The editor's current text must go into RText(RTextPtr) before RTextPtr changes,
            ' otherwise the edits would be stored under the newly selected page.
            RTextUpdate()

            ' Characters 2 to 5 of the Name hold the page number, e.g. Name "x0012" gives RTextPtr
            ' 12.
            RTextPtr = Val(Mid(e.Node.Name, 2, 4))
            AxDHTMLEdit1.DocumentHTML = RText(RTextPtr)
            Do While AxDHTMLEdit1.Busy
                System.Windows.Forms.Application.DoEvents()
            Loop
            AxDHTMLEdit1.Refresh()
        End If
        Label1.Text = e.Node.FullPath
    End Sub

#End Region

#Region "Clicken der Toolleiste"

    '=================================================================================================
    '=== ToolbarNew                                                                                 ===
    '=== Click                                                                                      ===
    '=================================================================================================
    Private Sub ToolStripButtonNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonNew.Click
        'neues Dokument anlegen
        Dim Überschrift As String
        Dim Antwort As Int16
        Dim DateiNummer As Int16
        Dim SW As String

        On Error Resume Next

        ' Pending editor text is stored first so the SaveIt check below includes it.
        If EditorActive Then
            RTextUpdate()
        End If

        If SaveIt Then
            ' Cancel leaves the current book untouched; Yes saves before everything is reset.
            Antwort = MsgBox("Die Datei wurde geändert." & vbCr & vbCr & "Aktuelle Änderungen speichern?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel)
            If Antwort = MsgBoxResult.Yes Then
                ToolStripButtonSave_Click(sender, New System.EventArgs)
            ElseIf Antwort = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If

        Dateiname = ""
        ' VPwt gets the fixed 20-character value a new book starts with.
        VPwt = Chr(11) & Chr(11) & Chr(11) & Chr(11) & Chr(11) & _
               Chr(11) & Chr(11) & Chr(11) & Chr(11) & Chr(11) & _
               Chr(11) & Chr(11) & Chr(11) & Chr(11) & Chr(11) & _
               Chr(11) & Chr(11) & Chr(11) & Chr(11) & Chr(11)

        LinkNumber = 0
        TreeSelect = 0
        SaveIt = False

        ListView1.Visible = False
        Label2.Visible = False
        TextBoxSuchen.Visible = False
        ButtonSuchen.Visible = False

        TreeView1.Visible = True
        ' The new tree starts unsorted with the sort button unchecked.
        TreeView1.Sorted = False
        ToolStripButtonUp.Enabled = False
        ToolStripButtonDown.Enabled = False
        ToolStripButtonSort.Checked = False

        InitTree()

        'die letzte Umleitung aufheben
        ReDim RText(1)
        RTextPtr = 1

        If Kapitelvorlage = "Keine ausgewählt" Then
            RText(RTextPtr) = LeereSeite
        Else
            ' With a missing template the blank page is shown and the handler ends early, without
            ' resetting the link text, TreeMarks or the toolbar.
            If Dir(PfadVorlagen & Kapitelvorlage) = "" Then
                MsgBox("Die Formatvorlage '" & Kapitelvorlage & "' wurde verschoben oder gelöscht." & vbCrLf & vbCrLf & "Passen Sie die Einstellung in den Optionen an.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Hinweis")
                RText(RTextPtr) = LeereSeite
                AxDHTMLEdit1.DocumentHTML = RText(RTextPtr)
                SaveIt = False
                Me.Text = "BookME - [unbenannt.bme]"
                TreeView1.Focus()
                Exit Sub
            End If

            DateiNummer = FreeFile()
            FileOpen(DateiNummer, PfadVorlagen & Kapitelvorlage, OpenMode.Input)
            SW = InputString(DateiNummer, LOF(DateiNummer))
            FileClose(DateiNummer)
            Überschrift = Replace(SW, "Kapitel: ", "", 1, 1)
            Überschrift = Replace(Überschrift, "[Titel]", "Einleitung")
            Überschrift = Replace(Überschrift, "[Datum]", Format(Now, "dddd, d. MMM yyyy"))
            Überschrift = Replace(Überschrift, "[Zeit]", Format(Now, "HH:mm:ss"))
            Überschrift = Replace(Überschrift, "[Autor]", Autor)
            Überschrift = Replace(Überschrift, "[Standardschrift]", "<basefont size=""" & Strings.Left(Standardschrift, 1) & """ face=""" & FontNames(Val(Strings.Right(Standardschrift, 1))) & """>")
            Überschrift = Replace(Überschrift, "[PgmPfad]", My.Application.Info.DirectoryPath)
            RText(RTextPtr) = Überschrift
        End If
        AxDHTMLEdit1.DocumentHTML = RText(RTextPtr)
        SaveIt = False
        LinkNumber = 0
        LinkText = ""
        Me.Text = "BookME - [unbenannt.bme]"
        ' The handler of ToolStripButtonTwo is run only while that button is enabled.
        If ToolStripButtonTwo.Enabled Then
            ToolStripButtonTwo_Click(sender, e)
        End If
        TreeView1.Focus()
        ' Selecting the top node makes it the current entry, and its Name becomes the first
        ' TreeMarks entry with TreeCtr back at 0.
        TreeView1.SelectedNode = TreeView1.TopNode
        TreeMarks(0) = TreeView1.SelectedNode.Name
        TreeCtr = 0
        ToolbarUpdate()
    End Sub

    '=================================================================================================
    '=== ToolbarNewCap                                                                              ===
    '=== Click                                                                                      ===
    '=================================================================================================
    Private Sub ToolStripButtonNewCap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonNewCap.Click
        'Ein neues Kapitel einfügen, dabei ist zu unterscheiden
        'ob ein Kapitel oder Dokument markiert ist
        Dim TreeNode1 As New TreeNode
        Dim TreePos As Int16

        ' Errors are skipped, so a failed insert still reaches the SaveIt and toolbar update at
        ' the end.
        On Error Resume Next

        'aktivierte Markierung ist erforderlich
        If TreeView1.SelectedNode Is Nothing Then
            ' Without a selected node there is no place to insert, so nothing happens.
            Exit Sub
        End If

        'die vorgegebenen Namen der neuen Kapitel sind:  Neues Kapitel
        If EditorActive Then
            RTextUpdate()
        End If

        ' A new chapter uses image 1 and, when selected, image 4.
        With TreeNode1
            .Text = "Neues Kapitel"
            .ImageIndex = 1
            .SelectedImageIndex = .ImageIndex + 3
            ' nextKey supplies the Name that later indexes RText; "Stop" means the limit of 9,999
            ' entries is reached and nothing is inserted.
            .Name = nextKey(TreeNode1)
            If .Name = "Stop" Then
                MsgBox("Die maximale Anzahl von 9.999 Einträgen kann nicht überschritten werden.", MsgBoxStyle.Information, "Kapitel einfügen")
                Exit Sub
            End If
        End With
        ' Nodes whose selected image is 3 or 4 receive the new entry as last child; a node with
        ' selected image 5 gets it as sibling.
        If TreeView1.SelectedNode.SelectedImageIndex = 3 Or TreeView1.SelectedNode.SelectedImageIndex = 4 Then
            'ein Kapitel / Dokument ist markiert
            'neues Kapitel anlegen
            TreeView1.SelectedNode.Nodes.Add(TreeNode1)
        ElseIf TreeView1.SelectedNode.SelectedImageIndex = 5 Then
            'ein Unterkapitel ist markiert
            'neues Kapitel als Geschwisterkapitel anlegen
            TreePos = TreeView1.SelectedNode.Index
            ' Insert at the selected node's index puts the new node before it, e.g. selected at
            ' index 2 gives the new node index 2 and moves the old one to 3; the new node then
            ' becomes the selection.
            TreeView1.SelectedNode.Parent.Nodes.Insert(TreePos, TreeNode1)
            TreeView1.SelectedNode = TreeView1.SelectedNode.Parent.Nodes(TreePos)
        End If

        ' The selected node is expanded so the added child or the new sibling's children are
        ' visible.
        If TreeView1.SelectedNode.IsExpanded = False Then
            TreeView1.SelectedNode.Expand()
        End If

        ' Marks the book as changed so a later close or New asks to save.
        SaveIt = True
        ToolbarUpdate()
    End Sub

    '=================================================================================================
    '=== ToolbarNewDoc                                                                              ===
    '=== Click                                                                                      ===
    '=================================================================================================
    Private Sub ToolStripButtonNewDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonNewDoc.Click
        'Ein neues Dokument einfügen
        Dim TreeNode1 As New TreeNode
        Dim TreePos As Int16

        On Error Resume Next

        'aktivierte Markierung ist erforderlich
        If TreeView1.SelectedNode Is Nothing Then
            Exit Sub
        End If

        'vorgegebener Name eines neuen Dokuments: Neues Dokument
        If EditorActive Then
            RTextUpdate()
        End If

        With TreeNode1
            .Text = "Neues Dokument"
            ' A new document uses image 2 and, when selected, image 5, so a later insert while it
            ' is selected adds a sibling, not a child.
            .ImageIndex = 2
            .SelectedImageIndex = .ImageIndex + 3
            ' Same key rule as for chapters: "Stop" stops the insert at 9,999 entries.
            .Name = nextKey(TreeNode1)
            If .Name = "Stop" Then
                MsgBox("Die maximale Anzahl von 9.999 Einträgen kann nicht überschritten werden.", MsgBoxStyle.Information, "Dokument einfügen")
                Exit Sub
            End If
        End With

        ' Placement follows the chapter command: child under selected image 3 or 4, sibling before
        ' the node under image 5.
        If TreeView1.SelectedNode.SelectedImageIndex = 3 Or TreeView1.SelectedNode.SelectedImageIndex = 4 Then
            'ein Kapitel / Dokument ist markiert
            'neues Dokument anlegen
            TreeView1.SelectedNode.Nodes.Add(TreeNode1)
        ElseIf TreeView1.SelectedNode.SelectedImageIndex = 5 Then
            'ein Unterkapitel ist markiert
            'neues Dokument als Geschwistereintrag anlegen
            TreePos = TreeView1.SelectedNode.Index
            ' The new document takes the selected node's index, pushing that node down by one, and
            ' is then selected.
            TreeView1.SelectedNode.Parent.Nodes.Insert(TreePos, TreeNode1)
            TreeView1.SelectedNode = TreeView1.SelectedNode.Parent.Nodes(TreePos)
        End If
        If TreeView1.SelectedNode.IsExpanded = False Then
            TreeView1.SelectedNode.Expand()
        End If

        SaveIt = True
        ToolbarUpdate()
    End Sub

#End Region

End Class
