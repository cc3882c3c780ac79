' Exports pages from the tree in frmMain.TreeView1 through a four-step wizard, to the program's
' own .bme format, HTML, plain text, compiled help (.chm) or a web archive (.mht). The Schritt
' field holds the current step: the Weiter and Zurück buttons move it by one and ZeigeFelder lays
' out the shared controls for it. The final Weiter click picks the routine from the last five
' characters of the chosen format item and from the radio buttons. Each routine builds its output
' in the shared datastream field, plus TOCstream for the help contents, and then hands it to
' DatastreamSpeichern, so datastream must be set right before that call. Page texts come from
' RText, keyed by the four digits in each node name, and are rewritten by PathChange, InternalLink
' or InternalLinkChm, and International before saving.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO

Friend Class frmExportieren
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Current wizard step, 1 to 4. Load sets it to 1 and the Weiter and Zurück handlers move it
	''' one step at a time. PfadundDatei_TextChanged and DurchsuchenButton_Click read it to decide
	''' whether the shared path box holds the compiler path (step 2) or the target file (step 3).
	''' </summary>
	Dim Schritt As Short
	
	''' <summary>
	''' Output buffer shared by all export routines. DatastreamSpeichern writes exactly what it
	''' holds, so a routine must fill it right before each save. Routines empty it afterwards so
	''' large page texts are not kept alive between exports.
	''' </summary>
	Dim datastream As String
    ''' <summary>
    ''' Record terminator of the .bme stream: two vertical-tab characters, appended after the page
    ''' text of each record.
    ''' </summary>
    Dim eos As String = New String(ChrW(11), 2)
    ''' <summary>
    ''' Contents of the help table of contents (.hhc) for the CHM export. It is built alongside the
    ''' project text in datastream and copied into datastream only just before the .hhc file is
    ''' saved.
    ''' </summary>
    Dim TOCstream As String
    ''' <summary>
    ''' Full path of the help compiler run by the CHM export. Load presets it when the default
    ''' compiler folder exists and leaves it empty otherwise; in step 2 it follows every edit of the
    ''' path box. While it is empty, the CHM format keeps Weiter disabled in
    ''' DateiformatListe_SelectedIndexChanged.
    ''' </summary>
    Dim hhcPfad As String
	
    Private Sub AbbrechenButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AbbrechenButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The path box, browse button and their label only matter in step 2 for the CHM format,
    ''' because there they hold the compiler path. An item ending in "(CHM)" enables them and also
    ''' requires hhcPfad before Weiter is allowed. Any other format disables them and lets the user
    ''' go on at once.
    ''' </summary>
    Private Sub DateiformatListe_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DateiformatListe.SelectedIndexChanged

        If VB.Right(Me.DateiformatListe.SelectedItem, 5) = "(CHM)" Then
            Me.Label3.Enabled = True
            Me.PfadundDatei.Enabled = True
            Me.DurchsuchenButton.Enabled = True
            If hhcPfad = "" Then
                Me.WeiterButton.Enabled = False
            Else
                Me.WeiterButton.Enabled = True
            End If
        Else
            Me.Label3.Enabled = False
            Me.PfadundDatei.Enabled = False
            Me.DurchsuchenButton.Enabled = False
            Me.WeiterButton.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' The one text box serves two steps. In step 2 each edit is copied into hhcPfad; in step 3 the
    ''' text is the target file name and hhcPfad is left alone. In both steps a blank or space-only
    ''' entry disables Weiter; for example, typing three spaces in step 2 clears hhcPfad and blocks
    ''' the CHM export.
    ''' </summary>
    Private Sub PfadundDatei_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PfadundDatei.TextChanged
        If Len(Trim(Me.PfadundDatei.Text)) = 0 Then
            If Schritt = 2 Then hhcPfad = ""
            Me.WeiterButton.Enabled = False
        Else
            If Schritt = 2 Then hhcPfad = Me.PfadundDatei.Text
            Me.WeiterButton.Enabled = True
        End If
    End Sub

    Private Sub DurchsuchenButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DurchsuchenButton.Click

        ' Any error while setting up or showing the borrowed dialog is skipped rather than
        ' reported.
        On Error Resume Next

        ' Reuses the open-file dialog of frmMain. Existence checks are turned off so that a new
        ' target name can be typed in. FileName is cleared so that no earlier choice shows up
        ' preselected.
        With frmMain.OpenFileDialog1

            .CheckFileExists = False
            .CheckPathExists = False
            .DefaultExt = "bme"
            .DereferenceLinks = True
            .Multiselect = False
            .RestoreDirectory = True
            .ShowHelp = False
            .ShowReadOnly = False
            .ReadOnlyChecked = False
            .Title = "Durchsuchen"
            .FileName = ""
            .ValidateNames = True

        End With

        ' In step 2 the dialog looks for the compiler program. In step 3 the filter follows the
        ' chosen format, keyed by the item's last five characters; for example, "Web-Archiv (MHT)"
        ' gives "(MHT)".
        If Schritt = 2 Then
            frmMain.OpenFileDialog1.Filter = "Programme (*.exe)|*.exe"
        Else
            Select Case VB.Right(Me.DateiformatListe.SelectedItem, 5)
                Case "(BME)"
                    frmMain.OpenFileDialog1.Filter = "BookME-Dateien (*.bme)|*.bme"
                Case "(HTM)"
                    frmMain.OpenFileDialog1.Filter = "Hypertext Markup Language (*.htm; *.html)|*.htm*"
                Case "(TXT)"
                    frmMain.OpenFileDialog1.Filter = "ANSI Text (*.txt)|*.txt"
                Case "(CHM)"
                    frmMain.OpenFileDialog1.Filter = "Kompilierte HTML-Hilfedatei (*.chm)|*.chm"
                Case "(MHT)"
                    frmMain.OpenFileDialog1.Filter = "Web-Archiv (*.mht)|*.mht"
            End Select
        End If

        ' Cancelling, or confirming with no name, empties the path box. Through
        ' PfadundDatei_TextChanged that disables Weiter again.
        If frmMain.OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Or Len(frmMain.OpenFileDialog1.FileName) = 0 Then
            PfadundDatei.Text = ""
        Else
            PfadundDatei.Text = frmMain.OpenFileDialog1.FileName
        End If
    End Sub


    ''' <summary>
    ''' Prepares step 1. It sizes the form so it ends 38 pixels below the cancel button, refills the
    ''' format list from scratch, presets hhcPfad and lets ZeigeFelder show the step 1 controls.
    ''' </summary>
    Private Sub frmExportieren_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Me.Height = AbbrechenButton.Location.Y + AbbrechenButton.Height + 38
        Schritt = 1

        DateiformatListe.Top = 48
        DateiformatListe.Height = 140
        DateiformatListe.Items.Clear()

        DateiformatListe.Items.Add("BookME-Datei (BME)")
        DateiformatListe.Items.Add("Hypertext Markup Language (HTM)")
        DateiformatListe.Items.Add("ANSI Text (TXT)")
        DateiformatListe.Items.Add("Kompilierte HTML-Hilfedatei (CHM)")

        ' The web archive format is listed only when inetcomm.dll is found in the system folder,
        ' so without that file the MHT branches of the export can never be chosen.
        If My.Computer.FileSystem.FileExists(Environment.GetFolderPath(Environment.SpecialFolder.System) & "\inetcomm.dll") Then
            DateiformatListe.Items.Add("Web-Archiv (MHT)")
        End If

        Label3.Visible = False

        ' hhcPfad first holds just the folder, so that Dir can test whether the folder exists.
        ' Only if it does is the compiler file name appended; a missing folder leaves hhcPfad
        ' empty, and the user must then browse for the compiler in step 2.
        hhcPfad = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\HTML Help Workshop"

        If Dir(hhcPfad, FileAttribute.Directory) = "" Then
            hhcPfad = ""
        Else
            hhcPfad = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\HTML Help Workshop\hhc.exe"

        End If

        ZeigeFelder()
    End Sub
    ''' <summary>
    ''' In steps 1 to 3 a click only advances Schritt and redraws the form. In step 4 it runs the
    ''' export and closes the form. The local variables serve only the single-page exports under
    ''' RadioButton1.
    ''' </summary>
    Private Sub WeiterButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles WeiterButton.Click
        Dim htmlPfad As String
        Dim htmlFile As String
        Dim chmFile As String
        Dim z, posBackslash As Short
        Dim Pfad As String
        Dim Inhalt As Object
        Dim Pos As Short

        Try


            Select Case Schritt
                Case 1
                    Schritt = 2
                    ZeigeFelder()
                Case 2
                    Schritt = 3
                    ZeigeFelder()
                Case 3
                    Schritt = 4
                    ZeigeFelder()
                Case 4
                    ' RadioButton1 exports only the page that RTextPtr points to, using the code
                    ' inline below. The other choices go to the subtree routines in the Else
                    ' branch.
                    If RadioButton1.Checked = True Then

                        Select Case VB.Right(Me.DateiformatListe.SelectedItem, 5)
                            Case "(BME)"
                                ' Builds a .bme stream with a header and two records. The header
                                ' is "BookME20" plus the splitter distance as five digits; for
                                ' example, 230 gives "00230". It is followed by a record for the
                                ' first root node, then one for the selected node. Each record is
                                ' the node text, a tab, a key string and the page text, closed by
                                ' eos.
                                datastream = _
                                   "BookME20" & Format(frmMain.SplitContainer1.SplitterDistance, "00000") & _
                                    frmMain.TreeView1.Nodes.Item(0).Text & vbTab & "K00000K00011" & _
                                   RText(VB.Val(VB.Mid(frmMain.TreeView1.Nodes.Item(0).Name, 2, 4))) & eos

                                ' The second record takes the last character of the selected
                                ' node's name into its key, and its text from the page at
                                ' RTextPtr, not from the selected node.
                                datastream = datastream & frmMain.TreeView1.SelectedNode.Text & vbTab & "K00011K0002" & _
                                    VB.Right(frmMain.TreeView1.SelectedNode.Name, 1) & RText(RTextPtr) & eos

                                DatastreamSpeichern(PfadundDatei.Text)

                            Case "(HTM)"
                                ' Forces the .htm extension. A name already ending in ".htm" is
                                ' kept and anything else gets it appended, so "a.html" becomes
                                ' "a.html.htm".
                                If VB.Right(PfadundDatei.Text, 4) <> ".htm" Then PfadundDatei.Text = PfadundDatei.Text & ".htm"

                                ' posBackslash holds the position of the last dot here. A folder
                                ' named like the target without its extension takes the pictures;
                                ' for example, "C:\out\buch.htm" gives "C:\out\buch" and
                                ' "C:\out\buch\images". Folders that already exist are reused.
                                posBackslash = InStrRev(PfadundDatei.Text, ".")
                                htmlPfad = VB.Left(PfadundDatei.Text, posBackslash - 1)

                                If Dir(htmlPfad, FileAttribute.Directory) = "" Then MkDir(htmlPfad)
                                If Dir(htmlPfad & "\images", FileAttribute.Directory) = "" Then MkDir(htmlPfad & "\images")

                                htmlPfad = htmlPfad & "\"
                                ' PathChange copies the page's local pictures into the images
                                ' subfolder and rewrites their sources to images\name. That is why
                                ' the folder prefix has to be added next.
                                datastream = PathChange(RText(RTextPtr), htmlPfad)
                                ' The page lies beside the folder, so its pictures point into it.
                                datastream = Replace(datastream, "src=""images\", "src=""" & Mid(htmlPfad, InStrRev(htmlPfad, "\", Len(htmlPfad) - 1) + 1) & "images\")
                                ' International turns German umlauts and ß into HTML entities.
                                ' InternalLink then turns bookme:{{nnnn link targets into
                                ' bmennnn.htm file names.
                                datastream = International(datastream)
                                datastream = InternalLink(datastream)
                                ' Backslashes become forward slashes last, after every path has
                                ' been inserted, so all paths in the page use web separators.
                                ' Backslashes in the page text itself are changed too.
                                datastream = VB.Replace(datastream, "\", "/")

                                DatastreamSpeichern(PfadundDatei.Text)

                            Case "(TXT)"
                                If VB.Right(PfadundDatei.Text, 4) <> ".txt" Then PfadundDatei.Text = PfadundDatei.Text & ".txt"

                                ' Loads the page HTML into the editor control. The loop pumps
                                ' window messages until Busy clears, because the DOM cannot be
                                ' read before the control has parsed the page.
                                axDHTMLEdit2.DocumentHTML = RText(RTextPtr)

                                While axDHTMLEdit2.Busy
                                    System.Windows.Forms.Application.DoEvents()
                                End While

                                ' A text range over the whole body gives the page as plain text
                                ' without tags, which becomes the file content.
                                Inhalt = CObj(axDHTMLEdit2.DOM.body).createtextrange
                                Inhalt.Select()
                                datastream = Inhalt.Text

                                DatastreamSpeichern(PfadundDatei.Text)

                            Case "(CHM)"
                                ' Forces the .chm extension the same way as the other formats.
                                If VB.Right(PfadundDatei.Text, 4) <> ".chm" Then PfadundDatei.Text = PfadundDatei.Text & ".chm"

                                posBackslash = InStrRev(PfadundDatei.Text, ".")
                                htmlPfad = VB.Left(PfadundDatei.Text, posBackslash - 1)

                                ' The working folder is always a new one, since it is deleted with all it holds
                                ' after the compile: a folder of that name that is already there stays untouched.
                                Do While Dir(htmlPfad, FileAttribute.Directory) <> ""
                                    htmlPfad = htmlPfad & "~"
                                Loop
                                ' Creates the working folder, now under a name that did not exist
                                ' before, plus its images subfolder for PathChange.
                                MkDir(htmlPfad)
                                If Dir(htmlPfad & "\images", FileAttribute.Directory) = "" Then MkDir(htmlPfad & "\images")

                                htmlPfad = htmlPfad & "\"
                                ' z is the page number taken from the selected node name. For
                                ' example, a name with "0012" after its first character gives 12,
                                ' and the page file becomes bme0012.htm.
                                z = VB.Val(VB.Mid(frmMain.TreeView1.SelectedNode.Name, 2, 4))
                                htmlFile = "bme" & Format(z, "0000") & ".htm"
                                datastream = PathChange(RText(z), htmlPfad)
                                datastream = International(datastream)
                                ' InternalLinkChm maps every bookme link to a bmennnn.htm name,
                                ' page 0001 included, because inside the help file all pages lie
                                ' side by side.
                                datastream = InternalLinkChm(datastream)
                                datastream = VB.Replace(datastream, "\", "/")

                                ' The page goes into the working folder, next to the project file
                                ' that the compiler reads.
                                DatastreamSpeichern(htmlPfad & htmlFile)

                                ' chmFile is the target name without its folder; for example,
                                ' "C:\out\hilfe.chm" gives "hilfe.chm". The project Title drops
                                ' the last four characters, giving "hilfe". The later copy expects
                                ' the compiled file under this name inside the working folder.
                                posBackslash = InStrRev(PfadundDatei.Text, "\")
                                chmFile = VB.Right(PfadundDatei.Text, Len(PfadundDatei.Text) - posBackslash)
                                ' This project file names the compiled file, the contents file and
                                ' the one page, which is both the default topic and the only entry
                                ' under [Files].
                                datastream = "[OPTIONS]" & vbNewLine & "Compatibility=1.1 Or later" & vbNewLine & "Compiled file=" & chmFile & vbNewLine & "Contents file=Table of Contents.hhc" & vbNewLine & "Default Font=Verdana,10,0" & vbNewLine & "Default topic=" & htmlFile & vbNewLine & "Display compile progress=No" & vbNewLine & "Full-text search=No" & vbNewLine & "Language=0xc07 Deutsch (Österreich)" & vbNewLine & "Title=" & VB.Left(chmFile, Len(chmFile) - 4) & vbNewLine & vbNewLine & "[Files]" & vbNewLine & htmlFile & vbNewLine & vbNewLine & "[INFOTYPES]" & vbNewLine & vbNewLine
                                ' The project file takes the target's name with .hhp instead of
                                ' its last four characters; for example, "hilfe.chm" gives
                                ' "hilfe.hhp". A target without any backslash is used whole.
                                posBackslash = InStrRev(PfadundDatei.Text, "\")
                                If posBackslash = 0 Then
                                    htmlFile = PfadundDatei.Text
                                Else
                                    htmlFile = VB.Right(PfadundDatei.Text, Len(PfadundDatei.Text) - posBackslash)
                                End If

                                htmlFile = VB.Left(htmlFile, Len(htmlFile) - 4) & ".hhp"

                                DatastreamSpeichern(htmlPfad & htmlFile)

                                ' The table of contents has a single entry, titled with the
                                ' selected node's text and pointing to the page written above.
                                TOCstream = "<!DOCTYPE HTML PUBLIC ""-//IETF//DTD HTML//EN"">" & vbNewLine & "<HTML>" & vbNewLine & "<HEAD>" & vbNewLine & "<meta name=""GENERATOR"" content=""Microsoft&reg; HTML Help Workshop 4.1"">" & vbNewLine & "<!-- Sitemap 1.0 -->" & vbNewLine & "</HEAD><BODY>" & vbNewLine & "<OBJECT type=""text/site properties"">" & vbNewLine & "  <param name=""ImageType"" value=""Folder"">" & vbNewLine & "</OBJECT>" & vbNewLine & "<UL>" & vbNewLine & " <LI> <OBJECT type=""text/sitemap"">" & vbNewLine & " <param name=""Name"" value=""" & frmMain.TreeView1.SelectedNode.Text & """>" & vbNewLine & " <param name=""Local"" value=""" & "bme" & Format(z, "0000") & ".htm" & """>" & vbNewLine & " <param name=""ImageNumber"" value=""1"">" & vbNewLine & " </OBJECT>" & vbNewLine & "</UL>" & vbNewLine & "</BODY></HTML>" & vbNewLine
                                datastream = TOCstream
                                DatastreamSpeichern(htmlPfad & "Table of Contents.hhc")

                                ' The buffers are emptied before the compiler runs. Shell starts
                                ' the compiler hidden, with both of its paths quoted so spaces are
                                ' kept, and waits up to 30000 milliseconds for it to finish.
                                datastream = ""
                                TOCstream = ""
                                Shell("""" & hhcPfad & """ """ & htmlPfad & htmlFile & """", AppWinStyle.Hide, True, 30000)
                                ' The compiled file is copied over any existing target. Then the
                                ' working folder is removed together with everything in it,
                                ' including the intermediate files.
                                File.Copy(htmlPfad & chmFile, PfadundDatei.Text, True)
                                Directory.Delete(htmlPfad, True)
                                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                            Case "(MHT)"
                                ' Forces the .mht extension the same way as the other formats.
                                If VB.Right(PfadundDatei.Text, 4) <> ".mht" Then PfadundDatei.Text = PfadundDatei.Text & ".mht"

                                ' A lowercased copy of the page is searched for the end of its
                                ' opening <basefont ...> tag, or failing that its <body ...> tag.
                                ' Everything up to and including that tag becomes the start of the
                                ' document. The search for ">" begins right after the tag name,
                                ' which is 9 characters for "<basefont" and 5 for "<body". If no
                                ' tag is found, or its ">" is missing, a fixed minimal head is
                                ' used instead.
                                Pfad = LCase(RText(RTextPtr))
                                Pos = InStr(Pfad, "<basefont")
                                If Pos > 0 Then
                                    Pos = InStr(Pos + 9, Pfad, ">")
                                    If Pos > 0 Then
                                        datastream = VB.Left(Pfad, Pos) & vbNewLine
                                    Else
                                        datastream = "<html>" & vbNewLine & "<head>" & vbNewLine & "<meta http-equiv=""Content-Type"" content=""text/html; charset=windows-1252"">" & vbNewLine & "<meta http-equiv=""Content-Language"" content=""de-at"">" & vbNewLine & "<title></title>" & vbNewLine & "</head>" & vbNewLine & "<body>" & vbNewLine
                                    End If
                                Else
                                    Pos = InStr(Pfad, "<body")
                                    If Pos > 0 Then
                                        Pos = InStr(Pos + 5, Pfad, ">")
                                        If Pos > 0 Then
                                            datastream = VB.Left(Pfad, Pos) & vbNewLine
                                        Else
                                            datastream = "<html>" & vbNewLine & "<head>" & vbNewLine & "<meta http-equiv=""Content-Type"" content=""text/html; charset=windows-1252"">" & vbNewLine & "<meta http-equiv=""Content-Language"" content=""de-at"">" & vbNewLine & "<title></title>" & vbNewLine & "</head>" & vbNewLine & "<body>" & vbNewLine
                                        End If
                                    Else
                                        datastream = "<html>" & vbNewLine & "<head>" & vbNewLine & "<meta http-equiv=""Content-Type"" content=""text/html; charset=windows-1252"">" & vbNewLine & "<meta http-equiv=""Content-Language"" content=""de-at"">" & vbNewLine & "<title></title>" & vbNewLine & "</head>" & vbNewLine & "<body>" & vbNewLine
                                    End If
                                End If

                                ' The editor control is loaded with the original page, so that
                                ' only the inner HTML of its body is appended. The lowercased copy
                                ' above supplies just the opening part.
                                axDHTMLEdit2.DocumentHTML = RText(RTextPtr)
                                While axDHTMLEdit2.Busy
                                    System.Windows.Forms.Application.DoEvents()
                                End While

                                ' An anchor named "bookme0000" plus the node's four digits goes
                                ' before the body, so that the rewritten links below can jump to
                                ' it. An empty paragraph and the closing tags end the document.
                                datastream = datastream & "<a name=""bookme0000" & Mid(frmMain.TreeView1.SelectedNode.Name, 2, 4) & """></a>" & vbNewLine & axDHTMLEdit2.DOM.body.innerHTML & vbNewLine & "<p>&nbsp;</p>" & vbNewLine & "</body>" & vbNewLine & "</html>"

                                ' Each link starting with href="bookme:{{ is overwritten in place.
                                ' The 21 characters are the 15 of that prefix, the 4 digits and
                                ' the next 2 characters; they become href="#bookme0000 plus the
                                ' digits. For example, the digits 0012 give href="#bookme00000012,
                                ' matching the anchor. The length stays at 21, so the scan goes on
                                ' just past the rewritten text.
                                Pos = 1
                                Pfad = "href=""bookme:{{"
                                Do
                                    Pos = InStr(Pos, datastream, Pfad)
                                    If Pos = 0 Then Exit Do

                                    Mid(datastream, Pos, 21) = "href=""#bookme0000" & Mid(datastream, Pos + 15, 4)

                                    Pos = Pos + 21
                                Loop

                                ' The temporary page goes into the folder of Dateiname, with
                                ' "~temp" before its name and its last three characters replaced
                                ' by "htm". For example, "C:\b\x.bme" gives "C:\b\~tempx.htm".
                                posBackslash = InStrRev(Dateiname, "\")
                                If posBackslash = 0 Then
                                    htmlFile = "~temp" & VB.Left(Dateiname, Len(Dateiname) - 3) & "htm"
                                Else
                                    htmlFile = VB.Left(Dateiname, posBackslash) & "~temp" & Mid(Dateiname, posBackslash + 1, Len(Dateiname) - posBackslash - 3) & "htm"
                                End If

                                DatastreamSpeichern(htmlFile)

                                datastream = ""

                                ' SavePage turns the temporary page into the web archive at the
                                ' target path. The temporary file is then deleted.
                                SavePage(htmlFile, PfadundDatei.Text)

                                Kill(htmlFile)
                        End Select
                    Else
                        ' The same format key as above selects the routine. The routines read
                        ' RadioButton2 themselves to choose between the selected node and the
                        ' other scope.
                        Select Case VB.Right(Me.DateiformatListe.SelectedItem, 5)
                            Case "(BME)"
                                BmeSpeichern()

                            Case "(HTM)"
                                HtmlSpeichern()

                            Case "(TXT)"
                                TextSpeichern()

                            Case "(CHM)"
                                ChmSpeichern()

                            Case "(MHT)"
                                MHTSpeichern()

                        End Select
                    End If
                    ' Close and Dispose run after every export attempt, because the export
                    ' routines catch and report their own errors.
                    Me.Close()
                    Me.Dispose()
                ' Any other step value leaves the handler without doing anything.
                Case Else
                    Exit Sub
            End Select

        Catch ex As Exception
            ' Errors from the single-page exports end up here. Because Close is not reached, the
            ' form stays open on step 4.
            MsgBox("Beim Exportieren von '" & PfadundDatei.Text & "' ist ein Fehler aufgetreten!" & vbCr & vbCr & "Fehler: " & Err.Description, MsgBoxStyle.Critical, "Hinweis")
        End Try

    End Sub
    ''' <summary>
    ''' Replaces the seven German special letters with their named HTML entities, so the pages show
    ''' them whatever encoding the file is read in. For example, "Größe" becomes
    ''' "Gr&amp;ouml;&amp;szlig;e". All other characters pass through unchanged.
    ''' </summary>
    Private Function International(ByVal txt As String)

        On Error Resume Next

        txt = VB.Replace(txt, "Ä", "&Auml;")
        txt = VB.Replace(txt, "ä", "&auml;")
        txt = VB.Replace(txt, "Ö", "&Ouml;")
        txt = VB.Replace(txt, "ö", "&ouml;")
        txt = VB.Replace(txt, "Ü", "&Uuml;")
        txt = VB.Replace(txt, "ü", "&uuml;")
        txt = VB.Replace(txt, "ß", "&szlig;")
        Return txt

    End Function
    ''' <summary>
    ''' Moves one step back and redraws the form. In step 1 nothing happens, and ZeigeFelder keeps
    ''' the button disabled there.
    ''' </summary>
    Private Sub ZurückButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ZurückButton.Click
        Select Case Schritt
            Case 2
                Schritt = 1
                ZeigeFelder()
            Case 3
                Schritt = 2
                ZeigeFelder()
            Case 4
                Schritt = 3
                ZeigeFelder()
        End Select
    End Sub

    ''' <summary>
    ''' Lays out the shared controls for the step in Schritt. The same path box and browse button
    ''' move between steps (tops 215 and 247 in step 2, 40 and 72 in step 3) and change meaning from
    ''' compiler path to target file. Any error while setting a property is skipped.
    ''' </summary>
    Private Sub ZeigeFelder()

        On Error Resume Next

        Dim EndPos As Short
        Dim EndPfad As String

        Select Case Schritt
            ' Step 1 shows only the three scope radio buttons and hides the list, the path box and
            ' the browse button.
            Case 1
                Me.Text = "Exportieren - Schritt 1 von 4"
                Me.DateiformatListe.Visible = False
                Label3.Visible = False
                ZurückButton.Enabled = False
                WeiterButton.Enabled = True

                RadioButton1.Visible = True
                RadioButton2.Visible = True
                RadioButton3.Visible = True
                PfadundDatei.Visible = False
                DurchsuchenButton.Visible = False

                Label1.Text = "Bitte wählen Sie die Einträge, die Sie exportieren möchten:"

            ' Step 2 shows the format list and, below it, the compiler path box, enabled only for
            ' the CHM format.
            Case 2
                Me.Text = "Exportieren - Schritt 2 von 4"
                RadioButton1.Visible = False
                RadioButton2.Visible = False
                RadioButton3.Visible = False
                Label3.Top = 195
                Label3.Visible = True

                If VB.Right(Me.DateiformatListe.SelectedItem, 5) = "(CHM)" Then
                    Label3.Enabled = True
                    PfadundDatei.Enabled = True
                    DurchsuchenButton.Enabled = True
                Else
                    Label3.Enabled = False
                    PfadundDatei.Enabled = False
                    DurchsuchenButton.Enabled = False
                End If

                PfadundDatei.Top = 215
                PfadundDatei.Visible = True
                ' Refilling the box from hhcPfad fires PfadundDatei_TextChanged when the text
                ' changes. With Schritt already at 2, that writes the same value back into
                ' hhcPfad. The format check below then has the last word on Weiter: a format must
                ' be selected.
                PfadundDatei.Text = hhcPfad

                DurchsuchenButton.Top = 247
                DurchsuchenButton.Visible = True

                Label1.Text = "Bitte wählen Sie das gewünschte Export-Format:"
                Label3.Text = "Bitte wählen Sie den Pfad des Help-Compilers (hhc.exe):"

                DateiformatListe.Visible = True
                If Me.DateiformatListe.SelectedIndex = -1 Then
                    WeiterButton.Enabled = False
                Else
                    WeiterButton.Enabled = True
                End If

                ZurückButton.Enabled = True

            ' Step 3 clears the path box so the target name can be entered. With Schritt at 3, the
            ' resulting TextChanged leaves hhcPfad as it is. The button text is reset in case the
            ' user came back from step 4, and Weiter starts disabled because the box is empty.
            Case 3
                Me.Text = "Exportieren - Schritt 3 von 4"
                Label1.Text = "Bitte geben Sie einen Namen für die Ziel-Datei ein:"
                Label3.Text = "Hinweis:" & vbNewLine & vbNewLine & "Sollten Sie eine BookME-Datei auf Ihren PocketPC oder Ihr Windows Mobile Phone übertragen und dort mit dem Internet Explorer anzeigen wollen, dann wählen Sie in Schritt 2 das HTML-Format und speichern die exportierten Dateien im Synchronisationsordner am PC."
                Label2.Visible = True

                Label3.Top = 120
                Label3.Enabled = True
                Label3.Visible = True
                DateiformatListe.Visible = False

                PfadundDatei.Text = ""
                PfadundDatei.Top = 40
                PfadundDatei.Visible = True
                PfadundDatei.Enabled = True

                DurchsuchenButton.Top = 72
                DurchsuchenButton.Visible = True
                DurchsuchenButton.Enabled = True

                WeiterButton.Text = "Weiter >"

                If Len(Trim(PfadundDatei.Text)) = 0 Then
                    WeiterButton.Enabled = False
                Else
                    WeiterButton.Enabled = True
                End If

            ' Step 4 normalises the target name. Forward slashes become backslashes, and the
            ' format's extension is appended unless the name already ends in it; for example,
            ' "C:/out/buch" with HTM becomes "C:\out\buch.htm".
            Case 4
                Me.Text = "Exportieren - Schritt 4 von 4"
                PfadundDatei.Visible = False
                DurchsuchenButton.Visible = False

                Label1.Text = "Bitte wählen Sie 'Fertigstellen' um den Exportvorgang zu starten."
                PfadundDatei.Text = Replace(PfadundDatei.Text, "/", "\")
                Label2.Visible = False

                Select Case VB.Right(Me.DateiformatListe.SelectedItem, 5)
                    Case "(BME)"
                        If VB.Right(PfadundDatei.Text, 4) <> ".bme" Then PfadundDatei.Text = PfadundDatei.Text & ".bme"
                    Case "(HTM)"
                        If VB.Right(PfadundDatei.Text, 4) <> ".htm" Then PfadundDatei.Text = PfadundDatei.Text & ".htm"
                    Case "(TXT)"
                        If VB.Right(PfadundDatei.Text, 4) <> ".txt" Then PfadundDatei.Text = PfadundDatei.Text & ".txt"
                    Case "(CHM)"
                        If VB.Right(PfadundDatei.Text, 4) <> ".chm" Then PfadundDatei.Text = PfadundDatei.Text & ".chm"
                    Case "(MHT)"
                        If VB.Right(PfadundDatei.Text, 4) <> ".mht" Then PfadundDatei.Text = PfadundDatei.Text & ".mht"
                End Select
                
                ' The folder shown is everything before the last backslash. The search starts one
                ' character before the end so that a trailing backslash is skipped; for example,
                ' "C:\out\buch.htm" shows "C:\out". A name with no backslash is shown whole.
                EndPos = InStrRev(PfadundDatei.Text, "\", Len(PfadundDatei.Text) - 1)
                If EndPos = 0 Then
                    EndPfad = PfadundDatei.Text
                Else
                    EndPfad = VB.Left(PfadundDatei.Text, EndPos - 1)
                End If

                Label3.Visible = True
                Label3.Enabled = True
                Label3.Text = "Datei wird gespeichert in: " & EndPfad

                ' The button now reads Fertigstellen. Its next click runs the export in the step 4
                ' branch of WeiterButton_Click.
                WeiterButton.Text = "Fertigstellen"
        End Select
    End Sub
    ''' <summary>
    ''' Writes the whole datastream buffer to file_name with the VB Print statement, which adds no
    ''' line end, replacing any existing file. Afterwards it restores the cursor. On failure it
    ''' closes the file number and shows the error here; the error is not passed to the caller.
    ''' </summary>
    Private Sub DatastreamSpeichern(ByVal file_name As String)

        Dim DateiNummer As Integer

        Try
            DateiNummer = FreeFile()

            FileOpen(DateiNummer, file_name, OpenMode.Output)
            Print(DateiNummer, datastream)
            FileClose(DateiNummer)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
            FileClose(DateiNummer)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox("Beim Exportieren von '" & file_name & "' ist ein Fehler aufgetreten!" & vbCr & vbCr & "Fehler: " & Err.Description, MsgBoxStyle.Critical, "Hinweis")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a plain-text export. It starts with the chapter's title, a blank line and its text,
    ''' then EnumChildrenText appends every descendant in tree order. Errors are skipped, not
    ''' reported.
    ''' </summary>
    Private Sub TextSpeichern()

        On Error Resume Next

        Dim Inhalt As Object, Kapitel As System.Windows.Forms.TreeNode
        Dim Text As String

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        datastream = ""

        ' RadioButton2 exports the selected node with its subtree. Otherwise the export starts
        ' from the first root node.
        If RadioButton2.Checked = True Then
            Kapitel = frmMain.TreeView1.SelectedNode
        Else
            Kapitel = frmMain.TreeView1.Nodes.Item(0)
        End If

        ' The page number is the value of the four characters after the first one in the node
        ' name; for example, "0007" gives page 7.
        axDHTMLEdit2.DocumentHTML = RText(VB.Val(VB.Mid(Kapitel.Name, 2, 4)))

        While axDHTMLEdit2.Busy
            System.Windows.Forms.Application.DoEvents()
        End While

        Inhalt = CObj(axDHTMLEdit2.DOM.body).createtextrange
        Inhalt.Select()

        ' The control is polled again after the range is selected, before its text is read.
        While axDHTMLEdit2.Busy
            System.Windows.Forms.Application.DoEvents()
        End While

        ' For example, a chapter titled "Reise" with the text "Tag 1" starts the file as "Reise",
        ' an empty line and then "Tag 1".
        Text = Kapitel.Text & vbNewLine & vbNewLine & Inhalt.Text

        EnumChildrenText(Kapitel, Text)

        datastream = Text

        DatastreamSpeichern(PfadundDatei.Text)

        datastream = ""

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Writes the chapter page to the target file and each descendant as bmennnn.htm into a folder
    ''' named after the target without its extension, with pictures in its images subfolder.
    ''' EnumChildrenHtml appends a table of contents of all descendants to the chapter page before
    ''' its closing tags are added back.
    ''' </summary>
    Private Sub HtmlSpeichern()

        Dim Kapitel As System.Windows.Forms.TreeNode

        Try
            Dim Pos As Short
            Dim z As Short

            Dim htmlPfad As String
            Dim htmlFile As String

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' If the name has no dot, the folder takes the whole name.
            Pos = InStrRev(PfadundDatei.Text, ".")
            If Pos = 0 Then
                htmlPfad = PfadundDatei.Text
            Else
                htmlPfad = VB.Left(PfadundDatei.Text, Pos - 1)
            End If

            If Dir(htmlPfad, FileAttribute.Directory) = "" Then MkDir(htmlPfad)
            If Dir(htmlPfad & "\images", FileAttribute.Directory) = "" Then MkDir(htmlPfad & "\images")

            ' htmlFile is only the folder's own name plus a backslash; for example, "C:\out\buch"
            ' gives "buch\". The main page lies beside that folder and uses this as a relative
            ' prefix.
            Pos = InStrRev(htmlPfad, "\")
            If Pos = 0 Then
                htmlFile = htmlPfad & "\"
            Else
                htmlFile = VB.Right(htmlPfad, Len(htmlPfad) - Pos) & "\"
            End If

            htmlPfad = htmlPfad & "\"

            ' The three icons used by the table of contents are copied from the program folder if
            ' they are there, replacing earlier copies.
            If Dir(My.Application.Info.DirectoryPath & "\Pixel.gif") <> "" Then My.Computer.FileSystem.CopyFile(My.Application.Info.DirectoryPath & "\Pixel.gif", htmlPfad & "images\pixel.gif", True)
            If Dir(My.Application.Info.DirectoryPath & "\Kapitel.gif") <> "" Then My.Computer.FileSystem.CopyFile(My.Application.Info.DirectoryPath & "\Kapitel.gif", htmlPfad & "images\Kapitel.gif", True)
            If Dir(My.Application.Info.DirectoryPath & "\Dokument.gif") <> "" Then My.Computer.FileSystem.CopyFile(My.Application.Info.DirectoryPath & "\Dokument.gif", htmlPfad & "images\Dokument.gif", True)

            datastream = ""

            If RadioButton2.Checked = True Then
                Kapitel = frmMain.TreeView1.SelectedNode
            Else
                Kapitel = frmMain.TreeView1.Nodes.Item(0)
            End If

            z = VB.Val(VB.Mid(Kapitel.Name, 2, 4))
            datastream = PathChange(RText(z), htmlPfad)
            ' This page lies beside the folder, so its pictures and internal links point into it.
            datastream = Replace(Replace(InternalLink(datastream), "src=""images\", "src=""" & htmlFile & "images\"), "href=""bme", "href=""" & htmlFile & "bme")

            ' Cuts off the page's closing </body>, then its closing </basefont>, ignoring case,
            ' together with everything after them. This lets the table of contents be appended
            ' inside the page; both closing tags are added again at the end.
            Pos = InStr(1, datastream, "</body>", CompareMethod.Text)
            If Pos > 0 Then
                datastream = VB.Left(datastream, Pos - 1)
            End If

            Pos = InStr(1, datastream, "</basefont>", CompareMethod.Text)
            If Pos > 0 Then
                datastream = VB.Left(datastream, Pos - 1)
            End If

            datastream = datastream & vbNewLine & "<h3>Inhaltsverzeichnis</h3>" & vbNewLine

            ' z is reused as the nesting level for EnumChildrenHtml. Starting at 0 makes the first
            ' level of children come out 15 pixels indented.
            z = 0
            If Kapitel.GetNodeCount(False) > 0 Then
                EnumChildrenHtml(Kapitel, datastream, z, htmlFile, htmlPfad)
            End If

            ' The closing tags are added back. Then slashes and the German letters are converted
            ' over the whole page, the table of contents included.
            datastream = datastream & "</basefont>" & vbNewLine & "</body>" & vbNewLine & "</html>" & vbNewLine
            datastream = VB.Replace(datastream, "\", "/")
            datastream = International(datastream)

            DatastreamSpeichern(PfadundDatei.Text)

            datastream = ""

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox("Beim Exportieren im HTML-Format ist ein Fehler aufgetreten!" & vbCr & vbCr & "Fehler: " & Err.Description, MsgBoxStyle.Critical, "Hinweis")
        End Try
    End Sub

    ''' <summary>
    ''' Walks n's children depth first. For each child it appends a line to the table of contents in
    ''' daten, writes the child's page as bmennnn.htm into Pfad, then recurses into it. lLevel is
    ''' raised on entry and lowered on a normal exit. A spacer image indents an entry at level k by
    ''' 15 times k pixels, so level 2 gives 30 pixels. Verzeichnis is the folder prefix used for
    ''' links and icons as seen from the main page.
    ''' </summary>
    Private Sub EnumChildrenHtml(ByRef n As System.Windows.Forms.TreeNode, ByRef daten As String, ByRef lLevel As Integer, ByVal Verzeichnis As String, ByVal Pfad As String)

        Dim Pos As Short
        Dim index As String = "bme????.htm"
        Dim DateiNummer As Integer
        Dim _enum As System.Windows.Forms.TreeNode
        Dim Inhalt As String

        Try
            Pos = 15
            lLevel = lLevel + 1

            If n.GetNodeCount(False) <> 0 Then
                _enum = n.FirstNode
                Do
                    ' For example, a node name with "0007" after its first character gives
                    ' "bme0007.htm".
                    index = "bme" & Format(VB.Val(VB.Mid(_enum.Name, 2, 4)), "0000") & ".htm"

                    ' Nodes with children get the chapter icon and leaves get the document icon. A
                    ' fixed 10-pixel spacer and a link to the child page, through the folder
                    ' prefix, follow the icon.
                    If _enum.GetNodeCount(False) <> 0 Then
                        daten = daten & "<img src=""" & Verzeichnis & "images/pixel.gif"" width=""" & Trim(Str(Pos * lLevel)) & """ height=""1""><img src=""" & Verzeichnis & "images/Kapitel.gif""><img src=""" & Verzeichnis & "images/pixel.gif"" width=""10"" height=""1""><a href=""" & Verzeichnis & index & """>" & _enum.Text & "</a></br>" & vbNewLine
                    Else
                        daten = daten & "<img src=""" & Verzeichnis & "images/pixel.gif"" width=""" & Trim(Str(Pos * lLevel)) & """ height=""1""><img src=""" & Verzeichnis & "images/Dokument.gif""><img src=""" & Verzeichnis & "images/pixel.gif"" width=""10"" height=""1""><a href=""" & Verzeichnis & index & """>" & _enum.Text & "</a></br>" & vbNewLine
                    End If

                    ' Child pages lie inside the folder themselves, so their pictures and links
                    ' stay relative to it and get no prefix.
                    Inhalt = PathChange(RText(VB.Val(VB.Mid(_enum.Name, 2, 4))), Pfad)
                    Inhalt = InternalLink(Inhalt)
                    Inhalt = VB.Replace(Inhalt, "\", "/")

                    DateiNummer = FreeFile()
                    FileOpen(DateiNummer, Pfad & index, OpenMode.Output)
                    Print(DateiNummer, International(Inhalt))
                    FileClose(DateiNummer)

                    ' The recursion runs after the child's own line has been appended, so the
                    ' contents list is in pre-order: each chapter is followed directly by its own
                    ' subtree.
                    EnumChildrenHtml(_enum, daten, lLevel, Verzeichnis, Pfad)

                    ' The sibling loop stops on reaching n.LastNode rather than testing NextNode
                    ' for Nothing.
                    If _enum Is n.LastNode Then
                        Exit Do
                    End If

                    _enum = _enum.NextNode
                Loop
            End If

            lLevel = lLevel - 1

        Catch ex As Exception
            ' An error ends this level and is reported with the page file name. The caller's own
            ' loop then goes on with its next sibling.
            FileClose(DateiNummer)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox("Beim Exportieren von '" & index & "' ist ein Fehler aufgetreten!" & vbCr & vbCr & "Fehler: " & Err.Description, MsgBoxStyle.Critical, "Hinweis")
        End Try

    End Sub

    ''' <summary>
    ''' Builds a compiled help file. It writes the chapter's page and every descendant's page into a
    ''' new working folder, together with a project file (.hhp) listing them and a contents file
    ''' (.hhc) that mirrors the tree. Then it runs the compiler from hhcPfad on the project, copies
    ''' the result to the target and deletes the folder. While EnumChildrenChm walks the tree, the
    ''' project text grows in datastream and the contents in TOCstream.
    ''' </summary>
    Private Sub ChmSpeichern()

        Dim Index As String
        Dim DateiNummer As Integer
        Dim Pos As Short
        Dim z As Integer

        Dim htmlPfad As String
        Dim htmlFile As String
        Dim chmFile As String
        Dim chmIndex As Short

        Dim Kapitel As System.Windows.Forms.TreeNode
        Dim Inhalt As String

        Try

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()

            Pos = InStrRev(PfadundDatei.Text, ".")
            ' With no dot in the name, the working folder starts from the whole target name.
            If Pos = 0 Then
                htmlPfad = PfadundDatei.Text
            Else
                htmlPfad = VB.Left(PfadundDatei.Text, Pos - 1)
            End If

            ' The working folder is always a new one, since it is deleted with all it holds
            ' after the compile: a folder of that name that is already there stays untouched.
            Do While Dir(htmlPfad, FileAttribute.Directory) <> ""
                htmlPfad = htmlPfad & "~"
            Loop
            MkDir(htmlPfad)
            If Dir(htmlPfad & "\images", FileAttribute.Directory) = "" Then MkDir(htmlPfad & "\images")

            ' htmlFile is the working folder's own name plus a backslash; it is passed on to
            ' EnumChildrenChm as Verzeichnis.
            Pos = InStrRev(htmlPfad, "\")
            If Pos = 0 Then
                htmlFile = htmlPfad & "\"
            Else
                htmlFile = VB.Right(htmlPfad, Len(htmlPfad) - Pos) & "\"
            End If

            htmlPfad = htmlPfad & "\"

            ' With RadioButton2, a selected node without children is replaced by its parent, so
            ' the export starts from a chapter together with its sibling pages.
            If RadioButton2.Checked = True Then
                If frmMain.TreeView1.SelectedNode.GetNodeCount(False) = 0 Then
                    Kapitel = frmMain.TreeView1.SelectedNode.Parent
                Else
                    Kapitel = frmMain.TreeView1.SelectedNode
                End If
            Else
                Kapitel = frmMain.TreeView1.Nodes.Item(0)
            End If

            ' The chapter's page number gives the default topic; for example, 12 gives
            ' bme0012.htm.
            chmIndex = VB.Val(VB.Mid(Kapitel.Name, 2, 4))
            Index = "bme" & Format(chmIndex, "0000") & ".htm"

            Inhalt = PathChange(RText(chmIndex), htmlPfad)
            Inhalt = InternalLinkChm(Inhalt)
            Inhalt = VB.Replace(Inhalt, "\", "/")

            DateiNummer = FreeFile()
            FileOpen(DateiNummer, htmlPfad & Index, OpenMode.Output)
            Print(DateiNummer, International(Inhalt))
            FileClose(DateiNummer)

            Pos = InStrRev(PfadundDatei.Text, "\")
            chmFile = VB.Right(PfadundDatei.Text, Len(PfadundDatei.Text) - Pos)
            ' Unlike the single-page export, this project turns on full-text search. [Files]
            ' starts with the chapter page, and EnumChildrenChm appends one line for each
            ' descendant page.
            datastream = "[OPTIONS]" & vbNewLine & "Compatibility=1.1 Or later" & vbNewLine & "Compiled file=" & chmFile & vbNewLine & "Contents file=Table of Contents.hhc" & vbNewLine & "Default Font=Verdana,10,0" & vbNewLine & "Default topic=" & Index & vbNewLine & "Display compile progress=No" & vbNewLine & "Full-text search=Yes" & vbNewLine & "Language=0xc07 Deutsch (Österreich)" & vbNewLine & "Title=" & VB.Left(chmFile, Len(chmFile) - 4) & vbNewLine & vbNewLine & "[Files]" & vbNewLine & Index & vbNewLine
            ' The contents file opens an outer list with the chapter entry, then a nested <UL> for
            ' its children. EnumChildrenChm closes that nested list after the chapter's last
            ' child, and the </UL> appended further down closes the outer one.
            TOCstream = "<!DOCTYPE HTML PUBLIC ""-//IETF//DTD HTML//EN"">" & vbNewLine & "<HTML>" & vbNewLine & "<HEAD>" & vbNewLine & "<meta name=""GENERATOR"" content=""Microsoft&reg; HTML Help Workshop 4.1"">" & vbNewLine & "<!-- Sitemap 1.0 -->" & vbNewLine & "</HEAD><BODY>" & vbNewLine & "<OBJECT type=""text/site properties"">" & vbNewLine & "  <param name=""ImageType"" value=""Folder"">" & vbNewLine & "</OBJECT>" & vbNewLine & "<UL>" & vbNewLine & " <LI> <OBJECT type=""text/sitemap"">" & vbNewLine & " <param name=""Name"" value=""" & Kapitel.Text & """>" & vbNewLine & " <param name=""Local"" value=""" & Index & """>" & vbNewLine & " <param name=""ImageNumber"" value=""1"">" & vbNewLine & " </OBJECT>" & vbNewLine & " <UL>" & vbNewLine

            If Kapitel.GetNodeCount(False) > 0 Then
                EnumChildrenChm(Kapitel, datastream, TOCstream, z, htmlFile, htmlPfad)
            End If

            ' The project's sections end with an empty [INFOTYPES] section.
            datastream = datastream & vbNewLine & "[INFOTYPES]" & vbNewLine & vbNewLine

            ' The project file takes the target's name with .hhp instead of .chm, as in the
            ' single-page CHM export.
            Pos = InStrRev(PfadundDatei.Text, "\")
            If Pos = 0 Then
                Index = PfadundDatei.Text
            Else
                Index = VB.Right(PfadundDatei.Text, Len(PfadundDatei.Text) - Pos)
            End If

            Index = VB.Left(Index, Len(Index) - 4) & ".hhp"

            DatastreamSpeichern(htmlPfad & Index)

            TOCstream = TOCstream & "</UL>" & vbNewLine & "</BODY></HTML>" & vbNewLine
            datastream = TOCstream
            DatastreamSpeichern(htmlPfad & "Table of Contents.hhc")

            datastream = ""
            TOCstream = ""
            ' Both buffers are emptied before the compiler runs hidden. The call waits up to 30000
            ' milliseconds for it to finish.
            Shell("""" & hhcPfad & """ """ & htmlPfad & Index & """", AppWinStyle.Hide, True, 30000)

            ' The compiled file is copied over any existing target. The working folder is then
            ' removed with all the intermediate pages.
            File.Copy(htmlPfad & chmFile, PfadundDatei.Text, True)
            Directory.Delete(htmlPfad, True)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
            FileClose(DateiNummer)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox("Beim Exportieren von '" & PfadundDatei.Text & "' ist ein Fehler aufgetreten! " & vbCr & vbCr & "Fehler: " & Err.Description, MsgBoxStyle.Critical, "Hinweis")
        End Try

    End Sub

    ''' <summary>
    ''' Builds one HTML document from the chapter page and all its descendants, each body preceded
    ''' by its own anchor. It rewrites internal bookme links into jumps to those anchors, writes the
    ''' result to a temporary file and turns that into a web archive at the target through SavePage.
    ''' </summary>
    Private Sub MHTSpeichern()

        Dim Pos As Integer
        Dim Pfad As String
        Dim Kapitel As System.Windows.Forms.TreeNode
        Dim DateiNummer As Integer

        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' The document's opening part is taken from the page at RTextPtr, not from the
            ' exported chapter, using the same tag search and fallback head as the single-page
            ' export.
            Pfad = LCase(RText(RTextPtr))
            Pos = InStr(Pfad, "<basefont")
            If Pos > 0 Then
                Pos = InStr(Pos + 9, Pfad, ">")
                If Pos > 0 Then
                    datastream = VB.Left(Pfad, Pos) & vbNewLine
                Else
                    datastream = "<html>" & vbNewLine & "<head>" & vbNewLine & "<meta http-equiv=""Content-Type"" content=""text/html; charset=windows-1252"">" & vbNewLine & "<meta http-equiv=""Content-Language"" content=""de-at"">" & vbNewLine & "<title></title>" & vbNewLine & "</head>" & vbNewLine & "<body>" & vbNewLine
                End If
            Else
                Pos = InStr(Pfad, "<body")
                If Pos > 0 Then
                    Pos = InStr(Pos + 5, Pfad, ">")
                    If Pos > 0 Then
                        datastream = VB.Left(Pfad, Pos) & vbNewLine
                    Else
                        datastream = "<html>" & vbNewLine & "<head>" & vbNewLine & "<meta http-equiv=""Content-Type"" content=""text/html; charset=windows-1252"">" & vbNewLine & "<meta http-equiv=""Content-Language"" content=""de-at"">" & vbNewLine & "<title></title>" & vbNewLine & "</head>" & vbNewLine & "<body>" & vbNewLine
                    End If
                Else
                    datastream = "<html>" & vbNewLine & "<head>" & vbNewLine & "<meta http-equiv=""Content-Type"" content=""text/html; charset=windows-1252"">" & vbNewLine & "<meta http-equiv=""Content-Language"" content=""de-at"">" & vbNewLine & "<title></title>" & vbNewLine & "</head>" & vbNewLine & "<body>" & vbNewLine
                End If
            End If

            If RadioButton2.Checked = True Then
                Kapitel = frmMain.TreeView1.SelectedNode
            Else
                Kapitel = frmMain.TreeView1.Nodes.Item(0)
            End If

            axDHTMLEdit2.DocumentHTML = RText(VB.Val(VB.Mid(Kapitel.Name, 2, 4)))
            While axDHTMLEdit2.Busy
                System.Windows.Forms.Application.DoEvents()
            End While

            ' The chapter gets its anchor, its body HTML and an empty paragraph. EnumChildrenMHT
            ' then adds the same for each descendant in tree order.
            datastream = datastream & "<a name=""bookme0000" & VB.Mid(Kapitel.Name, 2, 4) & """></a>" & vbNewLine & axDHTMLEdit2.DOM.body.innerHTML & vbNewLine & "<p>&nbsp;</p>" & vbNewLine

            If Kapitel.GetNodeCount(False) > 0 Then
                EnumChildrenMHT(Kapitel, datastream)
            End If

            datastream = datastream & vbNewLine & "</body>" & vbNewLine & "</html>"

            ' Same in-place rewrite as in the single-page export: each 21-character stretch
            ' becomes a jump to the bookme0000 anchor carrying the link's four digits.
            Pos = 1
            Pfad = "href=""bookme:{{"
            Do
                Pos = InStr(Pos, datastream, Pfad)
                If Pos = 0 Then Exit Do

                Mid(datastream, Pos, 21) = "href=""#bookme0000" & Mid(datastream, Pos + 15, 4)

                Pos = Pos + 21
            Loop

            ' The German letters are converted only after the link rewrite, over the whole
            ' combined document.
            datastream = International(datastream)

            ' The temporary page name comes from Dateiname just as in the single-page export; for
            ' example, "C:\b\x.bme" gives "C:\b\~tempx.htm".
            Pos = InStrRev(Dateiname, "\")
            If Pos = 0 Then
                Pfad = "~temp" & VB.Left(Dateiname, Len(Dateiname) - 3) & "htm"
            Else
                Pfad = VB.Left(Dateiname, Pos) & "~temp" & Mid(Dateiname, Pos + 1, Len(Dateiname) - Pos - 3) & "htm"

            End If

            DatastreamSpeichern(Pfad)

            datastream = ""

            SavePage(Pfad, PfadundDatei.Text)
            Kill(Pfad)

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
            FileClose(DateiNummer)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox("Beim Exportieren von '" & PfadundDatei.Text & "' ist ein Fehler aufgetreten! " & vbCr & vbCr & "Fehler: " & Err.Description, MsgBoxStyle.Critical, "Hinweis")
        End Try

    End Sub

    ''' <summary>
    ''' Same depth-first walk as EnumChildrenHtml, but for the help project. Each child adds its
    ''' page name to daten, the [Files] list, and a sitemap entry to tocdaten, and its page is
    ''' written into Pfad with links rewritten by InternalLinkChm. Example: chapter A with children
    ''' B (which has a child C) and D gives entry B, an opened &lt;UL&gt;, entry C, the &lt;/UL&gt;
    ''' closing B's list, then entry D and the &lt;/UL&gt; closing A's list.
    ''' </summary>
    Private Sub EnumChildrenChm(ByRef n As System.Windows.Forms.TreeNode, ByRef daten As String, ByRef tocdaten As String, ByRef lLevel As Integer, ByVal Verzeichnis As String, ByVal Pfad As String)

        Dim index As String = "bme????.htm"
        Dim DateiNummer As Integer
        Dim _enum As System.Windows.Forms.TreeNode
        Dim Inhalt As String

        Try
            lLevel = lLevel + 1

            If n.GetNodeCount(False) <> 0 Then
                _enum = n.FirstNode
                Do
                    index = "bme" & Format(VB.Val(VB.Mid(_enum.Name, 2, 4)), "0000") & ".htm"
                    ' Each descendant's page file is listed on its own line in the project's
                    ' [Files] section.
                    daten = daten & index & vbNewLine

                    ' Only entries with children get ImageNumber 1 and open a nested list, which
                    ' the recursive call closes after the last of those children.
                    If _enum.GetNodeCount(False) <> 0 Then
                        tocdaten = tocdaten & " <LI> <OBJECT type=""text/sitemap"">" & vbNewLine & " <param name=""Name"" value=""" & _enum.Text & """>" & vbNewLine & " <param name=""Local"" value=""" & index & """>" & vbNewLine & " <param name=""ImageNumber"" value=""1"">" & vbNewLine & " </OBJECT>" & vbNewLine & " <UL>" & vbNewLine
                    Else
                        tocdaten = tocdaten & " <LI> <OBJECT type=""text/sitemap"">" & vbNewLine & " <param name=""Name"" value=""" & _enum.Text & """>" & vbNewLine & " <param name=""Local"" value=""" & index & """>" & vbNewLine & " </OBJECT>" & vbNewLine
                    End If

                    Inhalt = PathChange(RText(VB.Val(VB.Mid(_enum.Name, 2, 4))), Pfad)
                    Inhalt = InternalLinkChm(Inhalt)
                    Inhalt = VB.Replace(Inhalt, "\", "/")

                    DateiNummer = FreeFile()
                    FileOpen(DateiNummer, Pfad & index, OpenMode.Output)
                    Print(DateiNummer, International(Inhalt))
                    FileClose(DateiNummer)

                    EnumChildrenChm(_enum, daten, tocdaten, lLevel, Verzeichnis, Pfad)

                    ' The last child of n closes n's list before the loop ends.
                    If _enum Is n.LastNode Then
                        tocdaten = tocdaten & "</UL>" & vbNewLine
                        Exit Do
                    End If

                    _enum = _enum.NextNode
                Loop
            End If

            lLevel = lLevel - 1

        Catch ex As Exception
            FileClose(DateiNummer)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox("Beim Exportieren von '" & index & "' ist ein Fehler aufgetreten!" & vbCr & vbCr & "Fehler: " & Err.Description, MsgBoxStyle.Critical, "Hinweis")
        End Try

    End Sub

    ''' <summary>
    ''' With RadioButton2 this writes a .bme stream directly: the header, a record for the first
    ''' root node, a record for the selected node, then one record per descendant from
    ''' EnumChildrenBme. Otherwise DateiSpeichern writes the target file. The direct write here does
    ''' not go through DatastreamSpeichern, so write errors land in this Catch.
    ''' </summary>
    Private Sub BmeSpeichern()

        Dim DateiNummer As Integer

        Try
            Dim z As Short
            Dim Kapitel As System.Windows.Forms.TreeNode

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            If RadioButton2.Checked = True Then

                ' The header is the same as in the single-page export: "BookME20" plus the
                ' splitter distance as five digits.
                datastream = "BookME20" & Format(frmMain.SplitContainer1.SplitterDistance, "00000")

                Kapitel = frmMain.TreeView1.Nodes.Item(0)
                z = VB.Val(VB.Mid(Kapitel.Name, 2, 4))

                datastream = datastream & Kapitel.Text & vbTab & "K00000K00011" & RText(z) & eos

                Kapitel = frmMain.TreeView1.SelectedNode
                z = VB.Val(VB.Mid(Kapitel.Name, 2, 4))

                ' Like the EnumChildrenBme records, this record has the text, a tab, two node
                ' names and the page text. The name in front of the node's own name is a fixed
                ' string here.
                datastream = datastream & Kapitel.Text & vbTab & "K00011" & Kapitel.Name & _
                      RText(z) & eos

                If Kapitel.GetNodeCount(False) > 0 Then
                    EnumChildrenBme(Kapitel, datastream)
                End If

                DateiNummer = FreeFile()

                FileOpen(DateiNummer, PfadundDatei.Text, OpenMode.Output)
                Print(DateiNummer, datastream)
                FileClose(DateiNummer)

                datastream = ""

            Else
                DateiSpeichern(PfadundDatei.Text)
            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
            FileClose(DateiNummer)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox("Beim Exportieren von '" & PfadundDatei.Text & "' ist ein Fehler aufgetreten! " & vbCr & vbCr & "Fehler: " & Err.Description, MsgBoxStyle.Critical, "Hinweis")
        End Try

    End Sub

    Private Function PathChange(ByVal temp As String, ByVal Pfad As String)

        On Error Resume Next

        Dim Datei As String
        Dim DELPath As String
        Dim quelle As String
        Dim Pos As Integer
        Dim z, SlashPos As Integer

        Pos = InStr(LCase(temp), "<body background=")
        If Pos > 0 Then
            ' Position Pos + 17 is the first character after the 17-character text "<body
            ' background=". Only a quoted value is handled, and it is read up to the next quote.
            If Mid(temp, Pos + 17, 1) = """" Then
                z = InStr(Pos + 18, temp, """")
                If z > 0 Then
                    quelle = Mid(temp, Pos + 18, z - Pos - 18)
                    If VB.Left(quelle, 7) = "file://" Then
                        Datei = Mid(quelle, 8)
                    Else
                        Datei = quelle
                    End If

                    SlashPos = InStrRev(temp, "\", z, CompareMethod.Binary)
                    If SlashPos > 0 Then
                        DELPath = Mid(temp, SlashPos, z - SlashPos)
                        If Dir(Datei, FileAttribute.Normal) <> "" Then
                            My.Computer.FileSystem.CopyFile(Datei, Pfad & "images" & DELPath, True)
                            ' The background reference gets the working folder's own name as a
                            ' prefix. For example, Pfad "C:\out\buch\" and "\bg.gif" give
                            ' "buch\images\bg.gif". The search starts one character before the end
                            ' so that Pfad's trailing backslash is skipped.
                            Pos = InStrRev(Pfad, "\", Len(Pfad) - 1)
                            If Pos = 0 Then
                                Datei = Pfad
                            Else
                                Datei = VB.Right(Pfad, Len(Pfad) - Pos)
                            End If
                            ' Replace changes every occurrence of the old source text in the page,
                            ' not only the one found.
                            temp = Replace(temp, quelle, Datei & "images" & DELPath)
                        End If
                    End If
                End If
            End If
        End If

        Pos = InStr(LCase(temp), "<img ")
        While Pos > 0
            Pos = InStr(Pos, LCase(temp), "src=")
            If Pos = 0 Then Exit While
            ' The value starts 5 characters after "src=", past the opening quote, and runs up to
            ' the next quote.
            z = InStr(Pos + 5, temp, """")
            If z = 0 Then Exit While
            quelle = Mid(temp, Pos + 5, z - Pos - 5)
            If VB.Left(quelle, 7) = "file://" Then
                Datei = Mid(quelle, 8)
            Else
                Datei = quelle
            End If

            ' Only a source with a backslash of its own names a local file; any other, such as a web
            ' address, is left as it is and the scan goes on with the next image.
            SlashPos = InStrRev(temp, "\", z, CompareMethod.Binary)
            If SlashPos > Pos Then
                DELPath = Mid(temp, SlashPos, z - SlashPos)

                If Dir(Datei, FileAttribute.Normal) <> "" Then
                    My.Computer.FileSystem.CopyFile(Datei, Pfad & "images" & DELPath, True)
                    temp = Replace(temp, quelle, "images" & DELPath)
                End If
            End If

            ' The lowercased copy is made again for each search, because the replacements change
            ' the text and its length.
            Pos = InStr(Pos + 5, LCase(temp), "<img ")
        End While

        Return temp

    End Function

    ''' <summary>
    ''' Rewrites bookme:{{nnnn link targets into page file names. The search for "bookme:{{" starts
    ''' at each href= of an &lt;a tag, matches case-sensitively and may run on past that tag. Only
    ''' four digits after the marker count. Page 0001 becomes "/" plus the target path from
    ''' PfadundDatei; any other page becomes bmennnn.htm. The two characters after the digits are
    ''' dropped, so "bookme:{{0012" followed by two characters becomes "bme0012.htm".
    ''' </summary>
    Private Function InternalLink(ByVal temp As String) As String

        On Error Resume Next

        Dim Pos As Integer
        Dim z As String

        Pos = InStr(LCase(temp), "<a")
        ' A page without any "<a" is returned unchanged.
        If Pos = 0 Then
            InternalLink = temp
            Exit Function
        End If
        Pos = InStr(Pos + 2, LCase(temp), "href=")

        While Pos > 0
            Pos = InStr(Pos, temp, "bookme:{{")
            If Pos = 0 Then Exit While

            z = Mid(temp, Pos + 9, 4)
            If z Like "####" Then
                If z = "0001" Then
                    temp = VB.Left(temp, Pos - 1) & "/" & PfadundDatei.Text & Mid(temp, Pos + 15)
                Else
                    temp = VB.Left(temp, Pos - 1) & "bme" & Mid(temp, Pos + 9, 4) & ".htm" & Mid(temp, Pos + 15)
                End If
            End If

            ' The next link is searched from 12 characters past the match.
            Pos = InStr(Pos + 12, LCase(temp), "<a")
            If Pos = 0 Then Exit While

            Pos = InStr(Pos, LCase(temp), "href=")
        End While

        InternalLink = temp

    End Function

    ''' <summary>
    ''' Same scan as InternalLink, except that every page number, 0001 included, becomes
    ''' bmennnn.htm. Inside the help file all pages lie in one folder. For example, "bookme:{{0001"
    ''' followed by two characters becomes "bme0001.htm".
    ''' </summary>
    Private Function InternalLinkChm(ByVal temp As String) As String

        On Error Resume Next

        Dim Pos As Integer
        Dim z As String

        Pos = InStr(LCase(temp), "<a")
        If Pos = 0 Then
            InternalLinkChm = temp
            Exit Function
        End If
        Pos = InStr(Pos + 2, LCase(temp), "href=")

        While Pos > 0
            Pos = InStr(Pos, temp, "bookme:{{")
            If Pos = 0 Then Exit While

            z = Mid(temp, Pos + 9, 4)
            If z Like "####" Then
                temp = VB.Left(temp, Pos - 1) & "bme" & Mid(temp, Pos + 9, 4) & ".htm" & Mid(temp, Pos + 15)
            End If

            Pos = InStr(Pos + 12, LCase(temp), "<a")
            If Pos = 0 Then Exit While

            Pos = InStr(Pos, LCase(temp), "href=")
        End While

        InternalLinkChm = temp

    End Function

    ''' <summary>
    ''' Appends each descendant of n in pre-order: three line breaks, the node title, a blank line
    ''' and the page's plain text. The text is taken from the editor control the same way as in
    ''' TextSpeichern. Because the one control is reused for every page, each page must finish
    ''' loading, through the Busy loop, before its text range is read.
    ''' </summary>
    Private Sub EnumChildrenText(ByRef n As System.Windows.Forms.TreeNode, ByRef aNodes As String)

        Dim Inhalt As Object, _enum As System.Windows.Forms.TreeNode

        If n.GetNodeCount(False) <> 0 Then
            _enum = n.FirstNode
            Do
                axDHTMLEdit2.DocumentHTML = RText(VB.Val(VB.Mid(_enum.Name, 2, 4)))
                While axDHTMLEdit2.Busy
                    System.Windows.Forms.Application.DoEvents()
                End While

                Inhalt = CObj(axDHTMLEdit2.DOM.body).createtextrange
                Inhalt.Select()

                While axDHTMLEdit2.Busy
                    System.Windows.Forms.Application.DoEvents()
                End While

                aNodes = aNodes & vbNewLine & vbNewLine & vbNewLine & _enum.Text & vbNewLine & vbNewLine & Inhalt.Text

                EnumChildrenText(_enum, aNodes)

                If _enum Is n.LastNode Then
                    Exit Do
                End If

                _enum = _enum.NextNode
            Loop
        End If

    End Sub

    ''' <summary>
    ''' Appends a .bme record for each descendant in pre-order: node text, tab, parent's name, own
    ''' name, page text and eos. The parent's name in each record is what places it in the tree.
    ''' Recursing straight after each record keeps every subtree directly behind its parent's
    ''' record.
    ''' </summary>
    Private Sub EnumChildrenBme(ByRef n As System.Windows.Forms.TreeNode, ByRef aNodes As String)

        Dim _enum As System.Windows.Forms.TreeNode

        If n.GetNodeCount(False) <> 0 Then
            _enum = n.FirstNode
            Do
                aNodes = aNodes & _enum.Text & vbTab & n.Name & _
                    _enum.Name & RText(VB.Val(VB.Mid(_enum.Name, 2, 4))) & eos

                EnumChildrenBme(_enum, aNodes)

                If _enum Is n.LastNode Then
                    Exit Do
                End If

                _enum = _enum.NextNode
            Loop
        End If

    End Sub

    ''' <summary>
    ''' Appends each descendant's body HTML in pre-order, after an anchor named "bookme0000" plus
    ''' the node's four digits and before an empty paragraph. These anchors are the targets of the
    ''' link rewrite in MHTSpeichern. The editor control is reused for each page and must finish
    ''' loading before its body is read.
    ''' </summary>
    Private Sub EnumChildrenMHT(ByRef n As System.Windows.Forms.TreeNode, ByRef aNodes As String)

        Dim _enum As System.Windows.Forms.TreeNode

        If n.GetNodeCount(False) <> 0 Then
            _enum = n.FirstNode
            Do
                axDHTMLEdit2.DocumentHTML = RText(VB.Val(VB.Mid(_enum.Name, 2, 4)))
                While axDHTMLEdit2.Busy
                    System.Windows.Forms.Application.DoEvents()
                End While

                aNodes = aNodes & "<a name=""bookme0000" & Mid(_enum.Name, 2, 4) & """></a>" & vbNewLine & axDHTMLEdit2.DOM.body.innerHTML & vbNewLine & "<p>&nbsp;</p>" & vbNewLine

                EnumChildrenMHT(_enum, aNodes)

                If _enum Is n.LastNode Then
                    Exit Do
                End If

                _enum = _enum.NextNode
            Loop
        End If

    End Sub

    Private Sub SavePage(ByVal Url As String, ByVal FilePath As String)

        Dim iMsg As New CDO.Message

        Url = "file:///" & Url
        iMsg.CreateMHTMLBody(Url, CDO.CdoMHTMLFlags.cdoSuppressNone)

        Dim Stream As New ADODB.Stream
        Stream.Type = ADODB.StreamTypeEnum.adTypeText
        Stream.Charset = "us-ascii"
        Stream.Open()
        ' The message's data source writes the complete MIME text into the open stream. Errors
        ' here are not caught in this method but reach the caller's Catch.
        iMsg.DataSource.SaveToObject(Stream, "_Stream")
        Stream.SaveToFile(FilePath, ADODB.SaveOptionsEnum.adSaveCreateOverWrite)
        Stream.Close()

    End Sub


End Class
