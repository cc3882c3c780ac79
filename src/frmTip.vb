''' <summary>
''' Shows a randomly chosen tip from a text file beside the executable, one tip per line. On load
''' the form restores its startup checkbox from ShowAtStartup and seeds the random generator.
''' LoadTips then reads every line into Tips and shows the first pick, and the Next button picks
''' again, possibly repeating a tip. Closing writes the checkbox back to ShowAtStartup.
''' </summary>
Friend Class frmTip
	Inherits System.Windows.Forms.Form
	Private Tips As New Collection
	Const TIP_FILE As String = "BookME.tip"
	Dim CurrentTip As Integer

	Private Sub DoNextTip()
		' Collection indexes start at 1, so this yields 1 to Count: with 3 tips and Rnd = 0.9 it
		' gives Int(2.7) + 1 = 3. With no tips it gives 1, which DisplayCurrentTip guards against.
		CurrentTip = (Int((Tips.Count * Rnd) + 1))
		DisplayCurrentTip()
	End Sub


	Function LoadTips(ByRef sFile As String) As Boolean
		Dim sLine As String
		Dim iFileNum As Integer

		iFileNum = FreeFile

		If sFile = "" Then
			LoadTips = False
		ElseIf Dir(sFile) = "" Then
			LoadTips = False
		Else
			FileOpen(iFileNum, sFile, OpenMode.Input, OpenAccess.Default, OpenShare.Default)

			Do While Not EOF(iFileNum)
				sLine = LineInput(iFileNum)
				Tips.Add(sLine)
			Loop 

			FileClose(iFileNum)

			DoNextTip()

			LoadTips = True

		End If
	End Function

	Private Sub cmdNextTip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNextTip.Click
		DoNextTip()
	End Sub

	Private Sub cmdclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		ShowAtStartup = chkLoadTipsAtStartup.CheckState
		Me.Close()
	End Sub

	Private Sub frmTip_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		chkLoadTipsAtStartup.CheckState = ShowAtStartup


		Randomize()

		' If the file is missing or the path is empty, the label explains how to create it
		' instead.
		If Not LoadTips(My.Application.Info.DirectoryPath & "\" & TIP_FILE) Then
			lblTipText.Text = "Die Datei BookME.tip wurde nicht gefunden! " & vbCrLf & vbCrLf & "Textdatei mit dem Namen BookME.tip unter Verwendung von NotePad erstellen. Dann im selben Verzeichnis wie die Anwendung ablegen."
		End If
	End Sub

	Sub DisplayCurrentTip()
		If Tips.Count > 0 Then
			lblTipText.Text = Tips.Item(CurrentTip)
		End If
	End Sub
End Class
