' Runs a find-and-replace dialog over the HTML in frmMain's DHTML editor through a single MSHTML
' text range held in range. Search text, replacement and both option flags live in shared
' variables, so Load restores them and the handlers write them back. SuchenButton selects the next
' hit and sets Found, and ErsetzenButton replaces only that hit, so each single replacement needs
' a search first.
Option Strict Off
Option Explicit On
Friend Class frmSuchenErsetzen
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Acts as a flag: 0 means the next search starts where the range lies, and 1 means a hit is
	''' selected and must be skipped first.
	''' </summary>
	Dim SuchPos As Integer
	Dim range As Object
	Dim Found As Boolean
	''' <summary>
	''' Bookmark of the whole-body range taken at Load; after a failed search the range returns
	''' here, so the next search restarts at the top.
	''' </summary>
	Dim Bookmark As String
	Dim FoundPos As Integer
	
	Private Sub AlleButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AlleButton.Click
		If Len(Text1.Text) = 0 Then Exit Sub
		
		Suchtext = Text1.Text
		Repltext = Text2.Text
		Dim Erfolg As Boolean
		' One range over the whole body: after each replacement it lies behind the replaced text,
		' so each pass searches on from there and never finds its own replacement again.
		range = frmMain.AxDHTMLEdit1.DOM.body.createtextrange
		While True
			
			' TextRange.FindText(...)
			If AuswahlSE1 And AuswahlSE2 Then
				' The third findText argument is an MSHTML flag set: 2 matches whole words
				' (AuswahlSE1), 4 matches case (AuswahlSE2), and 6 is both; the count 1 searches
				' forward.
				Found = range.findText(Suchtext, 1, 6)
			ElseIf AuswahlSE1 Then 
				Found = range.findText(Suchtext, 1, 2)
			ElseIf AuswahlSE2 Then 
				Found = range.findText(Suchtext, 1, 4)
			Else
				Found = range.findText(Suchtext)
			End If
			If Found = True Then
				range.Select(True)
				range.scrollIntoView(True)
				' pasteHTML inserts Repltext as HTML, so tags in the replacement become markup
				' rather than literal text.
				range.pasteHTML(Repltext)
				frmMain.AxDHTMLEdit1.Refresh()
				Sleep(15)
				SaveIt = True
				Erfolg = True
			Else
				' Erfolg is set only by a replacement, so the message tells whether anything was
				' replaced at all.
				If Erfolg Then
					MsgBox("Das Ersetzen ist abgeschlossen.", MsgBoxStyle.Information)
				Else
					MsgBox("Der Suchvorgang ist abgeschlossen.", MsgBoxStyle.Information)
				End If
				Exit Sub
			End If
			
		End While
	End Sub
	
	Private Sub Abbrechenbutton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AbbrechenButton.Click
		
		' Aktuellen Text aufnehmen.
		RText(RTextPtr) = frmMain.AxDHTMLEdit1.DocumentHTML
		' Dialog wieder schließen.
		Me.Close()
	End Sub
	
	Private Sub Check1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check1.CheckStateChanged
		If Check1.CheckState Then
			AuswahlSE1 = True
		Else
			AuswahlSE1 = False
		End If
	End Sub
	
	Private Sub Check2_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check2.CheckStateChanged
		If Check2.CheckState Then
			AuswahlSE2 = True
		Else
			AuswahlSE2 = False
		End If
	End Sub
	
	Private Sub ErsetzenButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ErsetzenButton.Click
		' Without a hit left by the last search, the click does nothing.
		If Found = True Then
			SaveIt = True
			Repltext = Text2.Text
			range.pasteHTML(Repltext)
			' The hit is replaced once; the next replacement needs another search.
			Found = False
		End If
	End Sub
	
	Private Sub frmSuchenErsetzen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Text1.Text = Suchtext
		Text2.Text = Repltext
		SuchPos = 0
		' Setting CheckState here fires the CheckStateChanged handlers, which write the same value
		' back to AuswahlSE1 and AuswahlSE2.
		If AuswahlSE1 = True Then Check1.CheckState = System.Windows.Forms.CheckState.Checked
		If AuswahlSE2 = True Then Check2.CheckState = System.Windows.Forms.CheckState.Checked
		range = frmMain.AxDHTMLEdit1.DOM.body.createtextrange
		Bookmark = range.getBookmark()
		
	End Sub
	
	Private Sub SuchenButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SuchenButton.Click
		If Len(Text1.Text) = 0 Then Exit Sub
		
		Suchtext = Text1.Text
		If SuchPos > 0 Then
			' Skips the hit selected last time: for Suchtext "abc" the range moves 3 characters,
			' so findText does not match that same "abc" again.
			range.Move("character", Len(Suchtext))
		End If
		' TextRange.FindText(...)
		If AuswahlSE1 And AuswahlSE2 Then
			Found = range.findText(Suchtext, 1, 6)
		ElseIf AuswahlSE1 Then 
			Found = range.findText(Suchtext, 1, 2)
		ElseIf AuswahlSE2 Then 
			Found = range.findText(Suchtext, 1, 4)
		Else
			Found = range.findText(Suchtext)
		End If
		If Found = True Then
			range.Select(True)
			range.scrollIntoView(True)
			frmMain.AxDHTMLEdit1.Refresh()
			Sleep(15)
			SuchPos = 1
		Else
			MsgBox("Der Suchvorgang ist abgeschlossen.", MsgBoxStyle.Information)
			' Resets the range and SuchPos so the next click searches from the document's start.
			range.moveToBookmark(Bookmark)
			SuchPos = 0
			Exit Sub
		End If
		
	End Sub
	
	Private Sub SuchenButton_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles SuchenButton.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		If KeyCode = System.Windows.Forms.Keys.Escape Then
			Abbrechenbutton_Click(AbbrechenButton, New System.EventArgs())
		End If
	End Sub
	
	Private Sub Text1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.TextChanged
		' The buttons stay disabled while the search text is empty; the click handlers still check
		' the length themselves.
		If Len(Text1.Text) = 0 Then
			SuchenButton.Enabled = False
			ErsetzenButton.Enabled = False
			AlleButton.Enabled = False
		Else
			SuchenButton.Enabled = True
			ErsetzenButton.Enabled = True
			AlleButton.Enabled = True
		End If
	End Sub
	
	Private Sub Text1_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Text1.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		If KeyCode = System.Windows.Forms.Keys.Escape Then
			Abbrechenbutton_Click(AbbrechenButton, New System.EventArgs())
		End If
	End Sub
End Class
