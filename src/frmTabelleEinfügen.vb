''' <summary>
''' Collects table settings from the dialog and inserts a table into the main form's DHTML editor.
''' Each text box's Leave handler replaces empty, non-numeric or out-of-range input with a default.
''' The width check box and radio buttons enable the width and cap its value. On OK, the code checks
''' that the editor allows table insertion, then builds an HTML attribute string from the fields. It
''' passes that string, with the row and column counts, through an insert-table parameter object,
''' then waits while the editor is busy. Both colour buttons share the main form's colour dialog and
''' keep the chosen colour as their own background.
''' </summary>
Friend Class frmTabelleEinfügen
	Inherits System.Windows.Forms.Form
	
	Private Sub AbbrechenButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AbbrechenButton.Click
		Me.Close()
	End Sub
	
	Private Sub Breite_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Breite.Leave
		' Any value of 30 or less resets to 30, so "12" becomes "30"; there is no upper bound
		' here, only the clamps from the radio buttons.
		If Breite.Text = "" Or Not IsNumeric(Breite.Text) Or Val(Breite.Text) <= 30 Then
			Breite.Text = "30"
		End If
	End Sub
	
	Private Sub BreiteCheck_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BreiteCheck.CheckStateChanged
		' When unchecked, OK also skips the width attribute entirely.
		If BreiteCheck.CheckState = CheckState.Unchecked Then
			Breite.Enabled = False
			RadioButton1.Enabled = False
			RadioButton2.Enabled = False
		Else
			Breite.Enabled = True
			RadioButton1.Enabled = True
			RadioButton2.Enabled = True
		End If
	End Sub
	
	Private Sub frmTabelleEinfügen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' OK matches the combo's text against "Links", "Zentriert" and "Rechts"; any other text
		' adds no align attribute.
		AusrichtungCombo.SelectedIndex = 1
	End Sub

	Private Sub Hintergrundfarbe_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Hintergrundfarbe.Click
		' Any error, including one from the dialog, is ignored and the button keeps its previous
		' colour.
		On Error Resume Next
		frmMain.ColorDialog1.AllowFullOpen = True
		frmMain.ColorDialog1.Color = System.Drawing.ColorTranslator.FromHtml(0)
		If frmMain.ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
			Hintergrundfarbe.BackColor = frmMain.ColorDialog1.Color
		End If
	End Sub
	
	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OkButton.Click
		Dim Status As DHTMLEDLib.DHTMLEDITCMDF
		Dim TabelleAttr As String
		Dim TabelleOb As DHTMLEDLib.DEInsertTableParam
		
		TabelleAttr = "style=""FONT-SIZE: 10pt"""
		Status = frmMain.AxDHTMLEdit1.QueryStatus(DHTMLEDLib.DHTMLEDITCMDID.DECMD_INSERTTABLE)
		' When the editor reports insertion as not enabled, nothing is inserted and the dialog
		' just closes.
		If Status >= DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED Then
			TabelleOb = CreateObject("DEInsertTableParam.DEInsertTableParam", "")
			TabelleOb.NumRows = CInt(Val(Zeilen.Text))
			TabelleOb.NumCols = CInt(Val(Spalten.Text))
			If BreiteCheck.CheckState = CheckState.Checked Then
				TabelleAttr = TabelleAttr & " width=" & Trim(Breite.Text)
				' RadioButton2 turns the width into a percentage, e.g. "width=80%"; otherwise it
				' is a bare number.
				If RadioButton2.Checked Then
					TabelleAttr = TabelleAttr & "%"
				End If
			End If
			Select Case (AusrichtungCombo.Text)
				Case "Links"
					TabelleAttr = TabelleAttr & " align=left"
				Case "Zentriert"
					TabelleAttr = TabelleAttr & " align=center"
				Case "Rechts"
					TabelleAttr = TabelleAttr & " align=right"
			End Select
			' ToOle yields a blue-green-red ordered integer, which FormatRGBString reorders into
			' an HTML colour.
			TabelleAttr = TabelleAttr & " bgcolor=" & FormatRGBString(System.Drawing.ColorTranslator.ToOle(Hintergrundfarbe.BackColor))
			TabelleAttr = TabelleAttr & " cellpadding=" & Trim(Textabstand.Text)
			TabelleAttr = TabelleAttr & " border=" & Trim(Rahmenstärke.Text)
			TabelleAttr = TabelleAttr & " bordercolor=" & FormatRGBString(System.Drawing.ColorTranslator.ToOle(Rahmenfarbe.BackColor))
			TabelleAttr = TabelleAttr & " cellspacing=" & Trim(Zellenabstand.Text)
			TabelleOb.TableAttrs = TabelleAttr
			TabelleOb.CellAttrs = ""
			If Len(Trim(Überschrift.Text)) > 0 Then
				TabelleOb.Caption = Überschrift.Text
			End If
			frmMain.AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_INSERTTABLE, DHTMLEDLib.OLECMDEXECOPT.OLECMDEXECOPT_DODEFAULT, TabelleOb)
			' Pumps messages until the editor finishes, so the form closes only after the table is
			' in place.
			Do While frmMain.AxDHTMLEdit1.Busy
				System.Windows.Forms.Application.DoEvents()
			Loop 
		End If
		Me.Close()
	End Sub
	
	Private Sub Radiobutton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
		' The event also fires on unchecking, so only the newly checked button clamps the width,
		' here to 1000.
		If sender.Checked Then
			If RadioButton1.Checked And Val(Breite.Text) > 1000 Then
				Breite.Text = "1000"
			End If
		End If
	End Sub
	
	Private Sub Rahmenfarbe_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Rahmenfarbe.Click
		On Error Resume Next
		frmMain.ColorDialog1.AllowFullOpen = True
		frmMain.ColorDialog1.Color = System.Drawing.ColorTranslator.FromHtml(0)
		If frmMain.ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
			Rahmenfarbe.BackColor = frmMain.ColorDialog1.Color
		End If
	End Sub
	
	Private Sub Rahmenstärke_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Rahmenstärke.Leave
		' Border widths must lie between 0 and 9; anything else resets to 0.
		If Rahmenstärke.Text = "" Or Not IsNumeric(Rahmenstärke.Text) Or Val(Rahmenstärke.Text) < 0 Or Val(Rahmenstärke.Text) > 9 Then
			Rahmenstärke.Text = "0"
		End If
	End Sub
	
	Private Sub Spalten_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Spalten.Leave
		' Columns must be 2 to 20; a value of 1 or 21 resets to 3.
		If Spalten.Text = "" Or Not IsNumeric(Spalten.Text) Or Val(Spalten.Text) <= 1 Or Val(Spalten.Text) > 20 Then
			Spalten.Text = "3"
		End If
	End Sub
	
	Private Sub Textabstand_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Textabstand.Leave
		' Padding only needs to be non-negative; there is no upper limit.
		If Textabstand.Text = "" Or Not IsNumeric(Textabstand.Text) Or Val(Textabstand.Text) < 0 Then
			Textabstand.Text = "0"
		End If
	End Sub
	
	Private Sub Zeilen_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Zeilen.Leave
		' Rows must be 2 to 100; otherwise the field resets to 5.
		If Zeilen.Text = "" Or Not IsNumeric(Zeilen.Text) Or Val(Zeilen.Text) <= 1 Or Val(Zeilen.Text) > 100 Then
			Zeilen.Text = "5"
		End If
	End Sub
	
	Private Sub Zellenabstand_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Zellenabstand.Leave
		If Zellenabstand.Text = "" Or Not IsNumeric(Zellenabstand.Text) Or Val(Zellenabstand.Text) < 0 Then
			Zellenabstand.Text = "0"
		End If
	End Sub
	
	Private Sub RadioButton2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
		If sender.Checked Then
			' Switching to percentage caps the width at 100.
			If RadioButton2.Checked And Val(Breite.Text) > 100 Then
				Breite.Text = "100"
			End If
		End If
	End Sub
	
	Private Function FormatRGBString(ByRef Wert As Integer) As String
        Dim Rg, Rr, Rb, Rh As String

        Rh = "#"
        ' Pure red has OLE value 255: Hex gives "FF", padding gives "0000FF", and the swapped
        ' pairs give "#FF0000".
        Rg = Strings.Right("000000" & Hex(Wert), 6)
        Rb = Strings.Right(Rg, 2)
        Rr = Mid(Rg, 3, 2)
        Rg = Strings.Left(Rg, 2)
        Rh = Rh & Rb & Rr & Rg
        'Farbstring erzeugen
        FormatRGBString = Rh

    End Function
End Class
