''' <summary>
''' Holds the program-wide settings and document state as public fields that the forms and these
''' routines share, together with the routines that save and load them. DateiSpeichern flattens the
''' main form's tree into one text: a header with a format tag and the splitter position, then one
''' record per node built by the recursive AllChildren, then a marker for the selected node.
''' WriteIni and ReadIni keep the settings in a configuration file under the local application data
''' folder, using the same "[Key]=value" line format. InitLeereSeite builds an empty HTML page from
''' Standardschrift and FontNames, so both must be filled before it is called.
''' </summary>
Module Module1
    Public Sub Sleep(ByVal dwMilliseconds As Integer)
        ' Blocks the calling thread, so a call from the UI thread freezes the window for that
        ' time.
        System.Threading.Thread.Sleep(dwMilliseconds)
    End Sub

    ' Öffnet ein Dokument oder eine Adresse mit dem Programm des Systems. Unter Unix erreicht
    ' Process.Start eines Dokumentes xdg-open nicht, daher wird es direkt gestartet, ohne zu warten.
    Public Sub SystemOeffnen(ByVal Ziel As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' Backslashes become slashes and any surrounding quotes are stripped before the target
            ' is quoted again, so C:\a b\x.htm is passed as "C:/a b/x.htm" and a path with spaces
            ' stays one argument.
            Process.Start(New ProcessStartInfo("xdg-open", """" & Replace(Ziel, "\", "/").Trim(""""c) & """") With {.UseShellExecute = False})
        Else
            ' On Windows the target is handed to the shell, which picks the program registered for
            ' the document or address.
            Process.Start(Ziel)
        End If
    End Sub

    ' Text als HTML: "&", "<" und ">" werden zu Entitäten, damit der Text erscheint, wie er dasteht.
    Public Function TextAlsHtml(ByVal Text As String) As String
        ' "&" is replaced first; replacing it after "<" would turn the new "&lt;" into "&amp;lt;".
        Return Replace(Replace(Replace(Text, "&", "&amp;"), "<", "&lt;"), ">", "&gt;")
    End Function

    'Programm-Informationen
    Public FontNames(5) As String
    ''' <summary>
    ''' The array bounds give six font names (0 to 5) and seven sizes (0 to 6).
    ''' </summary>
    Public FontSizes(6) As String
    ''' <summary>
    ''' Page texts, indexed by the number held in characters 2 to 5 of each tree node's name.
    ''' </summary>
    Public RText() As String
    Public RTextPtr As Short
    Public LeereSeite As String
    Public Standardschrift As String
    Public Kapitelvorlage As String
    Public Dokumentenvorlage As String
    Public Suchtext As String
    Public Repltext As String
    Public AuswahlSE1 As Boolean
    Public AuswahlSE2 As Boolean
    Public AuswahlGS1 As Boolean
    Public AuswahlGS2 As Boolean
    Public Autor As String
    Public SaveIt As Boolean
    Public EditorActive As Boolean
    Public Dateiname As String
    Public AutoLaden As Short
    Public Lesezeichen As Short
    Public AutoDatei As String
    ''' <summary>
    ''' Equals 20 copies of Chr(11) when the document is saved without encryption, which
    ''' DateiSpeichern tests.
    ''' </summary>
    Public VPwt As String                       ' Verschlüsselungspasswort
    Public Minuten As String
    Public ShowPassword As Short
    Public VPwtOkay As Boolean
    Public VPwtAbbruch As Boolean
    Public PgmUpdate As Short
    Public ShowAtStartup As Short
    ''' <summary>
    ''' Characters removed from the whole saved content just before it is written.
    ''' </summary>
    Public VerboteneZeichen As String
    Public WebAdresse As String
    Public ShowThisOne As String
    Public PfadVorlagen As String
    Public PfadBilder As String
    Public PfadDateien As String
    Public Satzzeichen As String
    '
    ' Neue Datei speichern
    '
    Public Sub DateiSpeichern(ByVal file_name As String)

        Dim FileNum As Integer
        ' Two Chr(11) characters separate the records in the saved text.
        Dim eol As String = New String(Chr(11), 2)
        Dim Inhalt As String
        Dim i As Integer
        Dim blatt As TreeNode

        Try
            Cursor.Current = Cursors.WaitCursor

            ' The format tag tells an unencrypted file apart from one that carries the password
            ' after the header.
            If VPwt = New String(Chr(11), 20) Then  ' unverschlüsselt
                ' The splitter position times 14 is padded to five digits, e.g. 200 gives "02800";
                ' values above 99999 add digits instead of being cut.
                Inhalt = "BookME20" & Format((frmMain.SplitContainer1.SplitterDistance * 14), "00000")
            Else
                Inhalt = "BookME30" & Format((frmMain.SplitContainer1.SplitterDistance * 14), "00000") & eol & VPwt
            End If

            ' The selected node's name is saved so it can be shown again; with nothing selected no
            ' marker is written.
            If frmMain.TreeView1.SelectedNode Is Nothing Then ShowThisOne = "" Else ShowThisOne = frmMain.TreeView1.SelectedNode.Name

            ' With an empty tree Nodes(0) throws, and the Catch block reports the error.
            blatt = frmMain.TreeView1.Nodes(0)              ' Root-Knoten

            ' The count includes all levels, so any child anywhere under the first node makes
            ' every top-level node be written with its subtree.
            If blatt.GetNodeCount(True) > 0 Then

                For Each blatt In frmMain.TreeView1.Nodes
                    AllChildren(blatt, Inhalt, eol)
                Next
            Else                                                        ' Leeres Blatt
                ' A first node without children is written alone as a top-level record.
                Inhalt = Inhalt & blatt.Text & vbTab & "K00000" & blatt.Name & RText(Val(Mid$(blatt.Name, 2, 4))) & eol
            End If

            ' The "!=!" record with the selected node's name follows all node records.
            If (Len(ShowThisOne) > 0) Then Inhalt = Inhalt & "!=!" & ShowThisOne & eol

            ' The removal also covers the header and the password, since it runs over the finished
            ' content.
            For i = 1 To Len(VerboteneZeichen)
                Inhalt = Replace(Inhalt, Mid$(VerboteneZeichen, i, 1), String.Empty)
            Next

            FileNum = FreeFile()
            ' Output mode replaces any existing file.
            FileOpen(FileNum, file_name, OpenMode.Output)
            Print(FileNum, Inhalt)
            FileClose(FileNum)
            ' Cleared only after a successful write, so a failed save leaves the document marked
            ' as changed.
            SaveIt = False
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            FileClose(FileNum)
            Cursor.Current = Cursors.Default
            MsgBox("Beim Speichern von '" & file_name & "' ist ein Fehler aufgetreten! " & vbCr & vbCr & "Fehler: " & Err.Description, MsgBoxStyle.Critical, "Hinweis")
        End Try
    End Sub

    ''' <summary>
    ''' Walks the subtree in pre-order, each node before its children, appending to daten, which is
    ''' passed ByRef so every level adds to the same string.
    ''' </summary>
    Private Sub AllChildren(ByRef n As TreeNode, ByRef daten As String, _
       ByRef eos As String)
        Dim Child As TreeNode
        ' A top-level node has no Parent, so K00000 is written as its parent name.
        If n.Parent Is Nothing Then                 ' trotz der Logik Root
            daten = daten + n.Text + vbTab + "K00000" + n.Name + RText(Val(Mid$(n.Name, 2, 4))) + eos
        Else
            ' Each record carries its parent's name, so the flat list keeps the node's place in
            ' the tree.
            daten = daten + n.Text + vbTab + n.Parent.Name + n.Name + RText(Val(Mid$(n.Name, 2, 4))) + eos
        End If
        For Each Child In n.Nodes
            AllChildren(Child, daten, eos)
        Next Child
    End Sub

    Public Sub InitLeereSeite()
        ' Standardschrift's first character is the base font size and its last character indexes
        ' FontNames, e.g. "32" gives size "3" and face FontNames(2).
        LeereSeite = "<html>" & vbCrLf & "<head>" & vbCrLf & _
            "<meta http-equiv=Content-Type content=text/html; " & _
            "charset=windows-1252>" & vbCrLf & "<meta http-equiv=Content-Language content=de-at>" & _
            vbCrLf & "<title></title>" & vbCrLf & "</head>" & vbCrLf & "<body>" & vbCrLf & "<basefont size=" & Chr(34) & _
            Left(Standardschrift, 1) & Chr(34) & " face=" & Chr(34) & FontNames(Val(Right(Standardschrift, 1))) & Chr(34) & ">" & vbCrLf & _
            "<p>&nbsp;</p>" & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf
    End Sub
    '
    ' Text (Kodierter Kontext) to Hexadezimal (ANSI codiert)
    '
    Public Function TextToHex(ByVal Tx As String) As String
        Dim aa As String
        Dim il As Short
        Dim i16 As String
        Dim StH As String = ""

        ' Each character's code becomes two hex digits, e.g. "Ab" gives 65 and 98, so the result
        ' is "4162".
        For il = 1 To Len(Tx)
            aa = Asc(Mid$(Tx, il, 1))
            i16 = LTrim(Hex$(aa))

            ' Codes below 16 are padded, so every character takes exactly two digits and HexToText
            ' can read fixed pairs.
            If Len(i16) = 1 Then i16 = "0" & i16

            StH = StH + i16
        Next
        TextToHex = StH
    End Function
    '
    ' Decodiert es (ANSI) und Hexadezimal to Text
    '
    Public Function HexToText(ByVal Tx As String) As String
        Dim zs As String
        Dim i16 As Short
        Dim sth As String = ""

        i16 = 1
        ' The body runs at least once, even for empty input.
        Do
            ' Each pair of hex digits becomes one character, so "4162" gives "Ab"; with an odd
            ' length the last pair holds a single digit.
            zs = Chr(Val("&H" & Mid$(Tx, i16, 2)))
            sth = sth + zs
            i16 = i16 + 2
        Loop Until i16 > Len(Tx)

        HexToText = sth

    End Function

    '
    ' Konfigurationsdaten speichern 
    '
    Public Sub WriteIni()
        Dim txt As String

        ' This first line has no "[", so ReadIni skips it.
        txt = "Diese Datei darf manuell nicht verändert werden!" & vbNewLine
        txt = txt & "[Kapitelvorlage]=" & Kapitelvorlage & vbNewLine
        txt = txt & "[Dokumentenvorlage]=" & Dokumentenvorlage & vbNewLine
        txt = txt & "[PfadVorlagen]=" & PfadVorlagen & vbNewLine
        txt = txt & "[PfadDateien]=" & PfadDateien & vbNewLine
        txt = txt & "[PfadBilder]=" & PfadBilder & vbNewLine
        txt = txt & "[PgmUpdate]=" & PgmUpdate.ToString & vbNewLine
        txt = txt & "[Lesezeichen]=" & Lesezeichen.ToString & vbNewLine
        txt = txt & "[ShowAtStartup]=" & ShowAtStartup.ToString & vbNewLine
        txt = txt & "[Autor]=" & Autor & vbNewLine
        txt = txt & "[Minuten]=" & Minuten & vbNewLine
        txt = txt & "[Standardschrift]=" & Standardschrift & vbNewLine
        txt = txt & "[AutoLaden]=" & AutoLaden.ToString & vbNewLine
        txt = txt & "[AutoDatei]=" & AutoDatei & vbNewLine
        txt = txt & "[MainLeft]=" & frmMain.Left.ToString & vbNewLine
        txt = txt & "[MainTop]=" & frmMain.Top.ToString & vbNewLine
        txt = txt & "[MainWidth]=" & frmMain.Width.ToString & vbNewLine
        txt = txt & "[MainHeight]=" & frmMain.Height.ToString

        Try
            ' The False argument overwrites the file instead of appending.
            My.Computer.FileSystem.WriteAllText(System.Environment.GetFolderPath _
               (Environment.SpecialFolder.LocalApplicationData) & "\BookME\BookME4.cfg", _
               txt, False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, _
            frmMain.Text)
        End Try
    End Sub

    '
    ' Konfigurationsdaten lesen (Gegenstück zu WriteIni)
    '
    Public Sub ReadIni()
        Dim Zeile As String
        Dim Pos As Integer
        Dim Wert As String

        Try
            For Each Zeile In IO.File.ReadAllLines(System.Environment.GetFolderPath _
               (Environment.SpecialFolder.LocalApplicationData) & "\BookME\BookME4.cfg")
                ' The first "]=" splits key from value, so a value may contain "]=" but a key
                ' cannot.
                Pos = InStr(Zeile, "]=")
                If Strings.Left(Zeile, 1) = "[" And Pos > 0 Then
                    Wert = Mid(Zeile, Pos + 2)
                    ' Unknown keys are ignored; numeric entries go through Val, so text that is
                    ' not a number gives 0.
                    Select Case Mid(Zeile, 2, Pos - 2)
                        Case "Kapitelvorlage" : Kapitelvorlage = Wert
                        Case "Dokumentenvorlage" : Dokumentenvorlage = Wert
                        Case "PfadVorlagen" : PfadVorlagen = Wert
                        Case "PfadDateien" : PfadDateien = Wert
                        Case "PfadBilder" : PfadBilder = Wert
                        Case "PgmUpdate" : PgmUpdate = Val(Wert)
                        Case "Lesezeichen" : Lesezeichen = Val(Wert)
                        Case "ShowAtStartup" : ShowAtStartup = Val(Wert)
                        Case "Autor" : Autor = Wert
                        Case "Minuten" : Minuten = Wert
                        Case "Standardschrift" : Standardschrift = Wert
                        Case "AutoLaden" : AutoLaden = Val(Wert)
                        Case "AutoDatei" : AutoDatei = Wert
                        Case "MainLeft" : frmMain.Left = Val(Wert)
                        Case "MainTop" : frmMain.Top = Val(Wert)
                        Case "MainWidth" : frmMain.Width = Val(Wert)
                        Case "MainHeight" : frmMain.Height = Val(Wert)
                    End Select
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, _
            frmMain.Text)
        End Try
    End Sub

    '
    ' Nach einer neueren Programmversion auf der Web-Seite suchen
    '
    Public Sub VersionPruefen()
        Dim Anfrage As System.Net.HttpWebRequest
        Dim Neu As Version

        ' Ohne Verbindung oder bei unlesbarer Antwort wird nichts gemeldet.
        Try
            Anfrage = System.Net.WebRequest.Create("http://" & WebAdresse & "/version.txt")
            ' A five-second timeout keeps a slow server from holding up the caller for long.
            Anfrage.Timeout = 5000
            Using Antwort As System.Net.WebResponse = Anfrage.GetResponse()
                Using Leser As New IO.StreamReader(Antwort.GetResponseStream())
                    ' Only the first line is read and parsed as a version such as "4.2.1".
                    Neu = New Version(Trim(Leser.ReadLine()))
                End Using
            End Using
            ' Versions compare part by part as numbers, so 4.10 counts as newer than 4.9.
            If Neu > My.Application.Info.Version Then
                MsgBox("Eine neue Version von BookME (" & Neu.ToString & ") ist verfügbar." & vbCr & vbCr & _
                       "Sie finden sie unter " & WebAdresse & ".", MsgBoxStyle.Information, "Programm-Update")
            End If
        Catch ex As Exception
        End Try
    End Sub

    '----- Module Code End

End Module
