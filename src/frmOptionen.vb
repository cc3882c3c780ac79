' Options dialog that edits the program's shared settings through private working copies (the Zw
' fields). Load fills these from the globals, and only Apply or OK writes them back, then saves
' them with WriteIni and reconfigures the main form's timer. A list box selects one of six pages.
' ZeigeFelder rebuilds the single frame for that page by moving, relabelling and showing or hiding
' one shared set of controls, so the same text box or label serves different settings on different
' pages. Change handlers on those controls update the working copies, and the selected page
' decides which copy a shared control feeds. The template pages preview the chosen HTML file in
' the embedded DHTML editor and wait on its Busy flag after each load.
Option Strict Off
Option Explicit On
Friend Class frmOptionen

	''' <summary>
	''' Working copies of the settings being edited. Load fills them from the matching globals, the
	''' control handlers change them, Apply copies them back, and Cancel drops them. The two
	''' template fields hold only a file name, or the marker "Keine ausgewählt" when none is chosen.
	''' Folder fields set through a folder picker end in a backslash.
	''' </summary>
	Dim ZwKapVorlage As String
	Dim ZwDokVorlage As String
	Dim ZwPfadVorlagen As String
	Dim ZwPfadBilder As String
	Dim ZwPfadDateien As String
	Dim ZwAutor As String
	''' <summary>
	''' Autosave interval in minutes as text. When ComboBox1 sets it, the value is one of 0, 5, 10,
	''' 15, 30, 45 or 60.
	''' </summary>
	Dim ZwMinuten As String
	''' <summary>
	''' Two-character font code. The first character is the size number (ComboBox3 index plus one)
	''' and the second is the font number (ComboBox2 index).
	''' </summary>
	Dim ZwSchrift As String
	
    ''' <summary>
    ''' Commits every working copy to the shared settings and saves them with WriteIni, and the form
    ''' stays open. The checkbox states are read straight from the controls, because they have no
    ''' working copies.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ApplyButton.Click
		
		ShowAtStartup = CheckBox1.CheckState
		AutoLaden = CheckBox2.CheckState
		PgmUpdate = CheckBox3.CheckState
		Lesezeichen = CheckBox4.CheckState
		
		Kapitelvorlage = ZwKapVorlage
		Dokumentenvorlage = ZwDokVorlage
		PfadVorlagen = ZwPfadVorlagen
		PfadBilder = ZwPfadBilder
		PfadDateien = ZwPfadDateien
		Autor = ZwAutor
		Minuten = ZwMinuten
		Standardschrift = ZwSchrift
		WriteIni()

		' Errors are ignored from here on, so a failure to rebuild the blank page or to reach the
		' main form's timer does not stop the apply.
		On Error Resume Next
		InitLeereSeite()
		' Minutes become the timer interval in milliseconds, so "15" gives 15 * 60000 = 900000.
		' Zero, including text that Val reads as 0, turns the timer off instead of setting a zero
		' interval.
		If Val(Minuten) = 0 Then
			frmMain.Timer1.Enabled = False
		Else
			frmMain.Timer1.Interval = Val(Minuten) * 60000
			frmMain.Timer1.Enabled = True
		End If
	End Sub
	
    ''' <summary>
    ''' Closes without copying the working values back, so all edits since Load are discarded.
    ''' </summary>
    Private Sub AbbrechenButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AbbrechenButton.Click
		Me.Close()
		Me.Dispose()
	End Sub
	
    ''' <summary>
    ''' Maps the list position to the interval text. The order must match the Select in ZeigeFelder
    ''' page 1, which maps the text back to a position.
    ''' </summary>
    Private Sub Combobox1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
		Select Case Combobox1.SelectedIndex
			Case 0
				ZwMinuten = "0"
			Case 1
				ZwMinuten = "5"
			Case 2
				ZwMinuten = "10"
			Case 3
				ZwMinuten = "15"
			Case 4
				ZwMinuten = "30"
			Case 5
				ZwMinuten = "45"
			Case 6
				ZwMinuten = "60"
		End Select
	End Sub
	
    Private Sub Combobox2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
		' Overwrites only the second character of the font code with the font index and keeps the
		' size digit. For example, index 3 turns "21" into "23".
		Mid(ZwSchrift, 2) = Format(ComboBox2.SelectedIndex, "0")
	End Sub
	
    Private Sub Combobox3_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
		' Overwrites only the first character with the size index plus one, so the stored size
		' digit starts at 1. For example, index 2 turns "23" into "33". Load subtracts the one
		' again.
		Mid(ZwSchrift, 1) = Format(ComboBox3.SelectedIndex + 1, "0")
	End Sub
	
    ''' <summary>
    ''' Does two jobs depending on the page. On page 5 it picks the template folder. On pages 3 and
    ''' 4 it picks a template file, and Frame2's caption ("Dokument" or "Kapitel", set by
    ''' ZeigeFelder) decides whether the document or the chapter template changes.
    ''' </summary>
    Private Sub VorlageButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VorlageButton.Click
        On Error Resume Next
        If ListBox1.SelectedIndex = 5 Then
            With FolderBrowserDialog1
                .Description = "Ordner für Formatvorlagen auswählen."
                .SelectedPath = ZwPfadVorlagen
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The trailing backslash lets template file names be appended directly, as the
                    ' file dialog and ZeigeFelder do.
                    ZwPfadVorlagen = .SelectedPath & "\"
                    TextBox3.Text = ZwPfadVorlagen
                End If
            End With
        Else
            With frmMain.OpenFileDialog1
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = "htm"
                .DereferenceLinks = True
                .Filter = "Hypertext Markup Language (*.htm, *.html)|*.htm*"
                .Multiselect = False
                .RestoreDirectory = True
                .ShowHelp = False
                .ShowReadOnly = False
                .ReadOnlyChecked = False
                .Title = "Vorlage öffnen"
                If Frame2.Text = "Dokument" Then
                    ' The dialog opens on the currently chosen template inside the working
                    ' template folder.
                    .FileName = ZwPfadVorlagen & ZwDokVorlage
                Else
                    .FileName = ZwPfadVorlagen & ZwKapVorlage
                End If
                .ValidateNames = True
                ' Only the last path segment is kept, so "C:\x\kap.htm" becomes "kap.htm". Later
                ' previews in ZeigeFelder rebuild the path from the working template folder plus
                ' this name.
                If .ShowDialog = Windows.Forms.DialogResult.OK And Len(.FileName) > 0 Then
                    .FileName = Replace(.FileName, "/", "\")
                    Dim Teile() As String = Split(.FileName, "\")
                    Label4.Text = Teile(UBound(Teile))
                    If Frame2.Text = "Dokument" Then
                        ZwDokVorlage = Label4.Text
                    Else
                        ZwKapVorlage = Label4.Text
                    End If
                Else
                    ' A cancelled dialog sets the current page's template to the "Keine
                    ' ausgewählt" marker rather than keeping the earlier choice.
                    Label4.Text = "Keine Vorlage ausgewählt"
                    If Frame2.Text = "Dokument" Then
                        ZwDokVorlage = "Keine ausgewählt"
                    Else
                        ZwKapVorlage = "Keine ausgewählt"
                    End If
                    Exit Sub
                End If
                ' Reads the whole file as one string with the classic file-number functions. It
                ' uses the full path returned by the dialog, not the working folder.
                Dim DateiNummer = FreeFile()
                FileOpen(DateiNummer, .FileName, OpenMode.Input)
                Dim Puffer = InputString(DateiNummer, LOF(DateiNummer))
                FileClose(DateiNummer)
                ' The [PfadVorlagen] placeholder is replaced by the working template folder before
                ' display. The check below is case-insensitive, and a file passes if it contains
                ' either tag.
                Puffer = Replace(Puffer, "[PfadVorlagen]", ZwPfadVorlagen)
                ' Testen, ob es sich um echten HTML-Code handelt, denn der Import-Befehl
                ' am DHTML Editor akzeptiert irgendeinen (noch so unsinnigen) Datenmüll:
                If InStr(LCase(Puffer), "<html>") = 0 And InStr(LCase(Puffer), "<body>") = 0 Then
                    ' A rejected file blanks the preview and resets this page's template to the
                    ' marker, so Apply cannot store it.
                    MsgBox("Die Vorlage enthält keine <html> und <body>-Instruktionen" & vbCr & "und kann daher nicht importiert werden.")
                    axDHTMLEdit3.DocumentHTML = LeereSeite
                    ' Pumps messages until the editor control reports it has finished loading, so
                    ' later code sees the new document.
                    Do While axDHTMLEdit3.Busy = True
                        System.Windows.Forms.Application.DoEvents()
                    Loop
                    If Frame2.Text = "Dokument" Then
                        ZwDokVorlage = "Keine ausgewählt"
                    Else
                        ZwKapVorlage = "Keine ausgewählt"
                    End If
                    Label4.Text = "Keine gültige Vorlage ausgewählt"
                    Exit Sub
                End If
                axDHTMLEdit3.DocumentHTML = Puffer
                Do While axDHTMLEdit3.Busy = True
                    System.Windows.Forms.Application.DoEvents()
                Loop
            End With
        End If
    End Sub
	
    ''' <summary>
    ''' Fills the font and size lists and selects entries from the stored font code, then copies the
    ''' globals into the working copies. Because the copies come after the list selections, whatever
    ''' the selection handlers wrote to ZwSchrift during loading is replaced by the stored code.
    ''' Errors anywhere in Load are ignored.
    ''' </summary>
    Private Sub frmOptionen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error Resume Next
		
        ComboBox2.Items.Add(FontNames(0))
        ComboBox2.Items.Add(FontNames(1))
        ComboBox2.Items.Add(FontNames(2))
        ComboBox2.Items.Add(FontNames(3))
        ComboBox2.Items.Add(FontNames(4))
        ComboBox2.Items.Add(FontNames(5))
        ' The font index comes from the last character of the code and the size index from the
        ' first character minus one. For "31" this selects font entry 1 and size entry 2.
        ComboBox2.SelectedIndex = Val(Microsoft.VisualBasic.Right(Standardschrift, 1))

        ComboBox3.Items.Add(FontSizes(0))
        ComboBox3.Items.Add(FontSizes(1))
        ComboBox3.Items.Add(FontSizes(2))
        ComboBox3.Items.Add(FontSizes(3))
        ComboBox3.Items.Add(FontSizes(4))
        ComboBox3.Items.Add(FontSizes(5))
        ComboBox3.Items.Add(FontSizes(6))
        ComboBox3.SelectedIndex = Val(Microsoft.VisualBasic.Left(Standardschrift, 1)) - 1

		ZwKapVorlage = Kapitelvorlage
		ZwDokVorlage = Dokumentenvorlage
		ZwPfadVorlagen = PfadVorlagen
		ZwPfadBilder = PfadBilder
		ZwPfadDateien = PfadDateien
		ZwAutor = Autor
		ZwMinuten = Minuten
		ZwSchrift = Standardschrift
		
        CheckBox1.CheckState = ShowAtStartup
        CheckBox2.CheckState = AutoLaden
        CheckBox3.CheckState = PgmUpdate
        CheckBox4.CheckState = Lesezeichen

		' Starts the preview control on an empty document and waits until it is ready, before any
		' page loads a template into it.
		axDHTMLEdit3.NewDocument()
		Do While axDHTMLEdit3.Busy = True
			System.Windows.Forms.Application.DoEvents()
		Loop

        ' Selecting the first entry raises SelectedIndexChanged, which calls ZeigeFelder to lay
        ' out the general page.
        ListBox1.SelectedIndex = 0

	End Sub
	
	''' <summary>
	''' Lays out Frame2 for the page selected in ListBox1. The pages are: 0 startup checkboxes, 1
	''' autosave interval, author and default font, 2 a template heading, 3 document template, 4
	''' chapter template, 5 folders. Each case hides the controls of the other pages and shows its
	''' own. TextBox1, Label1, Label2, Label4 and VorlageButton change meaning between pages.
	''' </summary>
	Private Sub ZeigeFelder()
		Dim DateiNummer As Integer
		Select Case ListBox1.SelectedIndex
			Case 0
                Frame2.Text = ListBox1.SelectedItem.ToString
				CheckBox1.SetBounds(18, 30, CheckBox1.Width, CheckBox1.Height)
				CheckBox2.SetBounds(18, 53, CheckBox2.Width, CheckBox2.Height)
				CheckBox3.SetBounds(18, 76, CheckBox3.Width, CheckBox3.Height)
				CheckBox4.SetBounds(18, 99, CheckBox4.Width, CheckBox4.Height)
				CheckBox1.Visible = True
				CheckBox2.Visible = True
				CheckBox3.Visible = True
				CheckBox4.Visible = True
				VorlageButton.Visible = False
				DateiButton.Visible = False
				BilderButton.Visible = False
				Label1.Visible = False
				Label2.Visible = False
				Label4.Visible = False
				Label5.Visible = False
				ComboBox1.Visible = False
				ComboBox2.Visible = False
				ComboBox3.Visible = False
				TextBox1.Visible = False
				TextBox2.Visible = False
				TextBox3.Visible = False
				axDHTMLEdit3.Visible = False
			Case 1
                Frame2.Text = ListBox1.SelectedItem.ToString
				CheckBox1.Visible = False
				CheckBox2.Visible = False
				CheckBox3.Visible = False
				CheckBox4.Visible = False
				VorlageButton.Visible = False
				DateiButton.Visible = False
				BilderButton.Visible = False
				
				Label1.Text = "Alle"
				Label1.SetBounds(12, 32, Label1.Width, Label1.Height)
				
				Label2.Text = "Standardschrift"
				Label2.SetBounds(12, 93, Label2.Width, Label2.Height)
				Label4.Text = "Minuten speichern"
				Label4.SetBounds(85, 32, Label4.Width, Label4.Height)
				
				Label5.Text = "Das Feld [Autor] ersetzen durch"
				Label5.SetBounds(12, 63, Label5.Width, Label5.Height)
				
				Label1.Visible = True
				Label2.Visible = True
				Label4.Visible = True
				Label5.Visible = True
				
				ComboBox1.SetBounds(39, 30, ComboBox1.Width, ComboBox1.Height)
				ComboBox1.Visible = True
				' The selection follows the working copy ZwMinuten, so an interval picked before
				' another page was shown stays. A value not in the list leaves the current
				' selection unchanged.
				Select Case Val(ZwMinuten)
					Case 0
						ComboBox1.SelectedIndex = 0
					Case 5
						ComboBox1.SelectedIndex = 1
					Case 10
						ComboBox1.SelectedIndex = 2
					Case 15
						ComboBox1.SelectedIndex = 3
					Case 30
						ComboBox1.SelectedIndex = 4
					Case 45
						ComboBox1.SelectedIndex = 5
					Case 60
						ComboBox1.SelectedIndex = 6
				End Select
				' ComboBox2 sits 5 pixels right of its label and ComboBox3 sits 5 pixels right of
				' ComboBox2, so both positions follow the label's width.
				ComboBox2.SetBounds(12 + Label2.Width + 5, 90, ComboBox2.Width, ComboBox2.Height)
				ComboBox2.Visible = True
				ComboBox3.SetBounds(ComboBox2.Location.X + ComboBox2.Width + 5, 90, ComboBox3.Width, ComboBox3.Height)
				ComboBox3.Visible = True
				TextBox2.Visible = False
				TextBox3.Visible = False
				TextBox1.SetBounds(12 + Label5.Width + 3, 60, 240, TextBox1.Height)
				' Setting the text raises TextChanged while page 1 is selected, so the handler
				' routes the value into ZwAutor.
				TextBox1.Text = ZwAutor
				TextBox1.Visible = True
				axDHTMLEdit3.Visible = False
			Case 2
                Frame2.Text = ListBox1.SelectedItem.ToString
				CheckBox1.Visible = False
				CheckBox2.Visible = False
				CheckBox3.Visible = False
				CheckBox4.Visible = False
				VorlageButton.Visible = False
				DateiButton.Visible = False
				BilderButton.Visible = False
				Label1.Text = "Bitte wählen Sie" & vbCrLf & vbCrLf & " - Dokument" & vbCrLf & vbCrLf & "    oder" & vbCrLf & vbCrLf & " - Kapitel"
				Label1.SetBounds(12, 32, Label1.Width, Label1.Height)
				Label1.Visible = True
				Label2.Visible = False
				Label4.Visible = False
				Label5.Visible = False
				ComboBox1.Visible = False
				ComboBox2.Visible = False
				ComboBox3.Visible = False
				TextBox1.Visible = False
				TextBox2.Visible = False
				TextBox3.Visible = False
				axDHTMLEdit3.Visible = False
			Case 3
				' The caption is set to the fixed word "Dokument" instead of the list text because
				' VorlageButton_Click compares the caption against it.
				Frame2.Text = "Dokument"
				CheckBox1.Visible = False
				CheckBox2.Visible = False
				CheckBox3.Visible = False
				CheckBox4.Visible = False
				VorlageButton.SetBounds(12, 19, 135, 25)
				VorlageButton.Text = "Vorlage auswählen..."
				VorlageButton.Visible = True
				DateiButton.Visible = False
				BilderButton.Visible = False
				Label1.Visible = False
				Label2.Visible = False
				Label4.SetBounds(153, 25, Label4.Width, Label4.Height)
				If ZwDokVorlage <> "Keine ausgewählt" Then
					Label4.Text = ZwDokVorlage
				Else
					Label4.Text = "Keine Vorlage ausgewählt"
				End If
				Label4.Visible = True
				Label5.Visible = False
				ComboBox1.Visible = False
				ComboBox2.Visible = False
				ComboBox3.Visible = False
				TextBox1.Visible = False
				TextBox2.Visible = False
				TextBox3.Visible = False
				axDHTMLEdit3.SetBounds(12, 50, 403, 105)
				axDHTMLEdit3.Visible = True
				' The preview path is the working template folder plus the stored name. Any
				' failure to open or read the file is reported as not found and leaves an empty
				' page.
				If ZwDokVorlage <> "Keine ausgewählt" Then
                    Try
                        DateiNummer = FreeFile()
                        FileOpen(DateiNummer, ZwPfadVorlagen & ZwDokVorlage, OpenMode.Input)
                        Dim Puffer As String = InputString(DateiNummer, LOF(DateiNummer))
                        FileClose(DateiNummer)
                        Puffer = Replace(Puffer, "[PfadVorlagen]", ZwPfadVorlagen)
                        axDHTMLEdit3.DocumentHTML = Puffer
                        Do While axDHTMLEdit3.Busy = True
                            System.Windows.Forms.Application.DoEvents()
                        Loop
                    Catch ex As Exception
                        MsgBox("Die Dokumentenvorlage wurde im angegebenen Verzeichnis nicht gefunden.", MsgBoxStyle.Information)
                        axDHTMLEdit3.DocumentHTML = LeereSeite
                        Do While axDHTMLEdit3.Busy = True
                            System.Windows.Forms.Application.DoEvents()
                        Loop
                    End Try
                Else
                    axDHTMLEdit3.DocumentHTML = LeereSeite
                    Do While axDHTMLEdit3.Busy = True
                        System.Windows.Forms.Application.DoEvents()
                    Loop
                End If
			Case 4
				' Works like page 3 but for the chapter template. The caption "Kapitel" selects
				' the chapter branch in VorlageButton_Click.
				Frame2.Text = "Kapitel"
				CheckBox1.Visible = False
				CheckBox2.Visible = False
				CheckBox3.Visible = False
				CheckBox4.Visible = False
				VorlageButton.SetBounds(12, 19, 135, 25)
				VorlageButton.Text = "Vorlage auswählen..."
				VorlageButton.Visible = True
				DateiButton.Visible = False
				BilderButton.Visible = False
				Label1.Visible = False
				Label2.Visible = False
				Label4.SetBounds(153, 25, Label4.Width, Label4.Height)
				If ZwKapVorlage <> "Keine ausgewählt" Then
					Label4.Text = ZwKapVorlage
				Else
					Label4.Text = "Keine Vorlage ausgewählt"
				End If
				Label4.Visible = True
				Label5.Visible = False
				ComboBox1.Visible = False
				ComboBox2.Visible = False
				ComboBox3.Visible = False
				TextBox1.Visible = False
				TextBox2.Visible = False
				TextBox3.Visible = False
                axDHTMLEdit3.SetBounds(12, 50, 403, 105)
                axDHTMLEdit3.Visible = True
                If ZwKapVorlage <> "Keine ausgewählt" Then
                    Try
                        DateiNummer = FreeFile()
                        FileOpen(DateiNummer, ZwPfadVorlagen & ZwKapVorlage, OpenMode.Input)
                        Dim Puffer As String = InputString(DateiNummer, LOF(DateiNummer))
                        FileClose(DateiNummer)
                        Puffer = Replace(Puffer, "[PfadVorlagen]", ZwPfadVorlagen)
                        axDHTMLEdit3.DocumentHTML = Puffer
                        Do While axDHTMLEdit3.Busy = True
                            System.Windows.Forms.Application.DoEvents()
                        Loop
                    Catch ex As Exception
                        MsgBox("Die Kapitelvorlage wurde im angegebenen Verzeichnis nicht gefunden.", MsgBoxStyle.Information)
                        axDHTMLEdit3.DocumentHTML = LeereSeite
                        Do While axDHTMLEdit3.Busy = True
                            System.Windows.Forms.Application.DoEvents()
                        Loop
                    End Try
                Else
                    axDHTMLEdit3.DocumentHTML = LeereSeite
                    Do While axDHTMLEdit3.Busy = True
                        System.Windows.Forms.Application.DoEvents()
                    Loop
                End If
			Case 5
                ' VorlageButton is relabelled as a folder browser on this page.
                ' VorlageButton_Click recognises the page by index 5 and opens the folder dialog
                ' instead of the file dialog.
                Frame2.Text = ListBox1.SelectedItem.ToString
				CheckBox1.Visible = False
				CheckBox2.Visible = False
				CheckBox3.Visible = False
				CheckBox4.Visible = False
				Label1.Text = "BookME-Dateien"
				Label1.SetBounds(12, 22, Label1.Width, Label1.Height)
				TextBox1.SetBounds(12, 40, 290, TextBox1.Height)
				' Setting the text raises TextChanged with page 5 selected, so TextBox1 now feeds
				' ZwPfadDateien.
				TextBox1.Text = ZwPfadDateien
				TextBox1.Visible = True
				DateiButton.SetBounds(310, 36, 100, 25)
				DateiButton.Text = "Durchsuchen..."
				DateiButton.Visible = True
				Label2.Text = "Bilder"
				Label2.SetBounds(12, 72, Label2.Width, Label2.Height)
				TextBox2.SetBounds(12, 90, 290, TextBox2.Height)
				TextBox2.Text = ZwPfadBilder
				TextBox2.Visible = True
				BilderButton.SetBounds(310, 86, 100, 25)
				BilderButton.Text = "Durchsuchen..."
				BilderButton.Visible = True
				Label4.Text = "Formatvorlagen"
				Label4.SetBounds(12, 122, Label4.Width, Label4.Height)
				TextBox3.SetBounds(12, 140, 290, TextBox3.Height)
				TextBox3.Text = ZwPfadVorlagen
				TextBox3.Visible = True
				VorlageButton.SetBounds(310, 136, 100, 25)
				VorlageButton.Text = "Durchsuchen..."
				VorlageButton.Visible = True
				Label1.Visible = True
				Label2.Visible = True
				Label4.Visible = True
				Label5.Visible = False
				ComboBox1.Visible = False
				ComboBox2.Visible = False
				ComboBox3.Visible = False
				axDHTMLEdit3.Visible = False
		End Select
		' Repaints the form at once after the controls are moved.
		Me.Refresh()
	End Sub
	
    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		' Reuses the apply logic, then closes the dialog.
		ApplyButton_Click(eventSender, eventArgs)
        Me.Close()
		Me.Dispose()
	End Sub
	
    ''' <summary>
    ''' TextBox1 serves as the author field on page 1 and the files folder on page 5, so the
    ''' selected page decides which working copy it updates. An emptied box falls back to the
    ''' committed global instead of storing an empty string.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox1.TextChanged
        If ListBox1.SelectedIndex = 1 Then
            ZwAutor = TextBox1.Text
            If Len(ZwAutor) = 0 Then ZwAutor = Autor
        Else
            ZwPfadDateien = TextBox1.Text
            If Len(ZwPfadDateien) = 0 Then ZwPfadDateien = PfadDateien
        End If
	End Sub
	
    Private Sub TextBox1_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        ' Escape in any of the three text boxes cancels the whole dialog and discards the edits.
        Dim KeyCode As Short = eventArgs.KeyCode
		If KeyCode = System.Windows.Forms.Keys.Escape Then AbbrechenButton_Click(eventSender, New System.EventArgs())
	End Sub
	
    Private Sub TextBox2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox2.TextChanged
        ' An emptied box falls back to the committed images folder.
        ZwPfadBilder = TextBox2.Text
		If Len(ZwPfadBilder) = 0 Then ZwPfadBilder = PfadBilder
	End Sub
	
    Private Sub TextBox2_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
		If KeyCode = System.Windows.Forms.Keys.Escape Then AbbrechenButton_Click(eventSender, New System.EventArgs())
	End Sub
	
    Private Sub TextBox3_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox3.TextChanged
        ' This box also receives folders picked through VorlageButton on page 5. An emptied box
        ' falls back to the committed template folder.
        ZwPfadVorlagen = TextBox3.Text
		If Len(ZwPfadVorlagen) = 0 Then ZwPfadVorlagen = PfadVorlagen
	End Sub
	
    Private Sub TextBox3_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox3.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
		If KeyCode = System.Windows.Forms.Keys.Escape Then AbbrechenButton_Click(eventSender, New System.EventArgs())
	End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ZeigeFelder()
    End Sub

    Private Sub DateiButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateiButton.Click
        ' Folder picker for the files folder, with errors ignored. It starts from the current
        ' working value and adds the trailing backslash used for folders elsewhere.
        On Error Resume Next
        With FolderBrowserDialog1
            .Description = "Ordner für BookME-Dateien auswählen."
            .SelectedPath = ZwPfadDateien
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ZwPfadDateien = .SelectedPath & "\"
                TextBox1.Text = ZwPfadDateien
            End If
        End With
    End Sub

    Private Sub BilderButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BilderButton.Click
        ' Folder picker for the images folder. It works the same way as DateiButton_Click but
        ' feeds ZwPfadBilder and TextBox2.
        On Error Resume Next
        With FolderBrowserDialog1
            .Description = "Ordner für Bilder in BookME-Dateien auswählen."
            .SelectedPath = ZwPfadBilder
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ZwPfadBilder = .SelectedPath & "\"
                TextBox2.Text = ZwPfadBilder
            End If
        End With
    End Sub
End Class
